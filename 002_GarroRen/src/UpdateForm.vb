Option Compare Text

Imports PelvaVel
Imports PelvaVel.MySqlServer
Imports System.IO.Compression
Imports DevExpress.XtraEditors
Imports DevExpress.XtraWizard

''' <summary>
''' Wizard form that checks the key's support and the database and program versions with the
''' service, takes a backup, downloads and applies the update package, then hands the program files
''' to UpdateFiles.exe. When started with "/" arguments it runs those commands instead and ends
''' without showing.
''' </summary>
Public Class UpdateForm
    Private _Cnn As MyConnection
    ''' <summary>
    ''' Setting the property also makes it CustomCommand's shared default connection, so that
    ''' default always matches this form's connection.
    ''' </summary>
    Public Property CurrentCNN() As MyConnection
        Get
            Return _Cnn
        End Get
        Set(ByVal value As MyConnection)
            _Cnn = value
            CustomCommand.R_DefaultConnection = _Cnn
        End Set
    End Property

    ''' <summary>
    ''' Sets the library's connection credentials and query timeout, logs in to the key and copies
    ''' its HID into the shared field that IsValid checks. The result of the IsValid call here is
    ''' discarded, because DataBaseVersion is still empty at this point. MainForm_Load calls IsValid
    ''' again after CheckDataBaseVer has loaded the version.
    ''' </summary>
    Private Sub InitializeDllVariables()
        MyConnection.R_ConnectionUserPass = MehruserPass()
        CustomCommand.R_QueryTimeOut = 100
        BelroroUniKey.LogIn()
        HID = BelroroUniKey.HID
        IsValid()
    End Sub

    ''' <summary>
    ''' DataBaseVersion stays "" until CheckDataBaseVer reads it. IsTakedBackUp turns True only
    ''' after a successful backup in this session, and it gates Next on the backup page.
    ''' </summary>
    Private ProgramVersion As String = "", DataBaseVersion As String = "", IsTakedBackUp As Boolean = False
    Private WithEvents BackupObject As BelroroBackup
    ''' <summary>
    ''' Update_Log holds one text log per applied version. Update_Files is emptied and refilled from
    ''' Update.zip on every update run.
    ''' </summary>
    Private UpdateList() As String = Nothing, UpdateLogPath As String = Application.StartupPath & "\Update_Log", UpdateFilesPath As String = Application.StartupPath & "\Update_Files"
    Private ErrorStr As String = ""
    ''' <summary>
    ''' True when the default connection is a SQL client. In that case UpdateOperation skips the
    ''' database scripts and layouts and only copies the program files.
    ''' </summary>
    Private IsClient As Boolean = False
    Private HasSupport As Boolean = False, HasServiceConnected As Boolean = False
    ''' <summary>
    ''' Shared, so every instance of the form sees the value read from the key. Zero means no key
    ''' was found, and IsValid then only reports that.
    ''' </summary>
    Private Shared HID As Long = 0

    Public Function IsValid() As Boolean
        IsValid = False
        Dim client As BelroroService.UnikeyServiceClient = New BelroroService.UnikeyServiceClient()
        ErrorMsg = New List(Of String)
        If HID > 0 Then
            Try
                ' A result outside the three listed cases adds no message.
                Select Case (client.SupportCheck(HID))
                    Case BelroroService.ServiceDbResultEnum.Valid
                        HasSupport = True
                        IsValid = True
                    Case BelroroService.ServiceDbResultEnum.LockNoSupport
                        ErrorMsg.Add(My.Resources.LockHIDNoSupportErr)
                    Case BelroroService.ServiceDbResultEnum.NoFound
                        ErrorMsg.Add(My.Resources.LockHIDNoValidErr)
                End Select
                LastVesion = client.LastVersion
                ' Under Option Compare Text these version strings are compared as text, character
                ' by character, not by numeric parts. UpdateFileLink is filled only on this
                ' branch, and DownloadUpdateFile later downloads from that link.
                If DataBaseVersion < LastVesion Then
                    UpdateFileLink = client.UpdateFileLink
                    IsValid = True
                Else
                    ErrorMsg.Add(My.Resources.VersionLastErr)
                    IsValid = False
                End If
                If (DataBaseVersion < "2.1.2.0") Then
                    IsValid = False
                    ErrorMsg.Add(My.Resources.UpdateMinVersionErr)

                End If
                ' Any mismatch, older or newer, between this program's assembly version and the
                ' service's value blocks the update.
                If client.UpdateAutoVer <> My.Application.Info.Version.ToString() Then
                    IsValid = False
                    ErrorMsg.Add(My.Resources.NotValidVersionAutoUpdateExeErr)
                End If
            Catch ex As Exception
                ' Any exception in the service calls ends the checks here with a single connection
                ' message and a False result.
                IsValid = False
                ErrorMsg.Add(My.Resources.CanNotConnectToServerErr)
            End Try
        Else
            ErrorMsg.Add(My.Resources.LockHIDNoFoundErr)
        End If
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' The version shown is the file version of Belroro.net.exe beside this program. When that
        ' file is absent, ProgramVersion stays "".
        Dim ExeFilePath As String = Application.StartupPath & "\Belroro.net.exe"
        If IO.File.Exists(ExeFilePath) Then
            Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(ExeFilePath)
            Me.ProgramVersion = info.FileVersion
            VersionLBL.Text = String.Format(My.Resources.ProgramVersion, info.FileVersion)
        Else
            VersionLBL.Text = My.Resources.NotFoundExeFileErr
            VersionLBL.ForeColor = Color.Red
        End If
        ' CheckEnviorment runs last because in command mode it never returns: End stops the
        ' process before the form is shown.
        SetDefaultConnection(False)
        CheckEnviorment()
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' With SetLableOnly set to True, the existing CurrentCNN is kept and only the label and
    ''' IsClient are refreshed from it.
    ''' </summary>
    Public Sub SetDefaultConnection(Optional ByVal SetLableOnly As Boolean = False)
        If Not SetLableOnly Then CurrentCNN = GetDefaultConnection(False)
        CurrentBelroroDbLBL.Text = CurrentCNN.ComputerName & "/" & CurrentCNN.ServerName & "/" & CurrentCNN.DatabaseName
        IsClient = CurrentCNN.IsSqlClient()
    End Sub

    ''' <summary>
    ''' Reads the "DatabaseVersion" setting through the stored procedure's output parameter into
    ''' DataBaseVersion. IsValid, SetBackupPath and UpdateOperation all compare against that value.
    ''' If anything fails, the version label turns red and Next on the first wizard page is switched
    ''' off.
    ''' </summary>
    Public Sub CheckDataBaseVer()
        Dim Cmd As CustomCommand = Nothing
        Try
            Cmd = New CustomCommand("stpGetdatabasesetting", CurrentCNN, CommandType.StoredProcedure, Nothing, False, False, 0)
            With Cmd
                .Parameters("keyname", "DatabaseVersion", "userid", 0)
                .Parameter("Keyvalue", "", 4000, ParameterDirection.Output)
                .Execute(False)
                ' The output value is read only after Execute, since it exists only once the
                ' procedure has run.
                DataBaseVersion = .Parameter("keyvalue")
            End With
            lblDataBaseVer.Text = String.Format(My.Resources.DataBaseVersion, DataBaseVersion)
            lblDbName.Text = String.Format(My.Resources.DbName, CurrentCNN.DatabaseName)
            lblIPAdress.Text = String.Format(My.Resources.IPServer, CurrentCNN.ComputerName)
            lblServerName.Text = String.Format(My.Resources.ServerName, CurrentCNN.ServerName)
        Catch ex As Exception
            lblDataBaseVer.Text = My.Resources.EXCNewConnectionHasProblem
            lblDataBaseVer.ForeColor = Color.Red
            WelcomeWizardPage1.AllowNext = False
        Finally
            Cmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Any "/" in the command line switches to command mode. InitializeProgram runs the arguments,
    ''' and End then terminates the process, so the wizard never appears.
    ''' </summary>
    Private Sub CheckEnviorment()
        Dim CommandLine As String = Microsoft.VisualBasic.Command()
        If CommandLine.Contains("/") Then
            InitializeProgram(CommandLine)
            End
        End If

    End Sub


    ''' <summary>
    ''' Dispatches one command-line key with its value. Select Case is case-insensitive under Option
    ''' Compare Text. Keys that match no case, such as sqlserver, catalogname or datapath, do
    ''' nothing here. Most cases set SuspendUser on the connection first and swallow their
    ''' exceptions, so a failing command stays silent and the next one still runs.
    ''' </summary>
    Public Sub DoCommand(ByVal Key As String, Optional ByVal Param As String = Nothing)
        Select Case Key
            Case "miladidate"
                CurrentCNN.SuspendUser = True
                SqlSaveSetting("Style.miladidate", Param, MySetting.SettingType.Database)
            Case "login"
                Try
                    ' The login command uses a freshly loaded default connection rather than
                    ' CurrentCNN. It calls MakeDatabaseUser only when the connectivity test
                    ' returns Valid.
                    Dim Cnn As MyConnection = GetDefaultConnection(False)
                    Cnn.SuspendUser = True
                    If Cnn.TestConectivity = MyConnection.ConectionConectivityEnum.Valid Then
                        If Cnn Is Nothing Then Exit Sub
                        MakeDatabaseUser(Cnn, False, True)
                    Else

                    End If
                Catch ex As Exception


                End Try
            Case "restore"
                Dim Cnn As MyConnection = GetDefaultConnection(False)
                Cnn.SuspendUser = True
                ' The double negative means this branch is taken when the test is Valid. With no
                ' value given, RestoreForm opens for that connection.
                If Not Cnn.TestConectivity <> MyConnection.ConectionConectivityEnum.Valid Then
                    If Param IsNot Nothing Then

                    Else
                        RestoreForm.CustomShow(Cnn)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
                Exit Sub
            ' The update command runs SQLDataBaseUpdate on the given folder, with no layout or
            ' filter steps.
            Case "update"
                If Param IsNot Nothing Then
                    CurrentCNN.SuspendUser = True
                    Dim up As New SQLDataBaseUpdate(CurrentCNN, Param)
                    up.Update()
                End If
                Exit Sub
            ' For the layout and filter keys, each key sets exactly one of the three trailing
            ' flags of UpdateGridLays, UpdatePrintLays or UpdateFilters. The add keys set the
            ' first flag, the addnew keys the second, and the replace keys the third.
            Case "replacelayouts"
                CurrentCNN.SuspendUser = True
                Try

                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, False, True)
                Catch ex As Exception

                End Try
            Case "replaceprintlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, False, True)
                Catch ex As Exception

                End Try
            Case "addprintlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, True, False, False)
                Catch ex As Exception

                End Try

            Case "addlayouts"

                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, True, False, False)
                Catch ex As Exception

                End Try

            Case "addnewprintlayouts"

                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, True, False)
                Catch ex As Exception

                End Try
            Case "addnewlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, True, False)
                Catch ex As Exception

                End Try
            Case "addfilter"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, True, False, False)
                Catch ex As Exception

                End Try
            Case "replacefilter"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, False, False, True)
                Catch ex As Exception

                End Try

            ' The package commands run the database update first. They touch grid layouts, print
            ' layouts and filters from the same folder only when Update returns True. Unlike the
            ' single commands, their errors are shown through MyMsg.MyErrorMsgBox together with
            ' EmailErrMsg's text.
            Case "package"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then
                        Dim Up As New SQLDataBaseUpdate(CurrentCNN, Param)
                        If Up.Update Then
                            PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, False, True)
                            PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, False, True)
                            PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, False, False, True)
                        End If

                    End If
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            ' The uploadfiles command runs only the database update on its folder.
            Case "uploadfiles"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then

                        Dim Up As New SQLDataBaseUpdate(CurrentCNN, Param)
                        Up.Update()


                    End If

                Catch ex As Exception

                End Try


            ' The package+ command follows the package steps but uses the add flag. The packagenew
            ' command below uses the addnew flag.
            Case "package+"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then
                        Dim Up As New SQLDataBaseUpdate(CurrentCNN, Param)
                        If Up.Update Then
                            PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, True, False, False)
                            PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, True, False, False)
                            PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, True, False, False)
                        End If

                    End If
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try

            Case "packagenew"
                CurrentCNN.SuspendUser = True
                Try
                    If Param IsNot Nothing Then
                        Dim Up As New SQLDataBaseUpdate(CurrentCNN, Param)
                        If Up.Update Then
                            PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, True, False)
                            PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, True, False)
                            PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, False, True, False)
                        End If

                    End If
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Shown when "/?" is present. Processing of the other arguments continues after the box
    ''' closes.
    ''' </summary>
    Private Sub ShowHelpMSG()
        MsgBox("Help on using BelroroSetting command prompt arguments:" & vbNewLine & "sqlserver=<Name of sql server instance Ex.(/SqlServer=Pc1\MSSqlServer) >" & vbNewLine _
             & "CatalogName=<A name which you can specify database Ex.(/CatalogName=Hesab) >" & vbNewLine _
             & "FirstTime=<For first time of use you must choose this switch>" & vbNewLine _
             & "Login=<For make connection to database specialy after restore database>" & vbNewLine _
             & "AddLayouts=<Path of new layouts to add Ex. (/layouts=c:\AddLayouts)>" & vbNewLine _
             & "ReplaceLayouts=<Path of new layouts to replace Ex. (/layouts=c:\ReplaceLayouts)>" & vbNewLine _
             & "AddPrintLayouts=<Path of new print layouts to add Ex. (/layouts=c:\AddPrintLayouts)>" & vbNewLine _
             & "ReplacePrintLayouts=<Path of new print layouts to replace Ex. (/layouts=c:\ReplacePrintLayouts)>" & vbNewLine _
             & "addfilter=<Path of newlayout filters to add Ex. (/addfilter=c:\FiltersDir)>" & vbNewLine _
             & "UpLoadFiles=<Path of directory for upload all layouts and filters Ex. (/UpLoadFiles=c:\UpLoadFilesDir)>" & vbNewLine _
             & "Update=<Path of new updates file Ex. (/Update=c:\update)>" & vbNewLine _
             & "Detach=<Detach database from sql server>" & vbNewLine _
             & "SolnoRa=<Iran khodr data file path (Special for SolnoRa agents)>" & vbNewLine _
             & "Restore=<Restore data base if path and bakcup file exist , will be restored automatically>" & vbNewLine _
             & "Package=<Update , ReplaceLayouts , ReplacePrintLayouts,Update>" & vbNewLine _
             & "Package+=<Update , AddLayouts , AddPrintLayouts,Update>" & vbNewLine _
             & "Setting=<Setting form>" & vbNewLine _
             & "MiladiDate=True | False" & vbNewLine _
          )
    End Sub

    ''' <summary>
    ''' The whole line is lowercased and split on "/". For example, "/SqlServer=Pc1\MSSqlServer
    ''' /CatalogName=Hesab" gives "", "sqlserver=pc1\mssqlserver " and "catalogname=hesab". Values
    ''' therefore cannot contain "/" and always arrive in lower case.
    ''' </summary>
    Private Sub InitializeProgram(ByVal Command As String)

        If Command.Contains("/?") Then
            ShowHelpMSG()
        End If

        Dim CommandAry() As String = LCase(Command).Split("/")
        Dim ServerName As String = Nothing
        Dim DatabaseName As String = Nothing
        Dim DataPath As String = Nothing

        ServerName = FindInArray(CommandAry, "sqlserver=")
        DatabaseName = FindInArray(CommandAry, "catalogname=")
        DataPath = FindInArray(CommandAry, "datapath=")

        Try
            ' Attaching needs all three of datapath, catalogname and sqlserver. A server and
            ' catalog alone only save a new default connection string.
            If DataPath IsNot Nothing And DatabaseName IsNot Nothing And ServerName IsNot Nothing Then
                ' A server without a backslash is the computer's default instance, whose name is "".
                AttachDataBastToBelroro((ServerName & "\").Split("\")(1), DatabaseName, DataPath)
            End If
            If ServerName IsNot Nothing And DatabaseName IsNot Nothing Then
                ' The value "pc1\mssqlserver" gives computer "pc1" and instance "mssqlserver". A
                ' plain "pc1" gives instance "" through the appended backslash.
                Dim Cnn As New MyConnection(ServerName.Split("\")(0), (ServerName & "\").Split("\")(1), DatabaseName, 30, False, False, False, 30, 0)
                SaveAsDefaultCnnString(Cnn.CnnStringDisplay())
            End If


        Catch ex As Exception
            End

        End Try
        ' The connection is reloaded after the attach and save, so every command runs against the
        ' connection just saved. Any exception in the block above has already ended the process
        ' through End.
        CurrentCNN = GetDefaultConnection(False)
        ' Every element is dispatched, including the empty first one and the server and catalog
        ' settings, which DoCommand ignores.
        For Each itm As String In CommandAry
            DoCommand(getKey(itm), getParam(itm))
        Next

    End Sub


    Private Function getParam(ByVal S As String) As String
        If S.Contains("=") Then
            Return Trim(S.Split("=")(1))
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns the part before the first "=", or the whole trimmed item, so "login" and "login=x"
    ''' both give "login".
    ''' </summary>
    Private Function getKey(ByVal S As String) As String
        If S.Contains("=") Then
            Return Trim(S.Split("=")(0))
        End If
        Return Trim(S)
    End Function

    ''' <summary>
    ''' Returns the rest of the first trimmed item that starts with Key, so "catalogname=hesab"
    ''' gives "hesab". An item of "catalogname=" gives "" rather than Nothing, and no match gives
    ''' Nothing.
    ''' </summary>
    Private Function FindInArray(ByVal Ary() As String, ByVal Key As String) As String
        For Each item As String In Ary
            item = item.Trim()
            If item.StartsWith(Key) Then
                Return item.Substring(Len(Key), Len(item) - Len(Key))
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Order matters here. InitializeDllVariables sets HID and CheckDataBaseVer loads
    ''' DataBaseVersion, and only then can IsValid decide whether the wizard may leave its first
    ''' page.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeDllVariables()
        CheckDataBaseVer()
        CenterToScreen()
        If IsValid() Then
            ErrorMsgLayout.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ErrorMsgMemo.Visible = False
            WelcomeWizardPage1.AllowNext = True
        Else
            ErrorMsgLayout.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            WelcomeWizardPage1.AllowNext = False
            ErrorMsgMemo.Visible = True
            For Each item As String In ErrorMsg
                ErrorMsgMemo.Text += item & Environment.NewLine
            Next

        End If
    End Sub

    ''' <summary>
    ''' Returns CurrentCNN when its connectivity test returns Valid, and Nothing on any other result
    ''' or on an exception.
    ''' </summary>
    Private Function ValidConnection() As MyConnection
        Try
            Dim Cnn As MyConnection = CurrentCNN
            If Cnn.TestConectivity = MyConnection.ConectionConectivityEnum.Valid Then Return Cnn
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    Private Sub WizardControl1_SelectedPageChanged(sender As Object, e As WizardPageChangedEventArgs) Handles WizardControl1.SelectedPageChanged
        ' The backup name and folder are proposed only when the page is entered going forward, so
        ' coming back keeps any edits. Next on that page stays off until a backup has succeeded.
        If e.Page Is wpCreateBackUp Then

            If e.Direction = Direction.Forward Then
                SetBackupPath()
            End If
            wpCreateBackUp.AllowNext = IsTakedBackUp
        End If
        ' The download starts anew each time this page is shown.
        If e.Page Is wpDownloadUpdateFile Then
            DownloadUpdateFile()
        End If
    End Sub

    ''' <summary>
    ''' Refresh repaints the form before the wait form appears over it.
    ''' </summary>
    Private Sub OperationStart()
        SplashScreenManager1.ShowWaitForm()
        Me.Refresh()
    End Sub

    Private Sub OperationEnded()
        SplashScreenManager1.CloseWaitForm()
    End Sub
    Public Sub SetBackupPath()
        FilenameBox.Text = Format(Date.Now, "yyyy-MM-dd_HH-m") & "_Ver" & DataBaseVersion
        PathBox.Text = Application.StartupPath & "\Backup"
        ' The Backup folder beside the program is created if it is missing, so the existence check
        ' in btnCreateBackup_Click passes for the proposed folder.
        If Not IO.Directory.Exists(PathBox.Text) Then IO.Directory.CreateDirectory(PathBox.Text)
    End Sub
    ''' <summary>
    ''' Returns the full path with the ".MBK.Bak" suffix. It returns "" when the name is empty or
    ''' that file already exists, and callers treat "" as a cancel.
    ''' </summary>
    Private Function GetFileName() As String
        If FilenameBox.Text.Length = 0 Then
            XtraMessageBox.Show(My.Resources.FileNotSelected)
            Return ""
        Else
            Dim Ext As String = ".MBK.Bak"
            ' A backslash is added only when PathBox does not already end with one.
            Dim DupName As String = IIf(PathBox.Text.EndsWith("\"), PathBox.Text, PathBox.Text & "\") + FilenameBox.Text + Ext
            If System.IO.File.Exists(DupName) Then
                XtraMessageBox.Show(String.Format(My.Resources.BackupDuplicateFileName, FilenameBox.Text) _
                                    , Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ""
            Else
                Return IIf(PathBox.Text.EndsWith("\"), PathBox.Text, PathBox.Text & "\") + FilenameBox.Text + Ext
            End If
        End If

    End Function

    Private Sub btnCreateBackup_Click(sender As Object, e As EventArgs) Handles btnCreateBackup.Click
        ' The backup runs on _Cnn, the field behind CurrentCNN.
        BackupObject = New BelroroBackup(_Cnn)
        Try
            If Not IO.Directory.Exists(IIf(PathBox.Text.EndsWith("\"), PathBox.Text, PathBox.Text & "\")) Then
                XtraMessageBox.Show(My.Resources.PathNotFound)
                Exit Sub
            End If
            Dim fname As String = GetFileName()
            If fname = "" Then Exit Sub
            OperationStart()
            ' Only a True result marks the backup as taken and opens Next on the backup page. A
            ' False result or an exception only closes the wait form.
            If BackupObject.Backup(fname, "", False) = True Then
                OperationEnded()
                XtraMessageBox.Show(My.Resources.BackupDoneSuccess)
                IsTakedBackUp = True
                wpCreateBackUp.AllowNext = IsTakedBackUp
            Else
                ' Backup has shown its error; the wait form goes.
                OperationEnded()
            End If

        Catch ex As Exception
            OperationEnded()
        End Try
    End Sub

    ''' <summary>
    ''' sender is used late-bound for its Text. The dialog result is not checked, so the box gets
    ''' whatever SelectedPath holds after the dialog closes. All exceptions are swallowed.
    ''' </summary>
    Private Sub PathBox_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles PathBox.ButtonClick
        Try
            Try
                If sender.Text <> "" Then FolderBrowserDialog1.SelectedPath = sender.Text
            Catch ex As Exception
            End Try

            FolderBrowserDialog1.ShowDialog()
            sender.Text = FolderBrowserDialog1.SelectedPath
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Set by IsValid only when the service reports a version newer than the database.
    ''' </summary>
    Private UpdateFileLink As String
    ''' <summary>
    ''' Filled by IsValid from the service and later sent as NewVersion by CreateLog.
    ''' </summary>
    Private LastVesion As String
    ''' <summary>
    ''' Rebuilt by each IsValid call and listed by MainForm_Load.
    ''' </summary>
    Private ErrorMsg As List(Of String)
    ''' <summary>
    ''' Set once the package has been extracted, so a later download completion does not start
    ''' UpdateOperation again.
    ''' </summary>
    Private IsExtractUpdateFile As Boolean = False
    ''' <summary>
    ''' Next stays off while the file downloads. The cache policy forces a fresh copy from the
    ''' server. The file goes to Update.zip beside the program, where UpdateOperation reads it. The
    ''' call returns at once, and DownloadCompleted continues the work. Each visit to the page
    ''' creates a new WebClient with its own handlers.
    ''' </summary>
    Public Sub DownloadUpdateFile()
        Me.wpDownloadUpdateFile.AllowNext = False
        Dim wb As Net.WebClient = New Net.WebClient()
        wb.CachePolicy = New Net.Cache.RequestCachePolicy(Net.Cache.RequestCacheLevel.NoCacheNoStore)

        AddHandler wb.DownloadProgressChanged, AddressOf ProgChanged
        AddHandler wb.DownloadFileCompleted, AddressOf DownloadCompleted
        wb.DownloadFileAsync(New Uri(UpdateFileLink), Application.StartupPath & "\Update.zip")
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.wpDownloadUpdateFile.AllowNext = True
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork


    End Sub

    ''' <summary>
    ''' Byte counts are shown in MB by dividing by 1024 twice, so 5,242,880 bytes shows as "5.00".
    ''' </summary>
    Private Sub ProgChanged(ByVal sender As Object, ByVal e As Net.DownloadProgressChangedEventArgs)
        ProgressBar1.Value = e.ProgressPercentage
        Label2.Text = String.Format("{0}%", e.ProgressPercentage)
        Label1.Text = String.Format("{0} MB's/ {1} MB's",
                                    Decimal.Divide(Decimal.Divide(e.BytesReceived, 1024), 1024).ToString("0.00"),
                                    Decimal.Divide(Decimal.Divide(e.TotalBytesToReceive, 1024), 1024).ToString("0.00"))
    End Sub

    ' The update starts once the download has completed and closed the file, whether or not its
    ' size was known; a failed download is told and Next stays off.
    Private Sub DownloadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If e.Error IsNot Nothing Then
            XtraMessageBox.Show(e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf Not IsExtractUpdateFile Then
            UpdateOperation()
        End If
    End Sub

    ''' <summary>
    ''' Locks the wizard's buttons and extracts the package into an emptied Update_Files folder. It
    ''' then applies, in file order, the versions from UpdateList.txt that are newer than the
    ''' database. Finally it passes the program files to UpdateFiles.exe. Every error is counted in
    ''' ErrorCount and added to OperationUpdateLog, which selects the completion text.
    ''' </summary>
    Public Sub UpdateOperation()
        wpDownloadUpdateFile.AllowNext = False
        wpDownloadUpdateFile.AllowCancel = False
        wpDownloadUpdateFile.AllowBack = False
        If Not IO.Directory.Exists(UpdateLogPath) Then IO.Directory.CreateDirectory(UpdateLogPath)
        ' Update_Files is removed and recreated, because extracting into a folder that already
        ' holds the same files would fail.
        If IO.Directory.Exists(UpdateFilesPath) Then
            IO.Directory.Delete(UpdateFilesPath, True)
        End If
        IO.Directory.CreateDirectory(UpdateFilesPath)
        ZipFile.ExtractToDirectory(Application.StartupPath & "\Update.zip", UpdateFilesPath)
        IsExtractUpdateFile = True
        ' Each line of UpdateList.txt names a version and the subfolder that holds its scripts and
        ' layouts.
        UpdateList = IO.File.ReadAllLines(UpdateFilesPath & "\UpdateList.txt")
        Dim CanUpdateList As New List(Of String)
        ' Versions are compared part by part as numbers, so 1.0.10 is newer than 1.0.9.
        Dim ItemVersion As System.Version = Nothing, DbVersion As System.Version = Nothing
        System.Version.TryParse(DataBaseVersion, DbVersion)
        For Each Item As String In UpdateList
            If DbVersion IsNot Nothing AndAlso System.Version.TryParse(Item, ItemVersion) AndAlso ItemVersion > DbVersion Then
                CanUpdateList.Add(Item)
            End If
        Next

        ' The progress bar spans the total number of .sql files in the chosen folders. UpdateSql
        ' passes the bar on to AutoUpdate.
        UpdatePrsb.Maximum = SqlCount(CanUpdateList.ToArray())
        UpdatePrsb.Minimum = 0
        UpdatePrsb.Value = 0
        ' A SQL client connection skips all script and layout steps, so only the program files are
        ' copied.
        If Not IsClient Then
            For Each item As String In CanUpdateList.ToArray()
                ' A failing version is logged and counted, and the loop goes on to the next
                ' version.
                Try
                    UpdateSql(UpdateFilesPath & "\" & item, CurrentCNN, item)
                    PackageUpdatesform.GridLayout.AutoUpdateGridLays(UpdateFilesPath & "\" & item, CurrentCNN, True, False, False)
                    PackageUpdatesform.GridLayout.AutoUpdatePrintLays(UpdateFilesPath & "\" & item, CurrentCNN, True, False, False)
                    PackageUpdatesform.GridLayout.AutoUpdateFilters(UpdateFilesPath & "\" & item, CurrentCNN, True, False, False)
                Catch ex As Exception
                    ErrorCount += 1
                    OperationUpdateLog += String.Format("Error in version {0} Error Msg:{1}", item, ex.Message) + Environment.NewLine
                End Try
            Next
        End If

        Try
            ' CopyFile launches UpdateFiles.exe and closes this form. The Finally block still sets
            ' the completion page from ErrorCount.
            CopyFile()
        Catch ex As Exception
            ErrorCount += 1
            OperationUpdateLog += String.Format("Error in program files Error Msg:{0}", ex.Message) + Environment.NewLine
        Finally
            If ErrorCount = 0 Then
                CompletionWizardPage1.Text = My.Resources.SuccecfulAction
                Errormemo.Visible = False
                WizardControl1.SetNextPage()
            Else
                CompletionWizardPage1.Text = My.Resources.UpdateOperationErr
                Errormemo.Visible = True
                Errormemo.Text = OperationUpdateLog
                WizardControl1.SetNextPage()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Both values accumulate over the whole update and are never reset. UpdateSql and
    ''' UpdateOperation both add to them.
    ''' </summary>
    Private ErrorCount As Integer = 0, OperationUpdateLog As String = ""
    ''' <summary>
    ''' Applies one version's scripts and records each failure twice. OperationUpdateLog gets a
    ''' header plus one entry per failed script. Update_Log\&lt;version&gt;.txt gets a time stamp
    ''' plus the same entries without their time. ErrorCount grows by one for each failed script, so
    ''' two failed scripts in one version count as two.
    ''' </summary>
    Public Sub UpdateSql(ByVal Path As String, ByVal CurrentCnn As MyConnection, ByVal Version As String)
        OperationUpdateLog += String.Format("Update To Version {0}", Version) + Environment.NewLine + Environment.NewLine
        UpdateProgressLBL.Text = String.Format("Update To Version {0}", Version)
        Dim Up As New SQLDataBaseUpdate(CurrentCnn, Path)
        Dim Failures As Collection = Up.AutoUpdate(UpdatePrsb)
        Dim FileName As String = UpdateLogPath & "\" & Version & ".txt"

        Try
            If Not IO.File.Exists(FileName) Then
                ' Dispose releases the handle from File.Create so that WriteAllText can open the
                ' file.
                IO.File.Create(FileName).Dispose()
            End If
            ' A failed write to the log file is ignored, and the in-memory log is still kept.
            My.Computer.FileSystem.WriteAllText(FileName, String.Format("Date:{0}  ShamsiDate:{1}", DateTime.Now, MiladiToShamsi(Date.Now)) + Environment.NewLine + Environment.NewLine, True)
        Catch ex As Exception
        End Try

        If Failures.Count > 0 Then
            For Each obj In Failures
                ' Each item of the Collection is cast to ScriptResault to read its script name and
                ' message.
                Dim rs As ScriptResault = obj
                OperationUpdateLog += String.Format("Ver:{0}   File:{1}   Msg:{2}   date:{3}", Version, rs.ScriptName, rs.Resault, DateTime.Now) + Environment.NewLine + Environment.NewLine
                Try

                    My.Computer.FileSystem.WriteAllText(FileName, String.Format("Ver:{0}   File:{1}   Msg:{2}   ", Version, rs.ScriptName, rs.Resault) + Environment.NewLine + Environment.NewLine, True)
                Catch ex As Exception

                End Try
                ErrorCount += 1
            Next

        End If
    End Sub
    ''' <summary>
    ''' Counts only the .sql files directly inside each version folder. A folder missing from the
    ''' package makes GetFiles throw. Because this call sits outside the per-version Try in
    ''' UpdateOperation, that exception leaves UpdateOperation.
    ''' </summary>
    Public Function SqlCount(ByVal Versions() As String) As Integer
        Dim sum As Integer = 0
        For Each item As String In Versions
            sum += System.IO.Directory.GetFiles(UpdateFilesPath & "\" & item, "*.sql").Length
        Next
        Return sum
    End Function
    ''' <summary>
    ''' Extracts BelroroFiles.zip into an emptied BelroroFiles folder and reports the result to the
    ''' service. It then starts UpdateFiles.exe with one argument of the form "True$&lt;log&gt;" or
    ''' "False$&lt;log&gt;", depending on ErrorCount, and closes this form.
    ''' </summary>
    Public Sub CopyFile()
        If IO.Directory.Exists(UpdateFilesPath & "\BelroroFiles") Then
            IO.Directory.Delete(UpdateFilesPath & "\BelroroFiles", True)
        End If
        IO.Directory.CreateDirectory(UpdateFilesPath & "\BelroroFiles")
        ZipFile.ExtractToDirectory(UpdateFilesPath & "\BelroroFiles.zip", UpdateFilesPath & "\BelroroFiles")
        CreateLog()
        Dim IsSuccess As Boolean = (ErrorCount = 0)
        Process.Start(IO.Path.Combine(Application.StartupPath, "UpdateFiles.exe"), IsSuccess.ToString & "$" & OperationUpdateLog)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Sends the HID, the old and new versions, the success flag and the full log to the service.
    ''' Any failure is ignored, so reporting never stops the update.
    ''' </summary>
    Public Sub CreateLog()
        Try
            Dim client As New BelroroService.UnikeyServiceClient()
            Dim vw As New BelroroService.UpdateLogViewModel
            vw.HID = HID
            vw.OldVersion = DataBaseVersion
            vw.NewVersion = LastVesion
            vw.IsSuccess = (ErrorCount = 0)
            vw.ErrorMessag = OperationUpdateLog
            client.CreateUpdateLog(vw)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Finish and Cancel both simply close the form.
    ''' </summary>
    Public Sub WizardControl1_FinishClick() Handles WizardControl1.FinishClick
        Me.Close()
    End Sub

    Public Sub WizardControl1_CancelClick() Handles WizardControl1.CancelClick
        Me.Close()
    End Sub
End Class
