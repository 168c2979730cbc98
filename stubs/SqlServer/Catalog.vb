' Stand-in for Microsoft SQL Server (which can't be had here): the server's catalog.
' A small SQLite database (catalog.db in the data folder) keeps the databases (name, file, owner sid),
' the logins (name, password, sid, sysadmin) and each database's users (login, db_owner membership).

Public Module Catalog
    Public DataFolder As String
    Private Conn As SqliteConnection
    Private ReadOnly Lock As New Object
    Private ReadOnly Gens As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly SaSid As Byte() = {1}

    Public Function Q(sql As String, ParamArray args() As Object) As List(Of Object())
        SyncLock Lock
            Using cmd As New SqliteCommand(sql, Conn)
                For i = 0 To args.Length - 1
                    cmd.Parameters.Add(New SqliteParameter("@p" & i, Values.ForSqlite(args(i))))
                Next
                Dim rows As New List(Of Object())
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        rows.Add(row)
                    End While
                End Using
                Return rows
            End Using
        End SyncLock
    End Function

    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Dim rows = Q(sql, args)
        Return If(rows.Count = 0, Nothing, rows(0)(0))
    End Function

    Public Sub Init(folder As String, saPassword As String)
        DataFolder = Path.GetFullPath(folder)
        Directory.CreateDirectory(DataFolder)
        Conn = New SqliteConnection("Data Source=" & Path.Combine(DataFolder, "catalog.db"))
        Conn.Open()
        Q("CREATE TABLE IF NOT EXISTS databases(name TEXT PRIMARY KEY COLLATE NOCASE, database_id INTEGER, path TEXT, owner_sid BLOB, create_date TEXT)")
        Q("CREATE TABLE IF NOT EXISTS logins(name TEXT PRIMARY KEY COLLATE NOCASE, password TEXT, sid BLOB, sysadmin INTEGER, type TEXT, default_db TEXT)")
        Q("CREATE TABLE IF NOT EXISTS users(db TEXT COLLATE NOCASE, name TEXT COLLATE NOCASE, login TEXT COLLATE NOCASE, db_owner INTEGER, PRIMARY KEY(db, name))")
        Q("INSERT OR IGNORE INTO logins VALUES('sa', @p0, @p1, 1, 'S', 'master')", saPassword, SaSid)
        ' Init sets sa's password to the one it is given on every start, while SQL Server keeps a
        ' changed sa password across restarts.
        Q("UPDATE logins SET password = @p0 WHERE name = 'sa'", saPassword)
        Dim id = 1
        For Each name In {"master", "tempdb", "model", "msdb"}
            If DbPath(name) Is Nothing Then
                Dim file = Path.Combine(DataFolder, name & ".mdf")
                If Not IO.File.Exists(file) Then IO.File.WriteAllBytes(file, New Byte() {})
                Q("INSERT INTO databases VALUES(@p0, @p1, @p2, @p3, @p4)", name, id, file, SaSid, Values.Fmt(Now))
            End If
            id += 1
        Next
    End Sub

    ' ---------- databases ----------
    Public Function DbPath(name As String) As String
        Dim v = Scalar("SELECT path FROM databases WHERE name = @p0", name)
        Return If(v Is Nothing, Nothing, CStr(v))
    End Function

    Public Sub AddDb(name As String, file As String, owner As Byte())
        Q("INSERT INTO databases VALUES(@p0, (SELECT max(database_id) + 1 FROM databases), @p1, @p2, @p3)", name, file, owner, Values.Fmt(Now))
    End Sub

    Public Sub RemoveDb(name As String, dropUsers As Boolean)
        Q("DELETE FROM databases WHERE name = @p0", name)
        If dropUsers Then Q("DELETE FROM users WHERE db = @p0", name)
        Bump(name)
    End Sub

    ''' <summary>Generation of a database's file: sessions reopen their SQLite connection when it changes (restore, detach).</summary>
    Public Function Gen(name As String) As Integer
        SyncLock Gens
            Dim g = 0
            Gens.TryGetValue(name, g)
            Return g
        End SyncLock
    End Function
    Public Sub Bump(name As String)
        SyncLock Gens
            Gens(name) = Gen(name) + 1
        End SyncLock
    End Sub

    ' ---------- logins and users ----------
    ''' <summary>The login's row (name, password, sid, sysadmin, type, default_db) or Nothing.</summary>
    Public Function GetLogin(name As String) As Object()
        Dim rows = Q("SELECT name, password, sid, sysadmin, type, default_db FROM logins WHERE name = @p0", name)
        Return If(rows.Count = 0, Nothing, rows(0))
    End Function

    Public Sub AddLogin(name As String, password As String, defaultDb As String, Optional type As String = "S", Optional sysadmin As Boolean = False)
        ' A SID here is the MD5 hash of the lower-cased name, so the same name always gets the
        ' same SID. SQL Server instead gives a new SQL login a generated SID, and a Windows login
        ' the account's own Windows SID.
        Dim sid = Security.Cryptography.MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(name.ToLowerInvariant()))
        If type = "U" Then sid = Tds.Hex("010500000000000515000000").Concat(sid).ToArray()
        Q("INSERT INTO logins VALUES(@p0, @p1, @p2, @p3, @p4, @p5)", name, password, sid, If(sysadmin, 1, 0), type, If(defaultDb, "master"))
    End Sub

    Public Function UserExists(db As String, name As String) As Boolean
        Return Scalar("SELECT 1 FROM users WHERE db = @p0 AND name = @p1", db, name) IsNot Nothing
    End Function

    Public Sub AddUser(db As String, name As String, login As String)
        Q("INSERT INTO users VALUES(@p0, @p1, @p2, 0)", db, name, login)
    End Sub

    ''' <summary>May this login open the database: sysadmin, owner, a mapped user, or a database with guest (master, tempdb, msdb).</summary>
    Public Function MayOpen(db As String, login As String, sysadmin As Boolean, sid As Byte()) As Boolean
        If sysadmin OrElse {"master", "tempdb", "msdb"}.Contains(db.ToLowerInvariant()) Then Return True
        If Scalar("SELECT 1 FROM users WHERE db = @p0 AND login = @p1", db, login) IsNot Nothing Then Return True
        Return Scalar("SELECT 1 FROM databases WHERE name = @p0 AND owner_sid = @p1", db, sid) IsNot Nothing
    End Function
End Module
