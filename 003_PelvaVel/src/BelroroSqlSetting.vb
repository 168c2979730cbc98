Imports PelvaVel.MySqlServer

''' <summary>
''' The program's own SQL Server settings: its SQL login, the default connection kept in the
''' local settings, and attaching, detaching and shrinking its databases.
''' </summary>
Public Module BelroroSqlSetting
    Private Const BelroroUserName As String = "bastanuser"

    ''' <summary>The password of the program's SQL login.</summary>
    Public Function mehruserpass() As String
        Return "Bastan#7943"
    End Function

    ''' <summary>The saved default connection (cnnstring00), or the local default instance when none is saved.</summary>
    Public Function GetDefaultConnection(Refresh As Boolean) As MyConnection
        For Each Line In MySetting.GetAllLocalSettingLines()
            If Line.ToLower.StartsWith("0*/cnnstring00/*") Then
                Return New MyConnection(Line.Remove(0, "0*/cnnstring00/*".Length), False, False, False, 30, 0)
            End If
        Next
        Return New MyConnection(".", "", "", 30, False, False, False, 30, 0)
    End Function

    ''' <summary>Puts the connection first in the saved list, as cnnstring00, ahead of the others.</summary>
    Public Sub SaveAsDefaultCnnString(CnnStringDisplay As String)
        Dim Others As New List(Of String)
        Dim Connections As New List(Of String) From {CnnStringDisplay}
        For Each Line In MySetting.GetAllLocalSettingLines()
            If Not Line.ToLower.StartsWith("0*/cnnstring") Then
                Others.Add(Line)
            ElseIf Line.Remove(0, "0*/cnnstring00/*".Length).ToLower <> CnnStringDisplay.ToLower Then
                Connections.Add(Line.Remove(0, "0*/cnnstring00/*".Length))
            End If
        Next
        For i = 0 To Connections.Count - 1
            Others.Add("0*/cnnstring" & Format(i, "00") & "/*" & Connections(i))
        Next
        MySetting.SaveAllLocalSettingLines(Others.ToArray)
    End Sub

    ''' <summary>
    ''' Makes the program's SQL login on Cnn's server (an administrator's connection), gives it the
    ''' server's administrator role and, in a product database, maps it through CreateBastanUser.
    ''' </summary>
    Public Sub MakeDatabaseUser(Cnn As MyConnection, Silent As Boolean, ResetPassword As Boolean)
        Dim Cmd As CustomCommand = Nothing
        Try
            Cmd = New CustomCommand("select count(*) from sys.server_principals where name = @name", Cnn, CommandType.Text)
            Cmd.Parameters("@name", BelroroUserName)
            Dim Exists As Boolean = CInt(Cmd.ExecuteScalar()) > 0
            Cmd.Dispose()
            If Not Exists Then
                Cmd = New CustomCommand("sp_addlogin", Cnn)
                Cmd.Parameters("@loginame", BelroroUserName, "@passwd", mehruserpass())
                Cmd.Execute()
                Cmd.Dispose()
            ElseIf ResetPassword Then
                Cmd = New CustomCommand("sp_password", Cnn)
                Cmd.Parameters("@old", Nothing, "@new", mehruserpass(), "@loginame", BelroroUserName)
                Cmd.Execute()
                Cmd.Dispose()
            End If
            Cmd = New CustomCommand("sp_addsrvrolemember", Cnn)
            Cmd.Parameters("@loginame", BelroroUserName, "@rolename", "sysadmin")
            Cmd.Execute()
            Cmd.Dispose()
            If CInt(Cnn.ExecuteScalar("select count([name]) as OP from sys.objects where [name] = 'CreateBastanUser'")) > 0 Then
                Cmd = New CustomCommand("CreateBastanUser", Cnn)
                Cmd.Parameters("@UserName", BelroroUserName)
                Cmd.Execute()
            End If
        Catch ex As Exception
            If Not Silent Then MyMsg.MyErrorMsgBox(My.Resources.CannotCreateBelroroUser & vbCrLf & ex.Message, Nothing, "")
        Finally
            If Cmd IsNot Nothing Then Cmd.Dispose()
        End Try
    End Sub

    ''' <summary>Attaches a data file under a name on this computer's instance Server, and makes the program's login for it.</summary>
    Public Function AttachDataBastToBelroro(Server As String, Catalog As String, DataPath As String) As Boolean
        Try
            AttachDB(Server, Catalog, DataPath)
            MakeDatabaseUser(New MyConnection(".", Server, Catalog, 30, True), False, True)
            Return True
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, Reflection.MethodBase.GetCurrentMethod, ""))
            Return False
        End Try
    End Function

    ''' <summary>Attaches the .mdf file (and its _log.ldf beside it, when there is one) as database Db.</summary>
    Public Sub AttachDB(Server As String, Db As String, MdfPath As String)
        MdfPath = IO.Path.GetFullPath(MdfPath)
        Dim LogPath As String = MdfPath.Remove(MdfPath.Length - 4) & "_log.ldf"
        Dim Cmd As New CustomCommand("sp_attach_db", New MyConnection(".", Server, "master", 30, True))
        Try
            Cmd.Parameters("@dbname", Db, "@filename1", MdfPath)
            If IO.File.Exists(LogPath) Then Cmd.Parameters("@filename2", LogPath)
            Cmd.Execute()
        Finally
            Cmd.Dispose()
        End Try
    End Sub

    Public Sub DetachDB(Server As String, Db As String)
        CustomCommand.ClearAllPools()
        Dim Cmd As New CustomCommand("sp_detach_db", New MyConnection(".", Server, "master", 30, True))
        Try
            Cmd.Parameters("@dbname", Db)
            Cmd.Execute()
        Finally
            Cmd.Dispose()
        End Try
    End Sub

    Public Sub ShrinkDataBase(Cnn As MyConnection)
        Dim Cmd As New CustomCommand("DBCC SHRINKDATABASE(0)", Cnn, CommandType.Text)
        Try
            Cmd.Execute()
        Finally
            Cmd.Dispose()
        End Try
    End Sub
End Module
