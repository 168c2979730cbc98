' Stand-in for Microsoft SQL Server (which can't be had here): T-SQL text in, SQLite text out.
' A tokenizer, the split of a batch into statements and IF/BEGIN...END blocks, the small rewrites
' (N'..', dbo., (max), IDENTITY, TOP, 0x.., CONVERT, ISNULL, LEN, SCOPE_IDENTITY, + next to a string) and the T-SQL functions given to SQLite.

Public Enum TK
    Word
    Str
    Bracket
    Var
    Num
    HexLit
    Sym
End Enum

Public Class Tok
    Public Kind As TK, Text As String, Pos As Integer, EndPos As Integer
    Public ReadOnly Property Up As String
        Get
            Return If(Kind = TK.Word, Text.ToUpperInvariant(), Text)
        End Get
    End Property
    ''' <summary>The name a Word, [Bracket] or "quoted" token stands for; a string's content.</summary>
    Public ReadOnly Property Value As String
        Get
            Select Case Kind
                Case TK.Bracket : Return Text.Substring(1, Text.Length - 2).Replace("]]", "]")
                Case TK.Str
                    Dim t = If(Text.StartsWith("N", StringComparison.OrdinalIgnoreCase), Text.Substring(1), Text)
                    Return t.Substring(1, t.Length - 2).Replace("''", "'")
            End Select
            Return Text
        End Get
    End Property
    Public Function Is_(ParamArray words() As String) As Boolean
        Return (Kind = TK.Word OrElse Kind = TK.Sym) AndAlso words.Contains(Up)
    End Function
End Class

''' <summary>A statement, a BEGIN...END block or an IF of a batch or procedure body.</summary>
Public Class Node
    Public Kind As String            ' "stmt", "block", "if"
    Public Toks As List(Of Tok)      ' stmt: its tokens; if: the condition's tokens
    Public Source As String          ' the batch text the tokens point into
    Public Children As New List(Of Node)   ' block: statements; if: then [, else]
    Public ReadOnly Property Text As String
        Get
            If Toks.Count = 0 Then Return ""
            Return Source.Substring(Toks(0).Pos, Toks(Toks.Count - 1).EndPos - Toks(0).Pos)
        End Get
    End Property
End Class

Public Module SqlText
    Public Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0
        While i < s.Length
            Dim c = s(i), st = i, kind = TK.Sym
            If Char.IsWhiteSpace(c) Then i += 1 : Continue While
            If c = "-"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "-"c Then
                While i < s.Length AndAlso s(i) <> vbLf : i += 1 : End While
                Continue While
            End If
            If c = "/"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "*"c Then
                Dim e = s.IndexOf("*/", i + 2)
                i = If(e < 0, s.Length, e + 2)
                Continue While
            End If
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < s.Length AndAlso s(i + 1) = "'"c) Then
                kind = TK.Str
                i = s.IndexOf("'"c, i) + 1
                Do
                    Dim e = s.IndexOf("'"c, i)
                    If e < 0 Then i = s.Length : Exit Do
                    i = e + 1
                    If i < s.Length AndAlso s(i) = "'"c Then i += 1 Else Exit Do
                Loop
            ElseIf c = "["c Then
                kind = TK.Bracket
                i += 1
                Do
                    Dim e = s.IndexOf("]"c, i)
                    If e < 0 Then i = s.Length : Exit Do
                    i = e + 1
                    If i < s.Length AndAlso s(i) = "]"c Then i += 1 Else Exit Do
                Loop
            ElseIf c = """"c Then
                kind = TK.Bracket
                Dim e = s.IndexOf(""""c, i + 1)
                i = If(e < 0, s.Length, e + 1)
            ElseIf c = "0"c AndAlso i + 1 < s.Length AndAlso (s(i + 1) = "x"c OrElse s(i + 1) = "X"c) Then
                kind = TK.HexLit
                i += 2
                While i < s.Length AndAlso Uri.IsHexDigit(s(i)) : i += 1 : End While
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                kind = TK.Num
                While i < s.Length AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                If i < s.Length AndAlso (s(i) = "e"c OrElse s(i) = "E"c) Then
                    i += 1
                    If i < s.Length AndAlso (s(i) = "-"c OrElse s(i) = "+"c) Then i += 1
                    While i < s.Length AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                End If
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                kind = If(c = "@"c, TK.Var, TK.Word)
                i += 1
                While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse "_@#$".Contains(s(i))) : i += 1 : End While
            Else
                i += 1
                If i < s.Length AndAlso {"<>", "!=", ">=", "<=", "||", "+=", "-=", "!<", "!>"}.Contains(s.Substring(i - 1, 2)) Then i += 1
            End If
            r.Add(New Tok With {.Kind = kind, .Text = s.Substring(st, i - st), .Pos = st, .EndPos = i})
        End While
        Return r
    End Function

    ' ---------- statements and blocks ----------
    Private ReadOnly Starters As String() = {"BEGIN", "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "EXEC", "EXECUTE", "RETURN", "DROP", "CREATE",
        "ALTER", "PRINT", "DECLARE", "IF", "USE", "TRUNCATE", "COMMIT", "ROLLBACK", "BACKUP", "RESTORE", "DBCC", "WITH"}

    Public Function Parse(source As String) As List(Of Node)
        Dim t = Tokenize(source), i = 0
        Dim nodes As New List(Of Node)
        While i < t.Count
            If t(i).Text = ";" Then i += 1 : Continue While
            nodes.Add(ParseOne(source, t, i))
        End While
        Return nodes
    End Function

    Private Function ParseOne(src As String, t As List(Of Tok), ByRef i As Integer) As Node
        While i < t.Count AndAlso t(i).Text = ";" : i += 1 : End While
        If i >= t.Count Then Return New Node With {.Kind = "block", .Toks = New List(Of Tok), .Source = src}
        Dim nx = If(i + 1 < t.Count, t(i + 1), Nothing)
        If t(i).Is_("BEGIN") AndAlso Not (nx IsNot Nothing AndAlso nx.Is_("TRAN", "TRANSACTION", "DISTRIBUTED")) Then
            Dim blk As New Node With {.Kind = "block", .Toks = New List(Of Tok), .Source = src}
            i += 1
            While i < t.Count AndAlso Not t(i).Is_("END")
                If t(i).Text = ";" Then i += 1 : Continue While
                blk.Children.Add(ParseOne(src, t, i))
            End While
            i += 1
            Return blk
        End If
        If t(i).Is_("IF") Then
            Dim n As New Node With {.Kind = "if", .Toks = New List(Of Tok), .Source = src}
            i += 1
            Dim depth = 0
            While i < t.Count AndAlso Not (depth = 0 AndAlso t(i).Kind = TK.Word AndAlso Starters.Contains(t(i).Up))
                If t(i).Text = "(" Then depth += 1
                If t(i).Text = ")" Then depth -= 1
                n.Toks.Add(t(i)) : i += 1
            End While
            n.Children.Add(ParseOne(src, t, i))
            Dim j = i
            While j < t.Count AndAlso t(j).Text = ";" : j += 1 : End While
            If j < t.Count AndAlso t(j).Is_("ELSE") Then
                i = j + 1
                n.Children.Add(ParseOne(src, t, i))
            End If
            Return n
        End If
        Dim st As New Node With {.Kind = "stmt", .Toks = New List(Of Tok), .Source = src}
        ' CREATE/ALTER PROCEDURE takes the rest of the batch
        Dim isProc = t(i).Is_("CREATE", "ALTER") AndAlso t.Skip(i + 1).Take(3).Any(Function(x) x.Is_("PROC", "PROCEDURE"))
        Dim d = 0, caseDepth = 0
        While i < t.Count
            Dim k = t(i)
            If Not isProc Then
                If d = 0 AndAlso k.Text = ";" Then Exit While
                If d = 0 AndAlso caseDepth = 0 AndAlso k.Is_("END", "ELSE") Then Exit While
                If k.Text = "(" Then d += 1
                If k.Text = ")" Then d -= 1
                If k.Is_("CASE") Then caseDepth += 1
                If k.Is_("END") Then caseDepth -= 1
            End If
            st.Toks.Add(k) : i += 1
        End While
        If st.Toks.Count = 0 Then Throw New SqlErr(156, "Incorrect syntax near the keyword '" & t(i).Text & "'.", 15)
        Return st
    End Function

    ' ---------- rewriting ----------
    Private Function Joined(t As IList(Of Tok), a As Integer, b As Integer) As String
        Dim sb As New StringBuilder
        For i = a To b - 1
            If i > a AndAlso t(i).Pos > t(i - 1).EndPos Then sb.Append(" "c)
            sb.Append(t(i).Text)
        Next
        Return sb.ToString()
    End Function

    Private Function Close(t As IList(Of Tok), open As Integer) As Integer
        Dim d = 0
        For i = open To t.Count - 1
            If t(i).Text = "(" Then d += 1
            If t(i).Text = ")" Then d -= 1 : If d = 0 Then Return i
        Next
        Return t.Count - 1
    End Function

    ''' <summary>Splits t(a..b) at commas outside parentheses.</summary>
    Public Function SplitCommas(t As IList(Of Tok), a As Integer, b As Integer) As List(Of Integer())
        Dim r As New List(Of Integer()), d = 0, st = a
        For i = a To b - 1
            If t(i).Text = "(" Then d += 1
            If t(i).Text = ")" Then d -= 1
            If d = 0 AndAlso t(i).Text = "," Then r.Add({st, i}) : st = i + 1
        Next
        r.Add({st, b})
        Return r
    End Function

    ''' <summary>T-SQL tokens t(a..b) as SQLite text.</summary>
    Public Function Rewrite(t As IList(Of Tok), Optional a As Integer = 0, Optional b As Integer = -1) As String
        If b < 0 Then b = t.Count
        If b - a >= 3 AndAlso t(a).Is_("CREATE") AndAlso t(a + 1).Is_("TABLE") Then Return CreateTable(t, a, b)
        Dim sb As New StringBuilder
        Dim limits As New Dictionary(Of Integer, String)
        Dim depth = 0, i = a
        Dim gap = False   ' tokens were left out just before: keep a space
        Dim add = Sub(s As String, tokIndex As Integer)
                      If sb.Length > 0 AndAlso (gap OrElse (tokIndex > a AndAlso t(tokIndex).Pos > t(tokIndex - 1).EndPos)) Then sb.Append(" "c)
                      sb.Append(s) : gap = False
                  End Sub
        While i < b
            Dim k = t(i)
            Dim nx = If(i + 1 < b, t(i + 1), Nothing)
            If k.Text = "(" Then depth += 1
            If k.Text = ")" Then
                If limits.ContainsKey(depth) Then sb.Append(limits(depth)) : limits.Remove(depth)
                depth -= 1
            End If
            If k.Kind = TK.Str Then
                add("'" & k.Value.Replace("'", "''") & "'", i)
            ElseIf k.Kind = TK.HexLit Then
                Dim h = k.Text.Substring(2)
                add("X'" & If(h.Length Mod 2 = 1, "0", "") & h & "'", i)
            ElseIf (k.Is_("DBO") OrElse (k.Kind = TK.Bracket AndAlso k.Value.ToLowerInvariant() = "dbo")) AndAlso nx IsNot Nothing AndAlso nx.Text = "." Then
                gap = gap OrElse (i > a AndAlso k.Pos > t(i - 1).EndPos)
                i += 2 : Continue While
            ElseIf k.Is_("MASTER") AndAlso nx IsNot Nothing AndAlso nx.Text = "." AndAlso i + 2 < b AndAlso t(i + 2).Is_("SYS", "DBO") Then
                gap = gap OrElse (i > a AndAlso k.Pos > t(i - 1).EndPos)
                i += 2 : Continue While
            ElseIf k.Text = "(" AndAlso nx IsNot Nothing AndAlso nx.Is_("MAX") AndAlso i + 2 < b AndAlso t(i + 2).Text = ")" Then
                add("(2147483647)", i) : depth -= 1 : i += 3 : Continue While
            ElseIf k.Is_("CLUSTERED", "NONCLUSTERED") Then
                gap = True
            ElseIf k.Is_("ON", "TEXTIMAGE_ON") AndAlso nx IsNot Nothing AndAlso nx.Kind = TK.Bracket AndAlso nx.Value.ToUpperInvariant() = "PRIMARY" Then
                gap = True : i += 2 : Continue While
            ElseIf k.Is_("WITH") AndAlso nx IsNot Nothing AndAlso nx.Text = "(" AndAlso i + 2 < b AndAlso t(i + 2).Is_("NOLOCK", "PAD_INDEX", "STATISTICS_NORECOMPUTE", "IGNORE_DUP_KEY", "ALLOW_ROW_LOCKS", "ALLOW_PAGE_LOCKS", "FILLFACTOR", "DATA_COMPRESSION", "OPTIMIZE_FOR_SEQUENTIAL_KEY") Then
                gap = True : i = Close(t, i + 1) + 1 : Continue While
            ElseIf k.Is_("SCOPE_IDENTITY", "IDENT_CURRENT") AndAlso nx IsNot Nothing AndAlso nx.Text = "(" Then
                ' IDENT_CURRENT's table argument is dropped along with its parentheses, so it
                ' gives the last rowid inserted on this connection, whatever the table; SQL Server
                ' returns the last identity value of the named table.
                add("last_insert_rowid()", i) : i = Close(t, i + 1) + 1 : Continue While
            ElseIf k.Kind = TK.Var AndAlso k.Text.ToUpperInvariant() = "@@IDENTITY" Then
                add("last_insert_rowid()", i)
            ElseIf k.Kind = TK.Var AndAlso k.Text.StartsWith("@@") Then
                add("@__" & k.Text.Substring(2), i)
            ElseIf k.Text = "+" AndAlso i > a AndAlso (t(i - 1).Kind = TK.Str OrElse (nx IsNot Nothing AndAlso nx.Kind = TK.Str)) Then
                add("||", i)
            ElseIf k.Is_("ISNULL") AndAlso nx IsNot Nothing AndAlso nx.Text = "(" Then
                add("IFNULL", i)
            ElseIf k.Is_("LEN") AndAlso nx IsNot Nothing AndAlso nx.Text = "(" Then
                ' SQLite's LENGTH counts trailing spaces, unlike SQL Server's LEN, which leaves
                ' them out, so 'ab  ' gives 4 here and 2 there.
                add("LENGTH", i)
            ElseIf k.Is_("DELETE") AndAlso nx IsNot Nothing AndAlso Not nx.Is_("FROM") Then
                add("DELETE FROM", i)
            ElseIf k.Is_("INSERT") AndAlso nx IsNot Nothing AndAlso Not nx.Is_("INTO") Then
                add("INSERT INTO", i)
            ElseIf k.Is_("CONVERT", "CAST") AndAlso nx IsNot Nothing AndAlso nx.Text = "(" Then
                Dim e = Close(t, i + 1)
                Dim typ As String, expr As String
                If k.Is_("CONVERT") Then
                    ' Only the type and expression parts are read; a third, style argument of
                    ' CONVERT is ignored, while SQL Server uses it to choose the date or number
                    ' format.
                    Dim parts = SplitCommas(t, i + 2, e)
                    typ = Rewrite(t, parts(0)(0), parts(0)(1)) : expr = Rewrite(t, parts(1)(0), parts(1)(1))
                Else
                    Dim asAt = i + 2, d = 0
                    For asAt = i + 2 To e - 1
                        If t(asAt).Text = "(" Then d += 1
                        If t(asAt).Text = ")" Then d -= 1
                        If d = 0 AndAlso t(asAt).Is_("AS") Then Exit For
                    Next
                    expr = Rewrite(t, i + 2, asAt) : typ = Rewrite(t, asAt + 1, e)
                End If
                ' A conversion to a date or time type leaves the expression as it is, so its text
                ' is neither turned into a date nor checked, unlike SQL Server, which converts it
                ' or raises an error.
                add(If(Regex.IsMatch(typ, "^\s*(small)?date|^\s*time", RegexOptions.IgnoreCase), "(" & expr & ")", "CAST(" & expr & " AS " & typ & ")"), i)
                i = e + 1 : Continue While
            ElseIf k.Is_("SELECT") AndAlso nx IsNot Nothing AndAlso (nx.Is_("TOP") OrElse (nx.Is_("DISTINCT") AndAlso i + 2 < b AndAlso t(i + 2).Is_("TOP"))) Then
                Dim j = If(nx.Is_("TOP"), i + 1, i + 2)
                add(Joined(t, i, j), i)
                Dim e = If(t(j + 1).Text = "(", Close(t, j + 1), j + 1)
                limits(depth) = " LIMIT " & Rewrite(t, If(t(j + 1).Text = "(", j + 2, j + 1), If(t(j + 1).Text = "(", e, e + 1))
                i = e + 1
                ' PERCENT is dropped, so TOP 10 PERCENT becomes LIMIT 10: ten rows rather than the
                ' tenth of the rows that SQL Server would return.
                If i < b AndAlso t(i).Is_("PERCENT") Then i += 1
                gap = True
                Continue While
            Else
                add(k.Text, i)
            End If
            i += 1
        End While
        If limits.ContainsKey(0) Then sb.Append(limits(0))
        Return sb.ToString()
    End Function

    ''' <summary>The column list of a PRIMARY KEY (...) table constraint, lower case, comma-separated.</summary>
    Private Function PkColumns(toks As List(Of Tok)) As String
        Dim p = toks.FindIndex(Function(x) x.Is_("PRIMARY"))
        If p < 0 Then Return ""
        Dim o = toks.FindIndex(p, Function(x) x.Text = "(")
        If o < 0 Then Return ""
        Dim e = Close(toks, o)
        Return String.Join(",", toks.Skip(o + 1).Take(e - o - 1).Where(Function(x) x.Kind = TK.Bracket OrElse (x.Kind = TK.Word AndAlso Not x.Is_("ASC", "DESC"))).Select(Function(x) x.Value.ToLowerInvariant()))
    End Function

    ''' <summary>CREATE TABLE: an IDENTITY column becomes INTEGER PRIMARY KEY AUTOINCREMENT; a primary key on it alone goes.</summary>
    Private Function CreateTable(t As IList(Of Tok), a As Integer, b As Integer) As String
        Dim open = a + 2
        While open < b AndAlso t(open).Text <> "(" : open += 1 : End While
        If open >= b Then Return Joined(t, a, b)
        Dim close_ = Close(t, open)
        Dim items = SplitCommas(t, open + 1, close_)
        Dim identity As String = Nothing
        Dim outItems As New List(Of String)
        For Each it In items
            Dim toks = Enumerable.Range(it(0), it(1) - it(0)).Select(Function(x) t(x)).ToList()
            If toks.Any(Function(x) x.Is_("IDENTITY")) Then
                identity = toks(0).Value.ToLowerInvariant()
                ' The seed and increment of IDENTITY(seed, increment) are not kept; numbering
                ' follows SQLite's AUTOINCREMENT, whatever SQL Server would have started from or
                ' stepped by.
                outItems.Add(toks(0).Text & " INTEGER PRIMARY KEY AUTOINCREMENT")
            ElseIf identity IsNot Nothing AndAlso (toks(0).Is_("CONSTRAINT") OrElse toks(0).Is_("PRIMARY")) AndAlso PkColumns(toks) = identity Then
                ' primary key on the identity column alone: already there
            Else
                outItems.Add(Rewrite(t, it(0), it(1)))
            End If
        Next
        Return "CREATE TABLE " & Rewrite(t, a + 2, open) & " (" & String.Join(", ", outItems) & ")"
    End Function
End Module

' ---------- T-SQL functions for SQLite (the session on this thread answers them) ----------
<SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class FnGetDate : Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return Values.Fmt(Now)
    End Function
End Class

<SqliteFunction(Name:="DB_ID", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnDbId : Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim name = If(args.Length = 0, Session.Current.Db, Values.ToText(args(0)))
        Return If(Catalog.Scalar("SELECT database_id FROM databases WHERE name = @p0", name), DBNull.Value)
    End Function
End Class

<SqliteFunction(Name:="DB_NAME", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnDbName : Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        If args.Length = 0 OrElse TypeOf args(0) Is DBNull Then Return Session.Current.Db
        Return If(Catalog.Scalar("SELECT name FROM databases WHERE database_id = @p0", args(0)), DBNull.Value)
    End Function
End Class

<SqliteFunction(Name:="SUSER_SNAME", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnSuserSname : Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        ' The argument is ignored, so the session's login comes back even for SUSER_SNAME(sid),
        ' where SQL Server gives the login of that SID.
        Return Session.Current.Login
    End Function
End Class

<SqliteFunction(Name:="OBJECT_ID", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnObjectId : Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        ' Only the last dotted part of the name is looked up, and a second, object-type argument
        ' is ignored; SQL Server resolves the schema and database parts and gives NULL when the
        ' object is not of the type asked for.
        Dim name = Values.ToText(args(0)).Split("."c).Last().Trim("["c, "]"c)
        Dim id As Long
        Return If(Session.Current.ObjectIds.TryGetValue(name, id), CObj(id), DBNull.Value)
    End Function
End Class
