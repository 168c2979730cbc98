' Stand-in for Microsoft SQL Server (which can't be had here): the server side of a Windows login.
' The client's SPNEGO/NTLM NEGOTIATE gets an NTLM CHALLENGE inside an SPNEGO NegTokenResp; any NTLM
' AUTHENTICATE that follows is accepted (no domain to check it against), and its DOMAIN\user is the login name.

Public Module Ntlm
    Private Function IndexOfNtlm(data As Byte(), msgType As Integer) As Integer
        Dim sig = Encoding.ASCII.GetBytes("NTLMSSP" & Chr(0))
        For i = 0 To data.Length - 12
            Dim ok = True
            For j = 0 To 7
                If data(i + j) <> sig(j) Then ok = False : Exit For
            Next
            If ok AndAlso BitConverter.ToInt32(data, i + 8) = msgType Then Return i
        Next
        Return -1
    End Function

    Private Function Der(tag As Byte, content As Byte()) As Byte()
        Dim l = content.Length
        Dim len As Byte() = If(l < 128, {CByte(l)}, If(l < 256, {CByte(&H81), CByte(l)}, {CByte(&H82), CByte(l >> 8), CByte(l And 255)}))
        Return {tag}.Concat(len).Concat(content).ToArray()
    End Function

    Private Function Field(len As Integer, offset As Integer) As Byte()
        Return BitConverter.GetBytes(CShort(len)).Concat(BitConverter.GetBytes(CShort(len))).Concat(BitConverter.GetBytes(offset)).ToArray()
    End Function

    ''' <summary>The SSPI token answering the LOGIN7's SPNEGO NEGOTIATE.</summary>
    Public Function Challenge(sspi As Byte()) As Byte()
        Dim i = IndexOfNtlm(sspi, 1)
        Dim negFlags = If(i >= 0, BitConverter.ToUInt32(sspi, i + 12), &HE2088297UI)
        Dim flags = (negFlags And Not 2UI) Or &H810000UI
        Dim target = Encoding.Unicode.GetBytes("WORKGROUP"), host = Encoding.Unicode.GetBytes(Environment.MachineName.ToUpperInvariant())
        Dim info = BitConverter.GetBytes(CShort(2)).Concat(BitConverter.GetBytes(CShort(target.Length))).Concat(target) _
            .Concat(BitConverter.GetBytes(CShort(1))).Concat(BitConverter.GetBytes(CShort(host.Length))).Concat(host) _
            .Concat(New Byte() {0, 0, 0, 0}).ToArray()
        Dim nonce(7) As Byte
        Call New Random().NextBytes(nonce)
        Dim msg = Encoding.ASCII.GetBytes("NTLMSSP" & Chr(0)).Concat(BitConverter.GetBytes(2)) _
            .Concat(Field(target.Length, 56)).Concat(BitConverter.GetBytes(flags)).Concat(nonce).Concat(New Byte(7) {}) _
            .Concat(Field(info.Length, 56 + target.Length)).Concat(New Byte() {6, 1, &HB1, &H1D, 0, 0, 0, &HF}) _
            .Concat(target).Concat(info).ToArray()
        Dim oid = Tds.Hex("060a2b06010401823702020a")
        Dim inner = Der(&HA0, Der(&HA, {CByte(1)})).Concat(Der(&HA1, oid)).Concat(Der(&HA2, Der(&H4, msg))).ToArray()
        Return Der(&HA1, Der(&H30, inner))
    End Function

    ''' <summary>DOMAIN\user from the client's NTLM AUTHENTICATE, or Nothing if there is none.</summary>
    Public Function UserOf(data As Byte()) As String
        Dim i = IndexOfNtlm(data, 3)
        If i < 0 Then Return Nothing
        Dim unicode = (BitConverter.ToUInt32(data, i + 60) And 1UI) <> 0
        Dim read = Function(f As Integer) As String
                       Dim ln = BitConverter.ToUInt16(data, i + f), off = BitConverter.ToInt32(data, i + f + 4)
                       Return If(unicode, Encoding.Unicode.GetString(data, i + off, ln), Encoding.ASCII.GetString(data, i + off, ln))
                   End Function
        Return read(28) & "\" & read(36)
    End Function
End Module
