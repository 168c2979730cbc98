' Stand-in for Microsoft SQL Server (which can't be had here): one client connection.
' PRELOGIN, LOGIN7 (SQL login checked against the catalog, or a Windows login over SPNEGO/NTLM),
' then SQL batches, RPCs and transaction-manager requests until the client goes.

Public Class Session
    <ThreadStatic> Public Shared Current As Session
    Public Shared ReadOnly All As New List(Of Session)
    Private Shared LastSpid As Integer = 50, LastTran As Long

    Public ReadOnly Tds As Tds
    Private ReadOnly Client As Net.Sockets.TcpClient
    Public Login As String = "", Sid As Byte(), IsAdmin As Boolean
    Public Db As String = "master", LoginDb As String = "master"
    Public Spid As Integer
    Public TranCount As Integer, TranId As Long
    Public RowCount As Long
    Public ObjectIds As New Dictionary(Of String, Long)(StringComparer.OrdinalIgnoreCase)
    Private Conn As SqliteConnection, ConnDb As String, ConnGen As Integer

    Public Sub New(client As Net.Sockets.TcpClient)
        Me.Client = client
        Tds = New Tds(client.GetStream())
        Spid = Threading.Interlocked.Increment(LastSpid)
    End Sub

    Public Sub Run()
        Current = Me
        SyncLock All : All.Add(Me) : End SyncLock
        Try
            If Not DoLogin() Then Return
            Do
                Dim type As Byte
                Dim msg = Tds.ReadMessage(type)
                If msg Is Nothing Then Exit Do
                If (Tds.LastStatus And 8) <> 0 Then ResetConnection()
                Select Case type
                    Case 1
                        Dim r As New Tds.Reader(msg)
                        r.SkipAllHeaders()
                        Executor.Batch(Me, Encoding.Unicode.GetString(msg, r.P, msg.Length - r.P))
                    Case 3 : Executor.Rpc(Me, msg)
                    Case 14 : TransactionManager(msg)
                    Case 6 : Tds.Done(&HFD, &H20, 0, 0)
                    ' Any other request type, bulk load (7) among them, gets error 50000 here,
                    ' while SQL Server serves bulk load.
                    Case Else : Tds.ErrorToken(50000, 1, 16, "Request type " & type & " is not served by the stand-in.") : Tds.Done(&HFD, 2, 0, 0)
                End Select
                Tds.Flush()
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("session " & Spid & ": " & ex.ToString())
        Finally
            SyncLock All : All.Remove(Me) : End SyncLock
            If Conn IsNot Nothing Then Conn.Dispose()
            Client.Close()
        End Try
    End Sub

    ' ---------- login ----------
    Private Function DoLogin() As Boolean
        Dim type As Byte
        Dim msg = Tds.ReadMessage(type)
        If msg Is Nothing Then Return False
        If type = 18 Then
            ' PRELOGIN: version, encryption not supported, instance, thread id, no MARS
            Tds.B(Tds.Hex("00001A0006" & "0100200001" & "0200210001" & "0300220000" & "0400220001" & "FF" & "0F0007D00000" & "02" & "00" & "00"))
            Tds.Flush()
            msg = Tds.ReadMessage(type)
            If msg Is Nothing Then Return False
        End If
        If type <> 16 Then Return False
        Dim str = Function(at As Integer) Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, at), BitConverter.ToUInt16(msg, at + 2) * 2)
        Dim size = BitConverter.ToInt32(msg, 8)
        Dim user = str(40), database = str(68)
        Dim cbSspi As Integer = BitConverter.ToUInt16(msg, 80)
        If cbSspi = &HFFFF Then cbSspi = BitConverter.ToInt32(msg, 90)
        Dim lg As Object()
        If cbSspi > 0 Then
            Dim sspi(cbSspi - 1) As Byte
            Array.Copy(msg, BitConverter.ToUInt16(msg, 78), sspi, 0, cbSspi)
            Tds.Sspi(Ntlm.Challenge(sspi)) : Tds.Flush()
            msg = Tds.ReadMessage(type)
            If msg Is Nothing Then Return False
            Login = If(Ntlm.UserOf(msg), "WORKGROUP\" & Environment.UserName)
            ' A Windows user with no login is created here on first connect, while SQL Server
            ' rejects a Windows user who has no login of its own or through a group, with error
            ' 18456.
            If Catalog.GetLogin(Login) Is Nothing Then Catalog.AddLogin(Login, Nothing, "master", "U", True)
            lg = Catalog.GetLogin(Login)
            ' Every Windows login is made an administrator in this stub, while SQL Server grants a
            ' Windows login only the server roles and permissions given to it or its groups.
            IsAdmin = True
        Else
            Login = user
            Dim pw = Enumerable.Range(0, BitConverter.ToUInt16(msg, 46) * 2).Select(Function(k)
                                                                                         Dim x = msg(BitConverter.ToUInt16(msg, 44) + k) Xor &HA5
                                                                                         Return CByte(((x << 4) Or (x >> 4)) And 255)
                                                                                     End Function).ToArray()
            lg = Catalog.GetLogin(user)
            If lg Is Nothing OrElse CStr(lg(4)) <> "S" OrElse Values.ToText(lg(1)) <> Encoding.Unicode.GetString(pw) Then Return LoginFailed(Nothing)
            IsAdmin = Convert.ToInt64(lg(3)) = 1
        End If
        Login = CStr(lg(0)) : Sid = CType(lg(2), Byte())
        If database = "" Then database = Values.ToText(lg(5))
        Dim canonical = Catalog.Scalar("SELECT name FROM databases WHERE name = @p0", database)
        If canonical Is Nothing OrElse Not Catalog.MayOpen(database, Login, IsAdmin, Sid) Then Return LoginFailed(database)
        Db = CStr(canonical) : LoginDb = Db
        Tds.PacketSize = If(size < 512 OrElse size > 32767, 4096, size)
        Tds.EnvChange(1, Db, "master")
        Tds.EnvChangeBytes(7, Tds.Hex(Tds.CollationBytes), {})
        Tds.EnvChange(2, "us_english", "")
        Tds.LoginAck()
        Tds.EnvChange(4, CStr(Tds.PacketSize), "4096")
        Tds.Done(&HFD, 0, 0, 0)
        Tds.Flush()
        Return True
    End Function

    Private Function LoginFailed(database As String) As Boolean
        If database IsNot Nothing Then Tds.ErrorToken(4060, 1, 11, "Cannot open database """ & database & """ requested by the login. The login failed.")
        Tds.ErrorToken(18456, 1, 14, "Login failed for user '" & Login & "'.")
        Tds.Done(&HFD, 2, 0, 0)
        Tds.Flush()
        Return False
    End Function

    ''' <summary>A pooled connection handed out again: back to the login's database, no open transaction.</summary>
    Private Sub ResetConnection()
        ' Only the open transaction and the database are reset in this stub, while SQL Server's
        ' connection reset also drops temporary tables and restores session settings.
        If TranCount > 0 Then Exec("ROLLBACK") : TranCount = 0
        Db = LoginDb
    End Sub

    ' ---------- the SQLite connection to the current database ----------
    Public Function Sql() As SqliteConnection
        If Conn IsNot Nothing AndAlso TranCount = 0 AndAlso (Not String.Equals(ConnDb, Db, StringComparison.OrdinalIgnoreCase) OrElse ConnGen <> Catalog.Gen(ConnDb)) Then CloseDb()
        If Conn Is Nothing Then
            Dim file = Catalog.DbPath(Db)
            If file Is Nothing Then Throw New SqlErr(911, "Database '" & Db & "' does not exist. Make sure that the name is entered correctly.")
            ConnGen = Catalog.Gen(Db) : ConnDb = Db
            Conn = New SqliteConnection("Data Source=" & file)
            Conn.Open()
            Exec("PRAGMA busy_timeout = 20000; ATTACH ':memory:' AS sys;" &
                 "CREATE TABLE sys.databases(name, database_id, owner_sid, create_date, state, state_desc, compatibility_level);" &
                 "CREATE TABLE sys.master_files(database_id, file_id, name, physical_name, type, type_desc, state);" &
                 "CREATE TABLE sys.database_files(file_id, name, physical_name, type, type_desc, state);" &
                 "CREATE TABLE sys.server_principals(name, principal_id, sid, type, type_desc, default_database_name);" &
                 "CREATE TABLE sys.database_principals(name, principal_id, type, type_desc);" &
                 "CREATE TABLE sys.objects(name, object_id, type, type_desc, schema_id, parent_object_id);" &
                 "CREATE TABLE sys.tables AS SELECT * FROM sys.objects; CREATE TABLE sys.procedures AS SELECT * FROM sys.objects;" &
                 "CREATE TABLE sys.columns(object_id, name, column_id);")
        End If
        Return Conn
    End Function

    Public Sub CloseDb()
        If Conn IsNot Nothing Then Conn.Dispose() : Conn = Nothing
    End Sub

    Public Sub Exec(sqlText As String)
        Using cmd As New SqliteCommand(sqlText, Sql())
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Fills the sys schema from the catalog and the current database's own schema.</summary>
    Public Sub RefreshSys()
        ' The sys tables are snapshots, filled only when this runs and holding a few columns each,
        ' while SQL Server's catalog views always show the current state and carry many more
        ' columns.
        Dim c = Sql()
        Exec("DELETE FROM sys.databases; DELETE FROM sys.master_files; DELETE FROM sys.database_files; DELETE FROM sys.server_principals;" &
             "DELETE FROM sys.database_principals; DELETE FROM sys.objects; DELETE FROM sys.tables; DELETE FROM sys.procedures; DELETE FROM sys.columns")
        Dim ins = Sub(sqlText As String, args As Object())
                      Using cmd As New SqliteCommand(sqlText, c)
                          For i = 0 To args.Length - 1
                              cmd.Parameters.Add(New SqliteParameter("@p" & i, Values.ForSqlite(args(i))))
                          Next
                          cmd.ExecuteNonQuery()
                      End Using
                  End Sub
        For Each d In Catalog.Q("SELECT name, database_id, owner_sid, create_date, path FROM databases ORDER BY database_id")
            ins("INSERT INTO sys.databases VALUES(@p0, @p1, @p2, @p3, 0, 'ONLINE', 150)", d)
            ins("INSERT INTO sys.master_files VALUES(@p1, 1, @p0, @p4, 0, 'ROWS', 0)", d)
            If String.Equals(CStr(d(0)), Db, StringComparison.OrdinalIgnoreCase) Then ins("INSERT INTO sys.database_files VALUES(1, @p0, @p4, 0, 'ROWS', 0)", d)
        Next
        For Each l In Catalog.Q("SELECT name, rowid + 256, sid, type, CASE type WHEN 'U' THEN 'WINDOWS_LOGIN' ELSE 'SQL_LOGIN' END, default_db FROM logins")
            ins("INSERT INTO sys.server_principals VALUES(@p0, @p1, @p2, @p3, @p4, @p5)", l)
        Next
        ins("INSERT INTO sys.database_principals VALUES('dbo', 1, 'S', 'SQL_USER'), ('guest', 2, 'S', 'SQL_USER'), ('public', 0, 'R', 'DATABASE_ROLE'), ('db_owner', 16384, 'R', 'DATABASE_ROLE')", {})
        For Each u In Catalog.Q("SELECT name, rowid + 4 FROM users WHERE db = @p0", Db)
            ins("INSERT INTO sys.database_principals VALUES(@p0, @p1, 'S', 'SQL_USER')", u)
        Next
        Exec("INSERT INTO sys.objects SELECT name, rowid, CASE type WHEN 'table' THEN 'U' ELSE 'V' END, CASE type WHEN 'table' THEN 'USER_TABLE' ELSE 'VIEW' END, 1, 0" &
             " FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' AND name <> '__procs'")
        If Executor.HasProcTable(Me) Then Exec("INSERT INTO sys.objects SELECT name, 1000000 + rowid, 'P', 'SQL_STORED_PROCEDURE', 1, 0 FROM main.__procs")
        Exec("INSERT INTO sys.tables SELECT * FROM sys.objects WHERE type = 'U'; INSERT INTO sys.procedures SELECT * FROM sys.objects WHERE type = 'P';" &
             "INSERT INTO sys.columns SELECT o.object_id, p.name, p.cid + 1 FROM sys.objects o, pragma_table_info(o.name, 'main') p WHERE o.type = 'U'")
        ObjectIds.Clear()
        Using cmd As New SqliteCommand("SELECT name, object_id FROM sys.objects", c)
            Using r = cmd.ExecuteReader()
                While r.Read() : ObjectIds(r.GetString(0)) = r.GetInt64(1) : End While
            End Using
        End Using
    End Sub

    ' ---------- database context and transactions ----------
    Public Sub UseDb(name As String)
        Dim canonical = Catalog.Scalar("SELECT name FROM databases WHERE name = @p0", name)
        If canonical Is Nothing Then Throw New SqlErr(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        If Not Catalog.MayOpen(CStr(canonical), Login, IsAdmin, Sid) Then Throw New SqlErr(916, "The server principal """ & Login & """ is not able to access the database """ & CStr(canonical) & """ under the current security context.", 14)
        Dim old = Db
        Db = CStr(canonical)
        Tds.EnvChange(1, Db, old)
    End Sub

    Public Sub BeginTran()
        If TranCount = 0 Then
            Exec("BEGIN")
            TranId = Threading.Interlocked.Increment(LastTran)
            Tds.EnvChangeBytes(8, BitConverter.GetBytes(TranId), {})
        End If
        TranCount += 1
    End Sub

    Public Sub CommitTran()
        If TranCount = 0 Then Throw New SqlErr(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount -= 1
        If TranCount = 0 Then
            Exec("COMMIT")
            Tds.EnvChangeBytes(9, {}, BitConverter.GetBytes(TranId))
        End If
    End Sub

    Public Sub RollbackTran()
        If TranCount = 0 Then Throw New SqlErr(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount = 0
        Exec("ROLLBACK")
        Tds.EnvChangeBytes(10, {}, BitConverter.GetBytes(TranId))
    End Sub

    Private Sub TransactionManager(msg As Byte())
        Dim r As New Tds.Reader(msg)
        r.SkipAllHeaders()
        Try
            ' Other transaction-manager requests, such as save transaction (9), are ignored but
            ' still answered with a successful DONE, and the isolation level and name sent with a
            ' begin are not read, while SQL Server acts on all of these.
            Select Case r.U16()
                Case 5 : BeginTran()
                Case 7 : CommitTran()
                Case 8 : RollbackTran()
            End Select
            Tds.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            Executor.Fail(Me, ex)
            Tds.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    ''' <summary>Is another session inside a transaction on this database.</summary>
    Public Shared Function InUse(db As String, except As Session) As Boolean
        SyncLock All
            Return All.Any(Function(x) x IsNot except AndAlso x.TranCount > 0 AndAlso String.Equals(x.ConnDb, db, StringComparison.OrdinalIgnoreCase))
        End SyncLock
    End Function
End Class
