' Stand-in for Microsoft SQL Server (which can't be had here): the TDS protocol subset that Mono's SqlClient uses.
' Packets in and out, the tokens the server sends, and the reading of LOGIN7 and RPC parameters.

''' <summary>A column of a result set or an output parameter: TDS type code, length (INTN/FLTN), PLP (max) or not.</summary>
Public Class Col
    Public Name As String
    Public Code As Byte
    Public Len As Integer
    Public Max As Boolean
    Public Sub New(name As String, code As Byte, Optional len As Integer = 0, Optional max As Boolean = False)
        Me.Name = name : Me.Code = code : Me.Len = len : Me.Max = max
    End Sub
End Class

''' <summary>An RPC or EXEC argument: name (may be empty), value, output flag and the client's type code.</summary>
Public Class Arg
    Public Name As String = ""
    Public Value As Object = DBNull.Value
    Public IsOut As Boolean
    Public Code As Byte = &HE7
    Public Len As Integer
    Public Max As Boolean
    Public VarName As String   ' the caller's variable for EXEC ... @x OUTPUT
End Class

''' <summary>An error that goes back to the client as an ERROR token.</summary>
Public Class SqlErr
    Inherits Exception
    Public Number As Integer, State As Byte, Cls As Byte
    ''' <summary>An inner SqlErr is sent as an error of its own, ahead of this one.</summary>
    Public Sub New(number As Integer, msg As String, Optional cls As Byte = 16, Optional state As Byte = 1, Optional inner As SqlErr = Nothing)
        MyBase.New(msg, inner)
        Me.Number = number : Me.Cls = cls : Me.State = state
    End Sub
End Class

Public Class Tds
    Public Const CollationBytes As String = "0904D00034"
    Private ReadOnly S As Stream
    Public PacketSize As Integer = 4096
    Private Buf As New MemoryStream
    Public LastStatus As Byte

    Public Sub New(s As Stream)
        Me.S = s
    End Sub

    ' ---------- packets ----------
    Private Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte, got = 0
        While got < n
            Dim r = S.Read(b, got, n - got)
            If r <= 0 Then Return Nothing
            got += r
        End While
        Return b
    End Function

    ''' <summary>Reads one message (all packets up to EOM); returns Nothing when the client is gone.</summary>
    Public Function ReadMessage(ByRef type As Byte) As Byte()
        Dim data As New MemoryStream, first = True
        Do
            Dim h = ReadExact(8)
            If h Is Nothing Then Return Nothing
            type = h(0)
            If first Then LastStatus = h(1) : first = False
            Dim ln = h(2) * 256 + h(3)
            Dim body = ReadExact(ln - 8)
            If body Is Nothing Then Return Nothing
            data.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Return data.ToArray()
        Loop
    End Function

    ''' <summary>Sends everything written so far as one message of type 4 (tabular result).</summary>
    Public Sub Flush()
        Dim all = Buf.ToArray()
        Buf = New MemoryStream
        Dim max = PacketSize - 8, pos = 0, id As Byte = 1
        Do
            Dim n = Math.Min(max, all.Length - pos)
            Dim last = pos + n >= all.Length
            Dim p(n + 7) As Byte
            ' Apart from the packet id, bytes 4 to 7 of each header stay zero, so no session id is
            ' reported; SQL Server puts the session's SPID in bytes 4 and 5.
            p(0) = 4 : p(1) = If(last, CByte(1), CByte(0)) : p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255)
            p(6) = id : id = CByte((id + 1) And 255)
            Array.Copy(all, pos, p, 8, n)
            S.Write(p, 0, p.Length)
            pos += n
            If last Then Exit Do
        Loop
        S.Flush()
    End Sub

    ' ---------- primitives ----------
    Public Sub B(ParamArray bytes() As Byte)
        Buf.Write(bytes, 0, bytes.Length)
    End Sub
    Public Sub U16(v As Integer)
        B(CByte(v And 255), CByte((v >> 8) And 255))
    End Sub
    Public Sub I32(v As Integer)
        B(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(v As Long)
        B(BitConverter.GetBytes(v))
    End Sub
    Public Sub BVarchar(s As String)
        B(CByte(s.Length)) : B(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub USVarchar(s As String)
        U16(s.Length) : B(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Shared Function Hex(s As String) As Byte()
        Return Enumerable.Range(0, s.Length \ 2).Select(Function(i) Convert.ToByte(s.Substring(i * 2, 2), 16)).ToArray()
    End Function
    ''' <summary>A token with a 2-byte length: the body is written by the action.</summary>
    Private Sub WithLength(token As Byte, body As Action)
        Dim outer = Buf
        Buf = New MemoryStream
        body()
        Dim inner = Buf.ToArray()
        Buf = outer
        B(token) : U16(inner.Length) : B(inner)
    End Sub

    ' ---------- tokens ----------
    Public Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        B(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub
    Public Sub ErrorToken(number As Integer, state As Byte, cls As Byte, msg As String, Optional proc As String = "")
        WithLength(&HAA, Sub()
                             ' The server name is fixed and the line number is always 1, whereas
                             ' SQL Server reports its own name and the line of the batch that
                             ' failed.
                             I32(number) : B(state, cls) : USVarchar(msg) : BVarchar("SQLSTANDIN") : BVarchar(proc) : I32(1)
                         End Sub)
    End Sub
    Public Sub EnvChange(type As Byte, newValue As String, oldValue As String)
        WithLength(&HE3, Sub()
                             B(type) : BVarchar(newValue) : BVarchar(oldValue)
                         End Sub)
    End Sub
    Public Sub EnvChangeBytes(type As Byte, newValue As Byte(), oldValue As Byte())
        WithLength(&HE3, Sub()
                             B(type) : B(CByte(newValue.Length)) : B(newValue) : B(CByte(oldValue.Length)) : B(oldValue)
                         End Sub)
    End Sub
    Public Sub LoginAck()
        WithLength(&HAD, Sub()
                             ' The server name and version are fixed bytes here, whereas a real
                             ' SQL Server reports its own version in this token.
                             B(1) : B(&H74, 0, 0, 4) : BVarchar("Microsoft SQL Server") : B(15, 0, 7, &HD0)
                         End Sub)
    End Sub
    Public Sub Sspi(token As Byte())
        B(&HED) : U16(token.Length) : B(token)
    End Sub
    Public Sub ReturnStatus(v As Integer)
        B(&H79) : I32(v)
    End Sub

    Private Sub TypeInfo(c As Col)
        B(c.Code)
        Select Case c.Code
            Case &H26, &H6D, &H68, &H6F : B(CByte(c.Len))
            Case &HE7 : U16(If(c.Max, &HFFFF, 8000)) : B(Hex(CollationBytes))
            Case &HA5 : U16(If(c.Max, &HFFFF, 8000))
        End Select
    End Sub

    Public Sub ColMetadata(cols As IList(Of Col))
        B(&H81) : U16(cols.Count)
        For Each c In cols
            I32(0) : U16(&H9) : TypeInfo(c) : BVarchar(c.Name)
        Next
    End Sub

    ''' <summary>Writes a token whole or not at all (a value that won't convert becomes an error, not half a token).</summary>
    Private Sub Whole(body As Action)
        Dim outer = Buf
        Buf = New MemoryStream
        Try
            body()
            Dim inner = Buf.ToArray()
            Buf = outer
            B(inner)
        Catch ex As Exception When Not TypeOf ex Is SqlErr
            Buf = outer
            Throw New SqlErr(245, "Conversion failed: " & ex.Message)
        End Try
    End Sub

    Public Sub Row(cols As IList(Of Col), values As Object())
        Whole(Sub()
                  B(&HD1)
                  For i = 0 To cols.Count - 1
                      Value(cols(i), values(i))
                  Next
              End Sub)
    End Sub

    Public Sub ReturnValue(ordinal As Integer, name As String, c As Col, v As Object)
        Whole(Sub()
                  B(&HAC) : U16(ordinal) : BVarchar(name) : B(1) : I32(0) : U16(&H9) : TypeInfo(c) : Value(c, v)
              End Sub)
    End Sub

    Private Sub Plp(data As Byte())
        If data Is Nothing Then I64(-1) : Return
        I64(data.Length)
        If data.Length > 0 Then I32(data.Length) : B(data)
        I32(0)
    End Sub

    Private Sub Value(c As Col, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case c.Code
            Case &H26
                If isNull Then B(0) : Return
                B(CByte(c.Len))
                Dim n = Convert.ToInt64(v)
                Select Case c.Len
                    Case 1 : B(CByte(n And 255))
                    Case 2 : B(BitConverter.GetBytes(CShort(n)))
                    Case 4 : I32(CInt(n))
                    Case Else : I64(n)
                End Select
            Case &H68
                If isNull Then B(0) Else B(1, If(Convert.ToBoolean(v), CByte(1), CByte(0)))
            Case &H6D
                If isNull Then B(0) Else B(8) : B(BitConverter.GetBytes(Convert.ToDouble(v)))
            Case &H6F
                If isNull Then B(0) : Return
                Dim d = Values.ToDate(v)
                B(8) : I32(CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays))
                I32(CInt(Math.Round((d - d.Date).TotalMilliseconds * 0.3)))
            Case &HE7
                Dim data = If(isNull, Nothing, Encoding.Unicode.GetBytes(Values.ToText(v)))
                If c.Max Then Plp(data) : Return
                If data Is Nothing Then U16(&HFFFF) Else U16(data.Length) : B(data)
            Case &HA5
                Dim data = If(isNull, Nothing, Values.ToBytes(v))
                If c.Max Then Plp(data) : Return
                If data Is Nothing Then U16(&HFFFF) Else U16(data.Length) : B(data)
        End Select
    End Sub

    ''' <summary>The TDS column for a declared SQL type (may be empty) and the values the column holds.</summary>
    Public Shared Function ColFor(name As String, decl As String, vals As IEnumerable(Of Object)) As Col
        Dim d = If(decl, "").ToLowerInvariant()
        Dim nn = vals.Where(Function(v) v IsNot Nothing AndAlso Not TypeOf v Is DBNull).ToList()
        Dim fitsInt = nn.All(Function(v) Not Values.IsNumber(v) OrElse (Convert.ToDouble(v) >= Integer.MinValue AndAlso Convert.ToDouble(v) <= Integer.MaxValue))
        If d = "" Then
            If nn.Count > 0 AndAlso nn.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Boolean) Then
                d = If(fitsInt, "int", "bigint")
            ElseIf nn.Count > 0 AndAlso nn.All(Function(v) Values.IsNumber(v)) Then
                d = "float"
            ElseIf nn.Count > 0 AndAlso nn.All(Function(v) TypeOf v Is Byte()) Then
                d = "varbinary"
            ElseIf nn.Count > 0 AndAlso nn.All(Function(v) TypeOf v Is DateTime OrElse (TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d( \d\d:\d\d(:\d\d(\.\d+)?)?)?$"))) Then
                d = "datetime"
            Else
                d = "nvarchar"
            End If
        End If
        If d.Contains("bigint") Then Return New Col(name, &H26, 8)
        If d.Contains("int") Then Return New Col(name, &H26, If(fitsInt, 4, 8))
        If d = "bit" Then Return New Col(name, &H68, 1)
        ' Every declared type containing date, and every one containing time but not stamp, gets
        ' the column type that datetime maps to, so date, time and datetime2 columns reach the
        ' client as datetime values rounded to its precision, whereas SQL Server sends each in its
        ' own type.
        If d.Contains("date") OrElse d.Contains("time") AndAlso Not d.Contains("stamp") Then Return New Col(name, &H6F, 8)
        If d.Contains("binary") OrElse d.Contains("image") OrElse d.Contains("blob") OrElse d.Contains("stamp") Then
            Return New Col(name, &HA5, 0, d.Contains("2147483647") OrElse d.Contains("image") OrElse nn.Any(Function(v) Values.ToBytes(v).Length > 8000))
        End If
        ' Decimal, numeric and money columns are sent with the same 8-byte column type as float,
        ' so the client reads a double where SQL Server would send an exact decimal or money
        ' value.
        If d.Contains("float") OrElse d.Contains("real") OrElse d.Contains("dec") OrElse d.Contains("num") OrElse d.Contains("money") OrElse d.Contains("double") Then Return New Col(name, &H6D, 8)
        Return New Col(name, &HE7, 0, d.Contains("2147483647") OrElse d.Contains("text") OrElse d.Contains("xml") OrElse nn.Any(Function(v) Values.ToText(v).Length > 4000))
    End Function

    ''' <summary>The column an output parameter goes back in, from the type the client sent it with.</summary>
    Public Shared Function ColForArg(a As Arg) As Col
        Select Case a.Code
            Case &H26, &H30, &H34, &H38, &H7F : Return New Col(a.Name, &H26, If(a.Len = 0, 4, a.Len))
            Case &H68, &H32 : Return New Col(a.Name, &H68, 1)
            Case &H6D, &H3E, &H3B, &H6A, &H6C, &H6E, &H3C, &H7A : Return New Col(a.Name, &H6D, 8)
            Case &H6F, &H3D, &H3A, &H2A, &H28 : Return New Col(a.Name, &H6F, 8)
            Case &HA5, &HAD, &H22 : Return New Col(a.Name, &HA5, 0, a.Max OrElse Values.ToBytes(a.Value).Length > 8000)
        End Select
        Return New Col(a.Name, &HE7, 0, a.Max OrElse Values.ToText(a.Value).Length > 4000)
    End Function

    ' ---------- reading requests ----------
    ''' <summary>Reads a request buffer: position, skip ALL_HEADERS, UTF-16 strings, RPC parameters.</summary>
    Public Class Reader
        Public D As Byte(), P As Integer
        Public Sub New(d As Byte())
            Me.D = d
        End Sub
        Public Sub SkipAllHeaders()
            P += BitConverter.ToInt32(D, P)
        End Sub
        Public Function Byt() As Byte
            P += 1 : Return D(P - 1)
        End Function
        Public Function U16() As Integer
            P += 2 : Return BitConverter.ToUInt16(D, P - 2)
        End Function
        Public Function I32() As Integer
            P += 4 : Return BitConverter.ToInt32(D, P - 4)
        End Function
        Public Function Bytes(n As Integer) As Byte()
            Dim r(n - 1) As Byte
            Array.Copy(D, P, r, 0, n) : P += n : Return r
        End Function
        Public Function UStr(chars As Integer) As String
            P += chars * 2 : Return Encoding.Unicode.GetString(D, P - chars * 2, chars * 2)
        End Function
        Public ReadOnly Property AtEnd As Boolean
            Get
                Return P >= D.Length
            End Get
        End Property
        Private Function ReadPlp() As Byte()
            Dim total = BitConverter.ToUInt64(D, P) : P += 8
            If total = UInt64.MaxValue Then Return Nothing
            Dim ms As New MemoryStream
            Do
                Dim n = I32()
                If n = 0 Then Exit Do
                ms.Write(D, P, n) : P += n
            Loop
            Return ms.ToArray()
        End Function

        ''' <summary>Reads one RPC parameter (name, status, TYPE_INFO, value).</summary>
        Public Function Param() As Arg
            Dim a As New Arg
            a.Name = UStr(Byt())
            a.IsOut = (Byt() And 1) <> 0
            a.Code = Byt()
            Dim raw As Byte() = Nothing, scale As Integer = 0
            Select Case a.Code
                Case &H30 : a.Len = 1 : raw = Bytes(1)
                Case &H34 : a.Len = 2 : raw = Bytes(2)
                Case &H38, &H3B, &H3A, &H7A : a.Len = 4 : raw = Bytes(4)
                Case &H7F, &H3E, &H3D, &H3C : a.Len = 8 : raw = Bytes(8)
                Case &H32 : a.Len = 1 : raw = Bytes(1)
                Case &H26, &H68, &H6D, &H6F, &H6E, &H24
                    a.Len = Byt() : Dim n = Byt() : If n > 0 Then raw = Bytes(n)
                Case &H6A, &H6C
                    a.Len = Byt() : Byt() : scale = Byt()
                    Dim n = Byt() : If n > 0 Then raw = Bytes(n)
                Case &H2A, &H29, &H2B
                    scale = Byt() : Dim n = Byt() : If n > 0 Then raw = Bytes(n)
                Case &H28
                    Dim n = Byt() : If n > 0 Then raw = Bytes(n)
                Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD
                    a.Len = U16()
                    If a.Code <> &HA5 AndAlso a.Code <> &HAD Then P += 5
                    If a.Len = &HFFFF Then
                        a.Max = True : raw = ReadPlp()
                    Else
                        Dim n = U16() : If n <> &HFFFF Then raw = Bytes(n)
                    End If
                Case &H63, &H23, &H22
                    a.Len = I32() : If a.Code <> &H22 Then P += 5
                    a.Max = True
                    Dim n = I32() : If n >= 0 Then raw = Bytes(n)
                Case Else
                    Throw New SqlErr(8016, "The incoming RPC request has a parameter of a type the stand-in does not read (0x" & a.Code.ToString("X2") & ").")
            End Select
            If raw IsNot Nothing Then a.Value = Decode(a.Code, raw, scale)
            Return a
        End Function

        Private Shared Function Decode(code As Byte, raw As Byte(), scale As Integer) As Object
            Select Case code
                Case &H26, &H30, &H34, &H38, &H7F
                    Select Case raw.Length
                        Case 1 : Return CLng(raw(0))
                        Case 2 : Return CLng(BitConverter.ToInt16(raw, 0))
                        Case 4 : Return CLng(BitConverter.ToInt32(raw, 0))
                        Case Else : Return BitConverter.ToInt64(raw, 0)
                    End Select
                Case &H68, &H32 : Return CLng(raw(0))
                Case &H6D, &H3E, &H3B
                    Return If(raw.Length = 4, CDbl(BitConverter.ToSingle(raw, 0)), BitConverter.ToDouble(raw, 0))
                Case &H6E, &H3C, &H7A
                    If raw.Length = 4 Then Return BitConverter.ToInt32(raw, 0) / 10000.0
                    Return ((CLng(BitConverter.ToInt32(raw, 0)) << 32) Or BitConverter.ToUInt32(raw, 4)) / 10000.0
                Case &H6A, &H6C
                    Dim m As Decimal = 0
                    For i = raw.Length - 1 To 1 Step -1
                        m = m * 256 + raw(i)
                    Next
                    ' Decimal and numeric parameters become Double, so digits beyond a double's
                    ' precision are lost while SQL Server keeps the exact value;
                    ' 12345678901234567.89, for instance, arrives as 12345678901234568.
                    Return CDbl(If(raw(0) = 1, m, -m) / CDec(Math.Pow(10, scale)))
                Case &H6F, &H3D, &H3A
                    If raw.Length = 4 Then Return Values.Fmt(New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(raw, 0)).AddMinutes(BitConverter.ToUInt16(raw, 2)))
                    Return Values.Fmt(New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(raw, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(raw, 4) / 0.3)))
                Case &H28, &H2A
                    Dim dp = raw.Length - 3
                    Dim days = raw(dp) Or (CInt(raw(dp + 1)) << 8) Or (CInt(raw(dp + 2)) << 16)
                    Dim t As Long = 0
                    For i = dp - 1 To 0 Step -1
                        t = t * 256 + raw(i)
                    Next
                    ' Fmt turns the value into text with three fractional digits, so a time with a
                    ' scale above 3 loses its extra digits, whereas SQL Server keeps them down to
                    ' 100 nanoseconds.
                    Return Values.Fmt(New DateTime(1, 1, 1).AddDays(days).AddTicks(CLng(t * Math.Pow(10, 7 - scale))))
                Case &H24 : Return New Guid(raw).ToString().ToUpperInvariant()
                Case &HA5, &HAD, &H22 : Return raw
                Case &HA7, &HAF, &H23 : Return Encoding.GetEncoding(1252).GetString(raw)
            End Select
            Return Encoding.Unicode.GetString(raw)
        End Function
    End Class
End Class

''' <summary>Conversions between the values SQLite and the client hold.</summary>
Public Module Values
    Public Function Fmt(d As DateTime) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
    End Function
    Public Function IsNumber(v As Object) As Boolean
        Return TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single OrElse TypeOf v Is Short OrElse TypeOf v Is Byte
    End Function
    Public Function ToDate(v As Object) As DateTime
        If TypeOf v Is DateTime Then Return CType(v, DateTime)
        Return DateTime.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture)
    End Function
    Public Function ToText(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
        If TypeOf v Is DateTime Then Return Fmt(CType(v, DateTime))
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function
    Public Function ToBytes(v As Object) As Byte()
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return New Byte() {}
        If TypeOf v Is Byte() Then Return CType(v, Byte())
        Return Encoding.UTF8.GetBytes(ToText(v))
    End Function
    ''' <summary>A value as SQLite should store it (dates as text, booleans as 0/1).</summary>
    Public Function ForSqlite(v As Object) As Object
        If v Is Nothing Then Return DBNull.Value
        If TypeOf v Is DateTime Then Return Fmt(CType(v, DateTime))
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Decimal Then Return CDbl(v)
        Return v
    End Function
End Module
