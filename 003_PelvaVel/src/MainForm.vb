' Runs maintenance tasks on a SQL Server database, either from clickable images on the form or
' unattended from command-line switches. The constructor fills the version label, loads the saved
' default connection into CurrentCNN and then checks the command line. If any switch is present,
' it parses the switches, may attach a database and save a new default connection, sends each
' switch to DoCommand and then ends the process before the form appears. CurrentCNN is the shared
' state: assigning it also sets CustomCommand's default connection, and most handlers and
' DoCommand cases read it. InitializeDllVariables must run before any task, either from Load or
' from the command-line path.
Imports DevExpress.XtraEditors
Imports PelvaVel.MySqlServer

Friend Class MainForm
    ''' <summary>
    ''' Backing field for CurrentCNN. Assign through the property so that CustomCommand's default
    ''' connection stays in step with it.
    ''' </summary>
    Private _Cnn As MyConnection

    Public Property CurrentCNN As MyConnection
        Get
            Return _Cnn
        End Get
        Set(ByVal Value As MyConnection)
            _Cnn = Value
            ' Each assignment to the property also sets CustomCommand's default connection.
            ' Writing _Cnn directly would leave the two out of step.
            CustomCommand.R_DefaultConnection = _Cnn
        End Set
    End Property

    ''' <summary>
    ''' Sets shared static settings on the library classes: the connection user and password, the
    ''' default message title and a query timeout of 100. These must be set before any connection or
    ''' command is used.
    ''' </summary>
    Private Sub InitializeDllVariables()
        MyConnection.R_ConnectionUserPass = BelroroSqlSetting.mehruserpass
        MyMsg.R_DefaultTitle = My.Resources.DefaultTitle
        CustomCommand.R_QueryTimeOut = 100
    End Sub

    Private Sub RestoreIMG_Click(sender As Object, e As EventArgs) Handles RestoreIMG.Click
        RestoreOptionFrm.Customshow(CurrentCNN)
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        VersionLBL.Text = My.Application.Info.Version.ToString()

        ' Loads the saved default connection before the command line is checked, so CurrentCNN and
        ' the label are filled even when no switches are given.
        SetDefaultConnection(False)

        CheckEnviorment()
    End Sub

    ''' <summary>
    ''' With SetLableOnly True, the saved default is not reloaded and only the label is rebuilt from
    ''' CurrentCNN as it stands. The label takes the form computer/server/database, for example
    ''' "PC1/MSSQLSERVER/Hesab".
    ''' </summary>
    Public Sub SetDefaultConnection(Optional ByVal SetLableOnly As Boolean = False)
        If Not SetLableOnly Then
            CurrentCNN = BelroroSqlSetting.GetDefaultConnection(False)
        End If

        CurrentBelroroDbLBL.Text = CurrentCNN.ComputerName & "/" & CurrentCNN.ServerName & "/" & CurrentCNN.DatabaseName

    End Sub


    Private Sub CheckEnviorment()
        Dim InputLine = Microsoft.VisualBasic.Command()
        ' Command() holds the switches alone, without the program path, so any "/" in it
        ' switches the tool to unattended mode.
        If InputLine.Contains("/") Then
            ' End follows straight after, so in unattended mode the form is never shown and Load
            ' never fires. InitializeDllVariables therefore runs here, before any command-line
            ' task.
            InitializeDllVariables()
            InitializeProgram(InputLine)
            End
        End If
    End Sub

    ''' <summary>
    ''' Key and Param come from getKey and getParam applied to one lower-cased switch, so every case
    ''' label is lower case. Keys that match no case are ignored, such as sqlserver, catalogname,
    ''' datapath and the empty element that leads the split. Most cases set SuspendUser on the
    ''' connection first, and the cases that need a path return when Param is Nothing. Inside the
    ''' Try-wrapped cases, an error is shown through MyErrorMsgBox and the caller's loop goes on to
    ''' the next switch.
    ''' </summary>
    Public Sub DoCommand(ByVal Key As String, Optional ByVal Param As String = Nothing)
        Select Case Key
            ' Saves Param as the setting value. Param is Nothing when the switch has no "=".
            Case "miladidate"
                CurrentCNN.SuspendUser = True
                MySetting.SqlSaveSetting("Style.miladidate", Param)
            ' Builds a fresh connection from the saved default rather than using CurrentCNN, and
            ' creates the database user only when the connectivity test returns Ok.
            Case "login"
                Try
                    Dim Cnn As MyConnection = BelroroSqlSetting.GetDefaultConnection(False)
                    Cnn.SuspendUser = True
                    If Cnn.TestConectivity = MyConnection.ConectionConectivityEnum.Ok Then
                        If Cnn Is Nothing Then Exit Sub
                        BelroroSqlSetting.MakeDatabaseUser(Cnn, False, True)
                    Else
                        MyMsg.MyErrorMsgBox(My.Resources.CnnTestNotSuccess, Nothing, "")

                    End If
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try

            ' With no path, opens RestoreForm for an interactive choice. With a path, it first
            ' asks for confirmation with No as the default button, then shows the wait cursor
            ' before restoring.
            Case "restore"
                Dim cnn = BelroroSqlSetting.GetDefaultConnection(False)
                cnn.SuspendUser = True
                If cnn.TestConectivity = MyConnection.ConectionConectivityEnum.Ok Then
                    If Param Is Nothing Then
                        RestoreForm.CustomShow(cnn)
                    Else
                        If MyMsg.MyMsgBox(My.Resources.RestoreAsk, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "", Nothing, "") = MsgBoxResult.Yes Then
                            MouseCursor.MouseWait(Nothing)
                            RestoreForm.CustomShow(cnn, Param)
                        End If
                    End If
                Else
                    MyMsg.MyMsgBox(My.Resources.CnnTestNotSuccess, MsgBoxStyle.OkOnly, "", Nothing, "")
                End If
            ' This case has no Try block, so an exception thrown by the update is not caught
            ' inside DoCommand.
            Case "update"
                If Param Is Nothing Then Exit Sub
                CurrentCNN.SuspendUser = True
                Dim updater As New MySqlServer.SQLDataBaseUpdate(CurrentCNN, Param)
                updater.Update()
            ' The three Booleans passed to UpdateGridLays, UpdatePrintLays and UpdateFilters
            ' select the mode. The add cases pass (True, False, False), the addnew cases pass
            ' (False, True, False) and the replace cases pass (False, False, True).
            Case "replacelayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, False, True)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "replaceprintlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, False, True)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "addprintlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, True, False, False)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "addlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, True, False, False)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "addnewprintlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, True, False)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "addnewlayouts"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, True, False)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "addfilter"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, True, False, False)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "replacefilter"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, False, False, True)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            ' Runs the database update from the Param path first. Only if Update returns True does
            ' it replace grid layouts, print layouts and filters from the same path. "package+"
            ' and "packagenew" follow the same order, using the add and add-new flags instead.
            Case "package"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    Dim updater As New MySqlServer.SQLDataBaseUpdate(CurrentCNN, Param)
                    If updater.Update Then
                        PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, False, True)
                        PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, False, True)
                        PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, False, False, True)
                    End If
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            ' Runs the same update call as "update", but inside a Try, so failures are reported
            ' and the remaining switches still run.
            Case "uploadfiles"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    Dim updater As New MySqlServer.SQLDataBaseUpdate(CurrentCNN, Param)
                    updater.Update()
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "package+"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    Dim updater As New MySqlServer.SQLDataBaseUpdate(CurrentCNN, Param)
                    If updater.Update Then
                        PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, True, False, False)
                        PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, True, False, False)
                        PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, True, False, False)
                    End If
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
            Case "packagenew"
                CurrentCNN.SuspendUser = True
                Try
                    If Param Is Nothing Then Exit Sub
                    Dim updater As New MySqlServer.SQLDataBaseUpdate(CurrentCNN, Param)
                    If updater.Update Then
                        PackageUpdatesform.GridLayout.UpdateGridLays(Param, CurrentCNN, False, True, False)
                        PackageUpdatesform.GridLayout.UpdatePrintLays(Param, CurrentCNN, False, True, False)
                        PackageUpdatesform.GridLayout.UpdateFilters(Param, CurrentCNN, False, True, False)
                    End If
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Shown for "/?". InitializeProgram carries on parsing the rest of the line after the box is
    ''' closed.
    ''' </summary>
    Private Sub ShowHelpMSG()
        MsgBox("Help on using ValriLin command prompt arguments:" & vbNewLine _
               & "sqlserver=<Name of sql server instance Ex.(/SqlServer=Pc1\MSSqlServer) >" & vbNewLine _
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
               & "SolnoRa=<Iran mellavia data file path (Special for SolnoRa agents)>" & vbNewLine _
               & "Restore=<Restore data base if path and bakcup file exist , will be restored automatically>" & vbNewLine _
               & "Package=<Update , ReplaceLayouts , ReplacePrintLayouts,Update>" & vbNewLine _
               & "Package+=<Update , AddLayouts , AddPrintLayouts,Update>" & vbNewLine _
               & "Setting=<Setting form>" & vbNewLine _
               & "MiladiDate=True | False" & vbNewLine, MsgBoxStyle.OkOnly, Nothing)
    End Sub

    Private Sub InitializeProgram(ByVal Command As String)
        If Command.Contains("/?") Then ShowHelpMSG()
        ' The whole line is lower-cased and then split on "/". For example, "/SqlServer=Pc1\MSSql
        ' /CatalogName=Hesab" gives "", "sqlserver=pc1\mssql " and "catalogname=hesab". Path
        ' values are therefore lower-cased too.
        Dim CommandAry() As String = LCase(Command).Split("/")

        Dim Server As String = FindInArray(CommandAry, "sqlserver=")
        Dim Catalog As String = FindInArray(CommandAry, "catalogname=")
        Dim DataPath As String = FindInArray(CommandAry, "datapath=")

        Try
            ' The database is attached only when the server, catalog and data path are all given.
            ' Each value is Nothing when its switch is absent.
            If Not DataPath Is Nothing And Not Catalog Is Nothing And Not Server Is Nothing Then
                ' The server is given as computer\instance; without a backslash it is the
                ' computer's default instance, whose name is "".
                BelroroSqlSetting.AttachDataBastToBelroro((Server & "\").Split("\")(1), Catalog, DataPath)

            End If

            If Not Server Is Nothing And Not Catalog Is Nothing Then
                ' "pc1\mssql" becomes computer "pc1" and instance "mssql". For a plain "pc1",
                ' ("pc1\").Split gives "pc1" and "", so the instance is "". The connection's
                ' display string is then saved as the new default.
                Dim Cnn As New MyConnection(Server.Split("\")(0), (Server & "\").Split("\")(1), Catalog, 30, False, False, False, 30, 0)
                BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
            End If
        Catch ex As Exception
            ' Any failure while attaching or saving is reported, and End stops the process, so
            ' none of the switches run.
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
            End
        End Try


        ' Reloads the default connection so that one saved just above is used. Every split
        ' element, including the server and catalog switches, is then passed to DoCommand in
        ' command-line order.
        CurrentCNN = BelroroSqlSetting.GetDefaultConnection(False)

        For Each Item In CommandAry
            DoCommand(getKey(Item), getParam(Item))
        Next
    End Sub

    ''' <summary>
    ''' Returns the trimmed text between the first and second "=". For example, "restore=c:\bak "
    ''' gives "c:\bak", and any text after a further "=" is dropped. Without "=", it returns
    ''' Nothing, which the DoCommand cases treat as a missing path.
    ''' </summary>
    Private Function getParam(ByVal S As String) As String
        If S.Contains("=") Then Return Trim(S.Split("=")(1)) Else Return Nothing
    End Function

    ''' <summary>
    ''' Returns the trimmed text before the first "=", or the whole trimmed item when there is none.
    ''' For example, "login " gives "login".
    ''' </summary>
    Private Function getKey(ByVal S As String) As String
        If S.Contains("=") Then Return Trim(S.Split("=")(0)) Else Return Trim(S)
    End Function

    ''' <summary>
    ''' Returns the rest of the first trimmed item that starts with Key. For example,
    ''' "catalogname=hesab" with Key "catalogname=" gives "hesab". It returns Nothing when no item
    ''' matches. A switch given with an empty value returns "", which still counts as present.
    ''' </summary>
    Private Function FindInArray(ByVal Ary As String(), ByVal Key As String) As String
        For Each item In Ary
            item = item.Trim
            If item.StartsWith(Key) Then Return item.Substring(Len(Key), Len(item) - Len(Key))
        Next
        Return Nothing
    End Function

    Private Sub ServerSelectIMG_Click(sender As Object, e As EventArgs) Handles ServerSelectIMG.Click
        ' ServerSelectForm returns the connection to use. Assigning it through CurrentCNN also
        ' updates CustomCommand, so only the label needs refreshing and the saved default is not
        ' reloaded.
        CurrentCNN = ServerSelectForm.CustomShow(CurrentCNN)
        SetDefaultConnection(SetLableOnly:=True)
    End Sub

    Private Sub AttachDetachIMG_Click(sender As Object, e As EventArgs) Handles AttachDetachIMG.Click
        Try
            AttachDetachFrm.CustomShow(CurrentCNN)
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub

    Private Sub MainForm_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
    End Sub

    ''' <summary>
    ''' Fires only in interactive use, because unattended mode ends inside the constructor.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitializeDllVariables()
        CenterToScreen()
    End Sub

    Private Sub BelroroUserLoginPic_Click(sender As Object, e As EventArgs) Handles BelroroUserLoginPic.Click
        Try

        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        End Try

    End Sub

    Private Sub TestPic_Click(sender As Object, e As EventArgs) Handles TestPic.Click
        ' ValidConnection has already shown a message on failure, so the success message appears
        ' only when the test returns Ok.
        If ValidConnection() IsNot Nothing Then
            MyMsg.MyMsgBox(My.Resources.CnnTestSuccess, MsgBoxStyle.OkOnly, "", Nothing, "")
        End If
    End Sub

    ''' <summary>
    ''' Returns CurrentCNN when its connectivity test returns Ok. Otherwise it shows a warning and
    ''' returns Nothing. An exception is shown as an error and also ends with Nothing.
    ''' </summary>
    Private Function ValidConnection() As MyConnection
        Try
            Dim Cnn As MyConnection = CurrentCNN
            If Cnn.TestConectivity = MyConnection.ConectionConectivityEnum.Ok Then Return Cnn
            MyMsg.MyMsgBox(My.Resources.NoValidCnnSelectCnnStr, MsgBoxStyle.Exclamation, "", Nothing, "")

        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
        Return Nothing
    End Function

    Private Sub PackageIMG_Click(sender As Object, e As EventArgs) Handles PackageIMG.Click
        PackageUpdatesform.CustomShow(CurrentCNN)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' When NewDatabaseForm reports True, the saved default connection is reloaded into
        ' CurrentCNN and the label is rebuilt.
        If NewDatabaseForm.CustomShow(CurrentCNN, Me) Then SetDefaultConnection()
    End Sub

    Private Sub DatabaseSelectionWizardBTN_Click(sender As Object, e As EventArgs) Handles DatabaseSelectionWizardBTN.Click
        SelectDbWizardForm.CustomShow(Me)
    End Sub
End Class
