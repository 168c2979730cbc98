' Stand-in for Microsoft SQL Server (which can't be had here): runs batches, RPCs and procedures.
' Statements run one by one: variables, IF/BEGIN...END, EXEC with OUTPUT parameters and the server statements
' (databases, logins, users, backup/restore) are done here; everything else goes to SQLite after SqlText.Rewrite.

''' <summary>The variables of a batch or procedure call.</summary>
Public Class Ctx
    Public Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Public Returned As Boolean
    Public Status As Integer
End Class

''' <summary>A parsed stored procedure: parameters (name, default text, OUTPUT) and body.</summary>
Public Class ProcDef
    Public Name As String
    Public Params As New List(Of Tuple(Of String, String, Boolean))
    Public Body As List(Of Node)
End Class

Public Module Executor
    Private ReadOnly ProcCache As New Dictionary(Of String, ProcDef)

    ' ---------- requests ----------
    Public Sub Batch(s As Session, batchText As String)
        Try
            RunNodes(s, SqlText.Parse(batchText), New Ctx, False)
            s.Tds.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            Fail(s, ex)
            s.Tds.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    Public Sub Rpc(s As Session, msg As Byte())
        Dim r As New Tds.Reader(msg)
        r.SkipAllHeaders()
        Do
            Dim name As String
            Dim args As New List(Of Arg)
            Try
                Dim ln = r.U16()
                ' Of the procedure ids an RPC may carry, only 10 (sp_executesql) is known here.
                ' Any other id, such as sp_prepare or sp_execute, becomes "(procid)" and ends in
                ' "Could not find stored procedure", while SQL Server runs those procedures.
                name = If(ln = &HFFFF, If(r.U16() = 10, "sp_executesql", "(procid)"), r.UStr(ln))
                r.U16()
                While Not r.AtEnd AndAlso r.D(r.P) <> &H80 AndAlso r.D(r.P) <> &HFF
                    args.Add(r.Param())
                End While
                Dim status = CallProc(s, name, args, True)
                s.Tds.ReturnStatus(status)
                For k = 0 To args.Count - 1
                    If args(k).IsOut Then s.Tds.ReturnValue(k, args(k).Name, Tds.ColForArg(args(k)), args(k).Value)
                Next
                s.Tds.Done(&HFE, 0, 0, 0)
            Catch ex As Exception
                Fail(s, ex)
                s.Tds.Done(&HFE, 2, 0, 0)
                Exit Do
            End Try
            If r.AtEnd Then Exit Do
            r.P += 1
        Loop
    End Sub

    Public Sub Fail(s As Session, ex As Exception)
        Dim e = TryCast(ex, SqlErr)
        If e IsNot Nothing Then
            If e.InnerException IsNot Nothing Then Fail(s, e.InnerException)
            s.Tds.ErrorToken(e.Number, e.State, e.Cls, e.Message)
        ElseIf TypeOf ex Is SqliteException Then
            s.Tds.ErrorToken(50000, 1, 16, ex.Message.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last().Trim())
        Else
            s.Tds.ErrorToken(50000, 1, 16, ex.Message)
        End If
    End Sub

    ' ---------- statements ----------
    Private Sub RunNodes(s As Session, nodes As List(Of Node), ctx As Ctx, inProc As Boolean)
        For Each n In nodes
            If ctx.Returned Then Return
            RunNode(s, n, ctx, inProc)
        Next
    End Sub

    Private Sub RunNode(s As Session, n As Node, ctx As Ctx, inProc As Boolean)
        Select Case n.Kind
            Case "block" : RunNodes(s, n.Children, ctx, inProc)
            Case "if"
                If Convert.ToInt64(Eval(s, n.Toks, 0, n.Toks.Count, ctx, "CASE WHEN (", ") THEN 1 ELSE 0 END")) = 1 Then
                    RunNode(s, n.Children(0), ctx, inProc)
                ElseIf n.Children.Count > 1 Then
                    RunNode(s, n.Children(1), ctx, inProc)
                End If
            Case Else : RunStmt(s, n, ctx, inProc)
        End Select
    End Sub

    Private Sub RunStmt(s As Session, n As Node, ctx As Ctx, inProc As Boolean)
        Dim t = n.Toks
        Dim w0 = t(0).Up, w1 = If(t.Count > 1, t(1).Up, ""), w2 = If(t.Count > 2, t(2).Up, "")
        If w0 = "SET" AndAlso t.Count > 2 AndAlso t(1).Kind = TK.Var Then
            If t(2).Text <> "=" Then Throw New SqlErr(102, "Incorrect syntax near '" & t(2).Text & "'.", 15)
            ctx.Vars(t(1).Text) = Eval(s, t, 3, t.Count, ctx)
        ElseIf w0 = "SET" OrElse w0 = "PRINT" Then
            ' session options (NOCOUNT, ANSI_NULLS, ...) and messages: nothing to do
        ElseIf w0 = "DECLARE" Then
            For Each it In SplitCommas(t, 1, t.Count)
                Dim eq = Enumerable.Range(it(0), it(1) - it(0)).FirstOrDefault(Function(k) t(k).Text = "=")
                ctx.Vars(t(it(0)).Text) = If(eq > 0, Eval(s, t, eq + 1, it(1), ctx), DBNull.Value)
            Next
        ElseIf w0 = "SELECT" AndAlso AssignStart(t) > 0 Then
            SelectAssign(s, t, ctx)
        ElseIf w0 = "RETURN" Then
            ctx.Returned = True
            If t.Count > 1 Then ctx.Status = CInt(Convert.ToInt64(Eval(s, t, 1, t.Count, ctx)))
        ElseIf w0 = "EXEC" OrElse w0 = "EXECUTE" Then
            ExecStmt(s, t, ctx, inProc)
        ElseIf w0 = "BEGIN" Then
            s.BeginTran()
        ElseIf w0 = "COMMIT" Then
            s.CommitTran()
        ElseIf w0 = "ROLLBACK" Then
            s.RollbackTran()
        ElseIf w0 = "USE" Then
            s.UseDb(t(1).Value)
        ElseIf (w0 = "CREATE" OrElse w0 = "ALTER") AndAlso t.Skip(1).Take(3).Any(Function(x) x.Is_("PROC", "PROCEDURE")) Then
            CreateProc(s, n)
        ElseIf w0 = "DROP" AndAlso (w1 = "PROC" OrElse w1 = "PROCEDURE") Then
            DropProc(s, t)
        ElseIf ({"CREATE", "DROP", "ALTER"}.Contains(w0) AndAlso {"DATABASE", "LOGIN", "USER", "ROLE"}.Contains(w1)) OrElse {"BACKUP", "RESTORE", "DBCC"}.Contains(w0) Then
            ServerStatement(s, n.Text)
        Else
            RunSql(s, t, ctx, inProc)
        End If
    End Sub

    ''' <summary>SQLite command for rewritten text, with the statement's variables bound.</summary>
    Private Function Command(s As Session, sqlText As String, t As IList(Of Tok), a As Integer, b As Integer, ctx As Ctx) As SqliteCommand
        Dim c = s.Sql()
        If t.Skip(a).Take(b - a).Any(Function(x) x.Is_("SYS", "OBJECT_ID")) Then s.RefreshSys()
        Dim cmd As New SqliteCommand(sqlText, c)
        For Each v In t.Skip(a).Take(b - a).Where(Function(x) x.Kind = TK.Var).Select(Function(x) x.Text).Distinct()
            Dim value As Object = Nothing
            If v.StartsWith("@@") Then
                Select Case v.Substring(2).ToUpperInvariant()
                    Case "ROWCOUNT" : value = s.RowCount
                    Case "TRANCOUNT" : value = s.TranCount
                    Case "SPID" : value = s.Spid
                    ' @@ERROR is always 0 here, while SQL Server gives the error number of the
                    ' statement run just before, or 0 if that statement succeeded.
                    Case "ERROR" : value = 0
                    ' This is only the machine name. SQL Server gives the name of the instance,
                    ' which for a named instance is the machine name followed by a backslash and
                    ' the instance name.
                    Case "SERVERNAME" : value = Environment.MachineName
                    Case "VERSION" : value = "Microsoft SQL Server 2019 (stand-in on SQLite " & c.ServerVersion & ")"
                End Select
                v = "@__" & v.Substring(2)
            ElseIf Not ctx.Vars.TryGetValue(v, value) Then
                Throw New SqlErr(137, "Must declare the scalar variable """ & v & """.", 15, 2)
            End If
            cmd.Parameters.Add(New SqliteParameter(v, Values.ForSqlite(value)))
        Next
        Return cmd
    End Function

    ''' <summary>The value of an expression (t(a..b)), as SELECT pre expr post.</summary>
    Private Function Eval(s As Session, t As IList(Of Tok), a As Integer, b As Integer, ctx As Ctx, Optional pre As String = "", Optional post As String = "") As Object
        Using cmd = Command(s, "SELECT " & pre & Rewrite(t, a, b) & post, t, a, b, ctx)
            Using r = cmd.ExecuteReader()
                Return If(r.Read(), r.GetValue(0), DBNull.Value)
            End Using
        End Using
    End Function

    Private Sub RunSql(s As Session, t As List(Of Tok), ctx As Ctx, inProc As Boolean)
        Dim doneTok As Byte = If(inProc, CByte(&HFF), CByte(&HFD))
        Using cmd = Command(s, Rewrite(t), t, 0, t.Count, ctx)
            Using r = cmd.ExecuteReader()
                If r.FieldCount > 0 Then
                    Dim rows As New List(Of Object())
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        rows.Add(row)
                    End While
                    Dim cols = Enumerable.Range(0, r.FieldCount).Select(Function(i) Tds.ColFor(r.GetName(i), r.GetDataTypeName(i), rows.Select(Function(x) x(i)))).ToList()
                    s.Tds.ColMetadata(cols)
                    For Each row In rows : s.Tds.Row(cols, row) : Next
                    s.RowCount = rows.Count
                    s.Tds.Done(doneTok, &H11, &HC1, rows.Count)
                ElseIf t(0).Is_("INSERT", "UPDATE", "DELETE") Then
                    s.RowCount = Math.Max(r.RecordsAffected, 0)
                    s.Tds.Done(doneTok, &H11, &HC3, s.RowCount)
                Else
                    s.RowCount = 0
                    s.Tds.Done(doneTok, &H1, 0, 0)
                End If
            End Using
        End Using
    End Sub

    ''' <summary>SELECT [TOP n] @x = expr, ...: the index of the first @x, or 0.</summary>
    Private Function AssignStart(t As List(Of Tok)) As Integer
        Dim p = 1
        If t.Count > 2 AndAlso t(1).Is_("TOP") Then p = If(t(2).Text = "(", t.FindIndex(3, Function(x) x.Text = ")") + 1, 3)
        Return If(p > 0 AndAlso p + 1 < t.Count AndAlso t(p).Kind = TK.Var AndAlso t(p + 1).Text = "=", p, 0)
    End Function

    Private Sub SelectAssign(s As Session, t As List(Of Tok), ctx As Ctx)
        Dim p = AssignStart(t), d = 0, from = t.Count
        For k = p To t.Count - 1
            If t(k).Text = "(" Then d += 1
            If t(k).Text = ")" Then d -= 1
            If d = 0 AndAlso t(k).Is_("FROM", "WHERE", "ORDER", "GROUP") Then from = k : Exit For
        Next
        Dim items = SplitCommas(t, p, from)
        Dim sqlText = "SELECT " & String.Join(", ", items.Select(Function(it) Rewrite(t, it(0) + 2, it(1)))) & " " & Rewrite(t, from, t.Count)
        If p > 1 Then sqlText &= " LIMIT " & Rewrite(t, 2, p).Trim("("c, ")"c, " "c)
        Dim n = 0
        Using cmd = Command(s, sqlText, t, 0, t.Count, ctx)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    For k = 0 To items.Count - 1 : ctx.Vars(t(items(k)(0)).Text) = r.GetValue(k) : Next
                    n += 1
                End While
            End Using
        End Using
        s.RowCount = n
    End Sub

    ' ---------- EXEC and procedures ----------
    Private Sub ExecStmt(s As Session, t As List(Of Tok), ctx As Ctx, inProc As Boolean)
        Dim i = 1
        Dim rcVar As String = Nothing
        If t.Count > 2 AndAlso t(1).Kind = TK.Var AndAlso t(2).Text = "=" Then rcVar = t(1).Text : i = 3
        If t(i).Text = "(" Then
            Dim e = t.Count - 1
            While e > i AndAlso t(e).Text <> ")" : e -= 1 : End While
            RunNodes(s, SqlText.Parse(Values.ToText(Eval(s, t, i + 1, e, ctx))), New Ctx, inProc)
            Return
        End If
        Dim nameStart = i
        While i < t.Count AndAlso (t(i).Kind = TK.Word OrElse t(i).Kind = TK.Bracket OrElse t(i).Text = ".") AndAlso Not (i > nameStart AndAlso t(i - 1).Text <> "." AndAlso t(i).Text <> ".")
            i += 1
        End While
        Dim name = String.Concat(t.Skip(nameStart).Take(i - nameStart).Select(Function(x) x.Text))
        Dim args As New List(Of Arg)
        If i < t.Count Then
            For Each it In SplitCommas(t, i, t.Count)
                Dim a = it(0), b = it(1)
                If a >= b Then Continue For
                Dim arg As New Arg
                If t(a).Kind = TK.Var AndAlso a + 1 < b AndAlso t(a + 1).Text = "=" Then arg.Name = t(a).Text : a += 2
                If t(b - 1).Is_("OUTPUT", "OUT") Then arg.IsOut = True : b -= 1
                If b = a + 1 AndAlso t(a).Kind = TK.Var AndAlso Not t(a).Text.StartsWith("@@") Then
                    arg.VarName = t(a).Text
                    If Not ctx.Vars.TryGetValue(arg.VarName, arg.Value) Then Throw New SqlErr(137, "Must declare the scalar variable """ & arg.VarName & """.", 15, 2)
                Else
                    arg.Value = Eval(s, t, a, b, ctx)
                End If
                args.Add(arg)
            Next
        End If
        Dim status = CallProc(s, name, args, inProc)
        For Each arg In args.Where(Function(x) x.IsOut AndAlso x.VarName IsNot Nothing)
            ctx.Vars(arg.VarName) = arg.Value
        Next
        If rcVar IsNot Nothing Then ctx.Vars(rcVar) = CLng(status)
    End Sub

    ''' <summary>The bare name of "[dbo].[x]", "dbo.x", "master..sp_x".</summary>
    Public Function BareName(name As String) As String
        Dim t = Tokenize(name).Where(Function(x) x.Kind = TK.Word OrElse x.Kind = TK.Bracket).ToList()
        Return If(t.Count = 0, name, t.Last().Value)
    End Function

    Private Function ArgValue(args As List(Of Arg), name As String, position As Integer) As Object
        Dim a = args.FirstOrDefault(Function(x) String.Equals(x.Name.TrimStart("@"c), name, StringComparison.OrdinalIgnoreCase))
        If a Is Nothing AndAlso position < args.Count AndAlso args(position).Name = "" Then a = args(position)
        Return If(a Is Nothing OrElse TypeOf a.Value Is DBNull, Nothing, a.Value)
    End Function

    Private Function CallProc(s As Session, name As String, args As List(Of Arg), inProc As Boolean) As Integer
        Dim bare = BareName(name)
        Dim sv = Function(n As String, pos As Integer) As String
                     Dim v = ArgValue(args, n, pos)
                     Return If(v Is Nothing, Nothing, Values.ToText(v))
                 End Function
        Select Case bare.ToLowerInvariant()
            Case "sp_executesql"
                Dim ctx As New Ctx
                For Each m As Match In Regex.Matches(If(sv("params", 1), ""), "@\w+")
                    ctx.Vars(m.Value) = DBNull.Value
                Next
                For Each a In args.Skip(2) : ctx.Vars(a.Name) = a.Value : Next
                RunNodes(s, SqlText.Parse(sv("stmt", 0)), ctx, True)
                For Each a In args.Skip(2).Where(Function(x) x.IsOut) : a.Value = ctx.Vars(a.Name) : Next
                Return ctx.Status
            Case "sp_attach_db" : AttachDb(s, sv("dbname", 0), sv("filename1", 1))
            Case "sp_detach_db" : DetachDb(s, sv("dbname", 0))
            Case "sp_addlogin" : AddLogin(sv("loginame", 0), If(sv("passwd", 1), ""), sv("defdb", 2))
            Case "sp_grantdbaccess" : AddUser(s, If(sv("name_in_db", 1), sv("loginame", 0)), sv("loginame", 0))
            Case "sp_adduser"
                AddUser(s, If(sv("name_in_db", 1), sv("loginame", 0)), sv("loginame", 0))
                If sv("grpname", 2) IsNot Nothing Then AddRoleMember(s, sv("grpname", 2), If(sv("name_in_db", 1), sv("loginame", 0)))
            Case "sp_addrolemember" : AddRoleMember(s, sv("rolename", 0), sv("membername", 1))
            Case "sp_revokedbaccess" : Catalog.Q("DELETE FROM users WHERE db = @p0 AND name = @p1", s.Db, sv("name_in_db", 0))
            Case "sp_password" : LoginRow(sv("loginame", 2)) : Catalog.Q("UPDATE logins SET password = @p0 WHERE name = @p1", If(sv("new", 1), ""), sv("loginame", 2))
            Case "sp_addsrvrolemember"
                LoginRow(sv("loginame", 0))
                If String.Equals(sv("rolename", 1), "sysadmin", StringComparison.OrdinalIgnoreCase) Then Catalog.Q("UPDATE logins SET sysadmin = 1 WHERE name = @p0", sv("loginame", 0))
            Case Else
                Return RunProc(s, bare, args)
        End Select
        Return 0
    End Function

    Public Function HasProcTable(s As Session) As Boolean
        Using cmd As New SqliteCommand("SELECT 1 FROM main.sqlite_master WHERE name = '__procs'", s.Sql())
            Return cmd.ExecuteScalar() IsNot Nothing
        End Using
    End Function

    Private Function ProcText(s As Session, name As String) As String
        If Not HasProcTable(s) Then Return Nothing
        Using cmd As New SqliteCommand("SELECT definition FROM main.__procs WHERE name = @n", s.Sql())
            cmd.Parameters.Add(New SqliteParameter("@n", name))
            Return TryCast(cmd.ExecuteScalar(), String)
        End Using
    End Function

    Private Function ParseProc(text As String) As ProcDef
        SyncLock ProcCache
            Dim cached As ProcDef = Nothing
            If ProcCache.TryGetValue(text, cached) Then Return cached
        End SyncLock
        Dim t = Tokenize(text)
        Dim p As New ProcDef
        Dim i = t.FindIndex(Function(x) x.Is_("PROC", "PROCEDURE")) + 1
        Dim st = i
        While i < t.Count AndAlso (t(i).Kind = TK.Word OrElse t(i).Kind = TK.Bracket OrElse t(i).Text = ".") AndAlso Not t(i).Is_("AS", "WITH") : i += 1 : End While
        p.Name = BareName(String.Concat(t.Skip(st).Take(i - st).Select(Function(x) x.Text)))
        Dim d = 0, asAt = i
        While asAt < t.Count
            If t(asAt).Text = "(" Then d += 1
            If t(asAt).Text = ")" Then d -= 1
            If d = 0 AndAlso t(asAt).Is_("AS", "WITH") Then Exit While
            asAt += 1
        End While
        Dim a = i, b = asAt
        If a < b AndAlso t(a).Text = "(" AndAlso t(b - 1).Text = ")" Then a += 1 : b -= 1
        If a < b Then
            For Each it In SplitCommas(t, a, b)
                Dim e = it(1), isOut = False
                While e > it(0) AndAlso t(e - 1).Is_("OUTPUT", "OUT", "READONLY")
                    If Not t(e - 1).Is_("READONLY") Then isOut = True
                    e -= 1
                End While
                Dim eq = Enumerable.Range(it(0), e - it(0)).FirstOrDefault(Function(k) t(k).Text = "=")
                p.Params.Add(Tuple.Create(t(it(0)).Text, If(eq > 0, Rewrite(t, eq + 1, e), Nothing), isOut))
            Next
        End If
        While asAt < t.Count AndAlso Not t(asAt).Is_("AS") : asAt += 1 : End While
        p.Body = If(asAt < t.Count, SqlText.Parse(text.Substring(t(asAt).EndPos)), New List(Of Node))
        SyncLock ProcCache : ProcCache(text) = p : End SyncLock
        Return p
    End Function

    Private Function RunProc(s As Session, name As String, args As List(Of Arg)) As Integer
        Dim text = ProcText(s, name)
        If text Is Nothing Then Throw New SqlErr(2812, "Could not find stored procedure '" & name & "'.")
        Dim p = ParseProc(text)
        Dim ctx As New Ctx
        For Each a In args.Where(Function(x) x.Name <> "")
            If Not p.Params.Any(Function(x) String.Equals(x.Item1, a.Name, StringComparison.OrdinalIgnoreCase)) Then Throw New SqlErr(8145, a.Name & " is not a parameter for procedure " & p.Name & ".", 16, 2)
        Next
        Dim bound As New Dictionary(Of Arg, String)
        For k = 0 To p.Params.Count - 1
            Dim pn = p.Params(k).Item1
            Dim a = args.FirstOrDefault(Function(x) String.Equals(x.Name, pn, StringComparison.OrdinalIgnoreCase))
            If a Is Nothing AndAlso k < args.Count AndAlso args(k).Name = "" Then a = args(k)
            If a IsNot Nothing Then
                ctx.Vars(pn) = a.Value : bound(a) = pn
            ElseIf p.Params(k).Item2 IsNot Nothing Then
                Using cmd = Command(s, "SELECT " & p.Params(k).Item2, New List(Of Tok), 0, 0, ctx)
                    ctx.Vars(pn) = cmd.ExecuteScalar()
                End Using
            Else
                Throw New SqlErr(201, "Procedure or function '" & p.Name & "' expects parameter '" & pn & "', which was not supplied.", 16, 4)
            End If
        Next
        RunNodes(s, p.Body, ctx, True)
        For Each kv In bound
            If kv.Key.IsOut Then kv.Key.Value = ctx.Vars(kv.Value)
        Next
        Return ctx.Status
    End Function

    Private Sub CreateProc(s As Session, n As Node)
        Dim p = ParseProc(n.Text)
        Dim exists = ProcText(s, p.Name) IsNot Nothing
        Dim isAlter = n.Toks(0).Is_("ALTER") OrElse n.Toks(1).Is_("OR")
        If exists AndAlso Not isAlter Then Throw New SqlErr(2714, "There is already an object named '" & p.Name & "' in the database.")
        If Not exists AndAlso n.Toks(0).Is_("ALTER") Then Throw New SqlErr(208, "Invalid object name '" & p.Name & "'.")
        s.Exec("CREATE TABLE IF NOT EXISTS main.__procs(name TEXT PRIMARY KEY COLLATE NOCASE, definition TEXT)")
        Using cmd As New SqliteCommand("INSERT OR REPLACE INTO main.__procs VALUES(@n, @d)", s.Sql())
            cmd.Parameters.Add(New SqliteParameter("@n", p.Name))
            cmd.Parameters.Add(New SqliteParameter("@d", n.Text))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub DropProc(s As Session, t As List(Of Tok))
        Dim ifExists = t.Count > 3 AndAlso t(2).Is_("IF") AndAlso t(3).Is_("EXISTS")
        For Each it In SplitCommas(t, If(ifExists, 4, 2), t.Count)
            Dim name = BareName(String.Concat(t.Skip(it(0)).Take(it(1) - it(0)).Select(Function(x) x.Text)))
            If ProcText(s, name) Is Nothing Then
                If ifExists Then Continue For
                Throw New SqlErr(3701, "Cannot drop the procedure '" & name & "', because it does not exist or you do not have permission.", 11)
            End If
            Using cmd As New SqliteCommand("DELETE FROM main.__procs WHERE name = @n", s.Sql())
                cmd.Parameters.Add(New SqliteParameter("@n", name))
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ' ---------- server statements ----------
    Private Const NamePat As String = "(?:\[(?<{0}>(?:[^\]]|\]\])+)\]|N?'(?<{0}>(?:[^']|'')+)'|(?<{0}>[^\s\[\](),;=']+))"
    Private Const StrPat As String = "N?'(?<{0}>(?:[^']|'')*)'"

    Private Function Pat(p As String) As String
        Return p.Replace("NAME1", String.Format(NamePat, "n")).Replace("NAME2", String.Format(NamePat, "m")).Replace("STR", String.Format(StrPat, "p"))
    End Function

    Private Function Statement(text As String, pattern As String) As Match
        Return Regex.Match(text.Trim().TrimEnd(";"c), "^" & Pat(pattern), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    End Function

    Private Function G(m As Match, name As String) As String
        Return m.Groups(name).Value.Replace("]]", "]").Replace("''", "'")
    End Function

    ''' <summary>A path as given by a Windows client, for this machine: backslashes become slashes.</summary>
    Private Function FixPath(p As String) As String
        Return Path.GetFullPath(p.Replace("\"c, "/"c))
    End Function

    Private Sub ServerStatement(s As Session, text As String)
        Dim m As Match
        m = Statement(text, "CREATE\s+DATABASE\s+NAME1(?<rest>.*)$")
        If m.Success Then
            Dim rest = m.Groups("rest").Value
            Dim f = Regex.Match(rest, Pat("FILENAME\s*=\s*STR"), RegexOptions.IgnoreCase)
            If Regex.IsMatch(rest, "\bFOR\s+ATTACH\b", RegexOptions.IgnoreCase) Then
                AttachDb(s, G(m, "n"), If(f.Success, G(f, "p"), ""))
            Else
                CreateDb(s, G(m, "n"), If(f.Success, FixPath(G(f, "p")), Path.Combine(Catalog.DataFolder, G(m, "n") & ".mdf")))
            End If
            Return
        End If
        m = Statement(text, "DROP\s+DATABASE\s+(IF\s+EXISTS\s+)?NAME1\s*$")
        If m.Success Then
            Dim file = Catalog.DbPath(G(m, "n"))
            If file Is Nothing Then
                If m.Groups(1).Success Then Return
                Throw New SqlErr(3701, "Cannot drop the database '" & G(m, "n") & "', because it does not exist or you do not have permission.", 11)
            End If
            If String.Equals(s.Db, G(m, "n"), StringComparison.OrdinalIgnoreCase) OrElse Session.InUse(G(m, "n"), s) Then Throw New SqlErr(3702, "Cannot drop database """ & G(m, "n") & """ because it is currently in use.")
            Catalog.RemoveDb(G(m, "n"), True)
            SqliteConnection.ClearAllPools()
            IO.File.Delete(file)
            Return
        End If
        m = Statement(text, "BACKUP\s+DATABASE\s+NAME1\s+TO\s+DISK\s*=\s*STR")
        If m.Success Then
            Dim file = Catalog.DbPath(G(m, "n")), target = FixPath(G(m, "p"))
            If file Is Nothing Then Throw New SqlErr(911, "Database '" & G(m, "n") & "' does not exist. Make sure that the name is entered correctly.")
            If s.TranCount > 0 Then Throw New SqlErr(3021, "Cannot perform a backup or restore operation within a transaction.")
            If Not Directory.Exists(Path.GetDirectoryName(target)) Then Throw New SqlErr(3201, "Cannot open backup device '" & G(m, "p") & "'. Operating system error 3(The system cannot find the path specified.).")
            ' Deleting the file first leaves only the latest backup in it. SQL Server by default
            ' (NOINIT) appends each backup set to the media already in the file.
            If IO.File.Exists(target) Then IO.File.Delete(target)
            Using c As New SqliteConnection("Data Source=" & file)
                c.Open()
                Using cmd As New SqliteCommand("VACUUM INTO @p", c)
                    cmd.Parameters.Add(New SqliteParameter("@p", target))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return
        End If
        m = Statement(text, "RESTORE\s+DATABASE\s+NAME1\s+FROM\s+DISK\s*=\s*STR")
        If m.Success Then
            Dim name = G(m, "n"), source = FixPath(G(m, "p"))
            If s.TranCount > 0 Then Throw New SqlErr(3021, "Cannot perform a backup or restore operation within a transaction.")
            If Not IO.File.Exists(source) Then Throw New SqlErr(3201, "Cannot open backup device '" & G(m, "p") & "'. Operating system error 2(The system cannot find the file specified.).")
            ' A backup that BACKUP makes is an SQLite database, which starts with this header.
            Dim header(15) As Byte
            Using f = IO.File.OpenRead(source) : f.Read(header, 0, 16) : End Using
            If Encoding.ASCII.GetString(header) <> "SQLite format 3" & Chr(0) Then
                Throw New SqlErr(3013, "RESTORE DATABASE is terminating abnormally.", inner:=New SqlErr(3241, "The media family on device '" & G(m, "p") & "' is incorrectly formed. SQL Server cannot process this media family."))
            End If
            Dim file = Catalog.DbPath(name)
            If file IsNot Nothing AndAlso (String.Equals(s.Db, name, StringComparison.OrdinalIgnoreCase) OrElse Session.InUse(name, s)) Then
                Throw New SqlErr(3101, "Exclusive access could not be obtained because the database is in use.")
            End If
            If file Is Nothing Then
                file = Path.Combine(Catalog.DataFolder, name & ".mdf")
                Catalog.AddDb(name, file, s.Sid)
            End If
            Catalog.Bump(name)
            SqliteConnection.ClearAllPools()
            IO.File.Copy(source, file & ".restoring", True)
            For Each extra In {"", "-journal", "-wal", "-shm"}
                If IO.File.Exists(file & extra) Then IO.File.Delete(file & extra)
            Next
            IO.File.Move(file & ".restoring", file)
            Catalog.Bump(name)
            Return
        End If
        m = Statement(text, "DBCC\s+SHRINKDATABASE\s*\(\s*NAME1")
        If m.Success Then
            Dim name = G(m, "n")
            If name = "0" Then name = s.Db
            If Regex.IsMatch(name, "^\d+$") Then name = CStr(If(Catalog.Scalar("SELECT name FROM databases WHERE database_id = @p0", CLng(name)), name))
            Dim file = Catalog.DbPath(name)
            If file Is Nothing Then Throw New SqlErr(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
            Using c As New SqliteConnection("Data Source=" & file)
                c.Open()
                ' The whole file is vacuumed, and any target percent after the name is ignored.
                ' SQL Server uses that target percent to leave free space in the database.
                Using cmd As New SqliteCommand("VACUUM", c) : cmd.ExecuteNonQuery() : End Using
            End Using
            Return
        End If
        m = Statement(text, "CREATE\s+LOGIN\s+NAME1\s+(?:WITH\s+PASSWORD\s*=\s*STR(?<rest>.*)|FROM\s+WINDOWS.*)$")
        If m.Success Then
            Dim defDb = Regex.Match(m.Groups("rest").Value, Pat("DEFAULT_DATABASE\s*=\s*NAME2"), RegexOptions.IgnoreCase)
            If m.Groups("p").Success Then
                AddLogin(G(m, "n"), G(m, "p"), If(defDb.Success, G(defDb, "m"), Nothing))
            Else
                If Catalog.GetLogin(G(m, "n")) IsNot Nothing Then Throw New SqlErr(15025, "The server principal '" & G(m, "n") & "' already exists.")
                ' A login created FROM WINDOWS is made sysadmin here, while SQL Server gives a new
                ' Windows login no server role beyond public.
                Catalog.AddLogin(G(m, "n"), Nothing, "master", "U", True)
            End If
            Return
        End If
        m = Statement(text, "ALTER\s+LOGIN\s+NAME1\s+WITH\s+(?<rest>.*)$")
        If m.Success Then
            If Catalog.GetLogin(G(m, "n")) Is Nothing Then Throw New SqlErr(15151, "Cannot alter the login '" & G(m, "n") & "', because it does not exist or you do not have permission.")
            Dim pw = Regex.Match(m.Groups("rest").Value, Pat("^\s*PASSWORD\s*=\s*STR"), RegexOptions.IgnoreCase)
            Dim defDb = Regex.Match(m.Groups("rest").Value, Pat("DEFAULT_DATABASE\s*=\s*NAME2"), RegexOptions.IgnoreCase)
            If pw.Success Then Catalog.Q("UPDATE logins SET password = @p0 WHERE name = @p1", G(pw, "p"), G(m, "n"))
            If defDb.Success Then Catalog.Q("UPDATE logins SET default_db = @p0 WHERE name = @p1", G(defDb, "m"), G(m, "n"))
            If Not pw.Success AndAlso Not defDb.Success Then Throw New SqlErr(102, "Incorrect syntax near '" & m.Groups("rest").Value & "'.", 15)
            Return
        End If
        m = Statement(text, "CREATE\s+USER\s+NAME1(?:\s+(?:FOR|FROM)\s+LOGIN\s+NAME2)?")
        If m.Success Then
            AddUser(s, G(m, "n"), If(m.Groups("m").Success, G(m, "m"), G(m, "n")))
            Return
        End If
        m = Statement(text, "ALTER\s+ROLE\s+NAME1\s+ADD\s+MEMBER\s+NAME2\s*$")
        If m.Success Then
            AddRoleMember(s, G(m, "n"), G(m, "m"))
            Return
        End If
        Throw New SqlErr(102, "The stand-in does not run this statement: " & text, 15)
    End Sub

    Private Sub CreateDb(s As Session, name As String, file As String)
        If Catalog.DbPath(name) IsNot Nothing Then Throw New SqlErr(1801, "Database '" & name & "' already exists. Choose a different database name.")
        If IO.File.Exists(file) Then Throw New SqlErr(5170, "Cannot create file '" & file & "' because it already exists. Change the file path or the file name, and retry the operation.")
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, New Byte() {})
        Catalog.AddDb(name, file, s.Sid)
    End Sub

    Private Sub AttachDb(s As Session, name As String, file As String)
        If Catalog.DbPath(name) IsNot Nothing Then Throw New SqlErr(1801, "Database '" & name & "' already exists. Choose a different database name.")
        Dim full = FixPath(If(file, ""))
        If file = "" OrElse Not IO.File.Exists(full) Then Throw New SqlErr(5120, "Unable to open the physical file """ & file & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        Catalog.AddDb(name, full, s.Sid)
        Catalog.Bump(name)
    End Sub

    Private Sub DetachDb(s As Session, name As String)
        If Catalog.DbPath(If(name, "")) Is Nothing Then Throw New SqlErr(15010, "The database '" & name & "' does not exist. Supply a valid database name. To see available databases, use sys.databases.")
        If String.Equals(s.Db, name, StringComparison.OrdinalIgnoreCase) OrElse Session.InUse(name, s) Then Throw New SqlErr(3703, "Cannot detach the database '" & name & "' because it is currently in use.")
        Catalog.RemoveDb(name, False)
        SqliteConnection.ClearAllPools()
    End Sub

    Private Sub AddLogin(name As String, password As String, defDb As String)
        If Catalog.GetLogin(name) IsNot Nothing Then Throw New SqlErr(15025, "The server principal '" & name & "' already exists.")
        Catalog.AddLogin(name, password, defDb)
    End Sub

    Private Sub LoginRow(name As String)
        If Catalog.GetLogin(If(name, "")) Is Nothing Then Throw New SqlErr(15007, "'" & name & "' is not a valid login or you do not have permission.")
    End Sub

    Private Sub AddUser(s As Session, user As String, login As String)
        If Catalog.GetLogin(login) Is Nothing Then Throw New SqlErr(15007, "'" & login & "' is not a valid login or you do not have permission.")
        If Catalog.UserExists(s.Db, user) Then Throw New SqlErr(15023, "User, group, or role '" & user & "' already exists in the current database.")
        If Catalog.Scalar("SELECT 1 FROM users WHERE db = @p0 AND login = @p1", s.Db, login) IsNot Nothing Then Throw New SqlErr(15063, "The login already has an account under a different user name.")
        Catalog.AddUser(s.Db, user, login)
    End Sub

    Private Sub AddRoleMember(s As Session, role As String, user As String)
        If Not Catalog.UserExists(s.Db, If(user, "")) Then Throw New SqlErr(15410, "User or role '" & user & "' does not exist in this database.", 11)
        ' Only db_owner membership is recorded, so any other role name is accepted and then
        ' ignored. In SQL Server the member is added to the named role, and a role that does not
        ' exist gives an error.
        If String.Equals(role, "db_owner", StringComparison.OrdinalIgnoreCase) Then Catalog.Q("UPDATE users SET db_owner = 1 WHERE db = @p0 AND name = @p1", s.Db, user)
    End Sub
End Module
