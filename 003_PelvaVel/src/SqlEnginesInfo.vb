' Finds SQL Server instances on the network with SqlDataSourceEnumerator and keeps them in the
' shared Servers list. It fills combo boxes with computers, instances or databases, and returns
' the databases that hold a 'CreateBastanUser' object. FillServers, FillComputers and
' ListAllBelroroDBs read the scan through FillSqlServers, where MustFillSqlServer lets it run once
' unless forced. The server and database lists use their Tag as a loaded marker, so each is filled
' once until Tag is cleared or a refill is forced. Errors are swallowed, leaving lists empty or
' partial.
Imports System.Data.Sql
Imports Microsoft.Win32
Imports PelvaVel.myTools

Public Class SqlEnginesInfo

#Region "Fill Compo,Servers,DBs"
    Friend Structure BelroroDBList
        Public ComputerName As String
        Public SqlInstance As String
        Public DBName As String

        Public Sub New(_ComputerName As String, _SqlInstance As String, _DBName As String)
            ComputerName = _ComputerName
            SqlInstance = _SqlInstance
            DBName = _DBName
        End Sub
    End Structure

    Private Structure SqlServer
        Public ServerName As String
        Public InstanceName As String
        Public Sub New(_servername As String, _instancename As String)
            ServerName = _servername
            InstanceName = _instancename
        End Sub
    End Structure
    ''' <summary>
    ''' Shared across all callers; once False, later fills reuse Servers without scanning again
    ''' until a caller passes ForceFill.
    ''' </summary>
    Friend Shared MustFillSqlServer As Boolean = True
    Private Shared AppCurrentDir As String = IOTools.AppCurrentDir
    Private Shared Servers As New List(Of SqlServer)
    Private Shared Sub FillSqlServers(Optional ForceFill As Boolean = False)
        ' Either a pending first scan or a forced one is enough to rescan.
        If MustFillSqlServer = False And ForceFill = False Then Exit Sub
        Dim cm As New MouseCursor(Nothing, Nothing)
        Try
            Dim dtTable = SqlDataSourceEnumerator.Instance.GetDataSources()
            ' Cleared only after GetDataSources returns, so a scan that throws keeps the earlier
            ' list.
            Servers.Clear()
            For Each row As DataRow In dtTable.Rows
                ' A default instance has no instance name (a database null), which gives "".
                Servers.Add(New SqlServer(row("ServerName"), row("InstanceName").ToString))
            Next
        Catch : Finally
            ' Set in Finally, so a failed scan is also treated as done and is not retried unless
            ' forced.
            MustFillSqlServer = False
            cm.Release()
        End Try
    End Sub
    Friend Shared Sub FillServers(computer As String, CMB As ComboBox, Optional ForceFill As Boolean = False)
        FillSqlServers(ForceFill)
        ' A non-Nothing Tag means the box was loaded before; without ForceFill its items are left
        ' as they are.
        If CMB.Tag IsNot Nothing And ForceFill = False Then Exit Sub
        CMB.Items.Clear()
        Dim cm As New MouseCursor(Nothing, Nothing)
        Try
            If computer = "" Or computer = "." Then computer = My.Computer.Name
            For Each ds As SqlServer In Servers
                ' Instances on this machine are listed by instance name alone; others as
                ' "server\instance", e.g. "PC2\SQLEXPRESS".
                If ds.ServerName = My.Computer.Name Then
                    CMB.Items.Add(ds.InstanceName)
                Else
                    CMB.Items.Add(ds.ServerName + "\" + ds.InstanceName)
                End If
            Next
        Catch : Finally
            ' Marked loaded even when filling failed, so the next call skips it.
            CMB.Tag = "load"
            cm.Release()
        End Try
    End Sub
    Friend Shared Sub FillComputers(CMB As ComboBox)
        ' The computers come from the server scan, which runs here if no list has asked for it yet.
        FillSqlServers()
        CMB.Items.Clear()
        Dim cm As New MouseCursor(Nothing, Nothing)
        Try
            For Each ds As SqlServer In Servers
                CMB.Items.Add(ds.ServerName)
            Next
        Catch : Finally
            cm.Release()
        End Try
    End Sub
    Friend Shared Sub FillDatabases(computer As String, server As String, CMB As ComboBox, ConnectWithUser As Boolean)
        ' No force option here: the caller must set Tag to Nothing to reload the list.
        If CMB.Tag IsNot Nothing Then Exit Sub
        Dim cm As New MouseCursor(Nothing, Nothing)
        Try
            CMB.Items.Clear()
            If server = "" Then Exit Sub
            Dim connMaster As New MySqlServer.MyConnection(computer, server, "master", 10, ConnectWithUser, False, False, 30, 0)
            ' Leaves out databases owned by sa (SID 0x01), which includes the system databases.
            Dim cmdDBS As New MySqlServer.CustomCommand("select name from sys.databases where owner_sid<>0x01", connMaster, CommandType.Text, Nothing, True, True, 10)
            Dim dtDBs As DataTable = cmdDBS.Fill
            cmdDBS.Dispose()
            For Each dr As DataRow In dtDBs.Rows
                CMB.Items.Add(dr(0))
            Next
        Catch ex As Exception
        Finally
            CMB.Tag = "load"
            cm.Release()
        End Try
    End Sub
    Friend Shared Function FillBelroroDatabases(computer As String, server As String, MakeBelroroUser As Boolean) As List(Of BelroroDBList)
        Dim Result As New List(Of BelroroDBList)
        Dim cm As New MouseCursor(Nothing, Nothing)
        Try
            If server = "" Then Return Result
            Dim dtDBs As DataTable
            Dim connMaster As MySqlServer.MyConnection
            Try
                ' First tries master with the fifth argument True; on any failure the Catch
                ' retries with False, and an error there ends the scan through the outer Catch.
                connMaster = New MySqlServer.MyConnection(computer, server, "master", 10, True, False, False, 30, 0)
                Dim cmdDBS As New MySqlServer.CustomCommand("select name from sys.databases where owner_sid<>0x01", connMaster, CommandType.Text, Nothing, True, True, 10)
                dtDBs = cmdDBS.Fill
                cmdDBS.Dispose()
            Catch ex As Exception
                '---لاگین خود ویندوز فاقد دسترسی است
                connMaster = New MySqlServer.MyConnection(computer, server, "master", 10, False, False, False, 30, 0)
                Dim cmdDBS As New MySqlServer.CustomCommand("select name from sys.databases where owner_sid<>0x01", connMaster, CommandType.Text, Nothing, True, True, 10)
                dtDBs = cmdDBS.Fill
                cmdDBS.Dispose()
            End Try
            For Each dr As DataRow In dtDBs.Rows
                Dim DBname As String = dr(0)
                ' Each database gets its own connection, with MakeBelroroUser passed as the same
                ' argument used on master.
                Dim conn As New MySqlServer.MyConnection(computer, server, DBname, 10, MakeBelroroUser, False, False, 30, 0)
                Dim Detected As Integer
                If MakeBelroroUser Then
                    ' Runs once for each listed database, on the master connection rather than the
                    ' per-database one.
                    BelroroSqlSetting.MakeDatabaseUser(connMaster, True, True)
                End If
                ' A database counts as a product database only if it contains an object named
                ' 'CreateBastanUser'.
                ' A database that is offline or refuses the login is skipped; the rest are checked.
                Try
                    Detected = CInt(conn.ExecuteScalar("select count([name]) as OP from  sys.objects where [name] = 'CreateBastanUser'"))
                Catch ex As Exception
                End Try
                If Detected > 0 Then
                    Result.Add(New BelroroDBList(computer, server, DBname))
                End If
                '---Finally
                conn = Nothing
                ' A Dim without initializer inside a VB loop keeps its value between iterations;
                ' without this reset a failed count on the next database would reuse this one's
                ' result.
                Detected = Nothing
            Next
        Catch ex As Exception
        Finally
            cm.Release()
        End Try
        Return Result
    End Function
    Friend Shared Function ListAllBelroroDBs(ServerName_IP As String) As List(Of BelroroDBList)
        FillSqlServers(True)
        Dim Result As New List(Of BelroroDBList)
        Dim Found As List(Of BelroroDBList) = Nothing
        ' A name of two or more characters selects one host; an empty or one-character value scans
        ' every instance found. Nothing here would throw on Length.
        If ServerName_IP.Length > 1 Then
            For Each ds In Servers
                If ServerName_IP = ds.ServerName Then
                    ' Returns on the first entry whose ServerName matches exactly, so only that
                    ' instance is searched; no match yields an empty list.
                    Return FillBelroroDatabases(ds.ServerName, ds.InstanceName, False)
                End If
            Next
        Else
            For Each ds In Servers
                ' The full scan also asks FillBelroroDatabases to create database users.
                Found = FillBelroroDatabases(ds.ServerName, ds.InstanceName, True)
                If Found.Count > 0 Then Result.AddRange(Found)
            Next
        End If
        Return Result
    End Function
#End Region

End Class
