''' <summary>
''' Runs a database backup from a dialog that takes up to two target folders, a file name and a
''' compress option. CustomShow builds the form, gives it a BelroroBackup bound to the supplied
''' connection, and shows it modally. The backup button validates folders, builds the target file
''' names, and passes them to that object. The object's events update the status line while it
''' works, and the outcome is written to its log fields. Window bounds, the first folder and the
''' compress flag are restored on load and saved on close.
''' </summary>
Public Class BackupForm

    Dim AppCurrentDir As String = myTools.IOTools.AppCurrentDir()
    ''' <summary>
    ''' Assigned only by CustomShow before the form is shown. WithEvents lets the two handlers at
    ''' the end receive its progress events.
    ''' </summary>
    Private WithEvents BackupObject As BelroroBackup


    ''' <summary>
    ''' Refresh repaints immediately, so the wait cursor and status line appear before the
    ''' synchronous Backup call takes over the UI thread.
    ''' </summary>
    Private Sub OperationStart()
        MouseCursor.MouseWait(Nothing)
        OperationStatusLay.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        BackupRestorLBL.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        OperationStatus.Text = ""
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Called from the Finally block of the backup click, so the status line is hidden after
    ''' success, failure or early exit alike.
    ''' </summary>
    Private Sub OperationEnded()
        MouseCursor.MouseUnWait(Nothing)
        OperationStatusLay.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        BackupRestorLBL.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
    End Sub
    ''' <summary>
    ''' Serves both folder boxes, so sender is used late-bound. Any failure seeding the dialog with
    ''' the current text is ignored.
    ''' </summary>
    Private Sub PathBox_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles PathBox.ButtonClick, PathBox2.ButtonClick
        Try
            Try
                If sender.Text <> "" Then FolderBrowserDialog1.SelectedPath = sender.Text
            Catch ex As Exception
            End Try
            FolderBrowserDialog1.ShowDialog()
            ' The dialog result is not checked. On Cancel, SelectedPath still holds the seeded or
            ' previous folder, and that is written back.
            sender.Text = FolderBrowserDialog1.SelectedPath
        Catch ex As Exception
            MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub
    Private Sub CloseBTN_Click(sender As Object, e As EventArgs) Handles CloseBTN.Click
        Me.Close()
    End Sub
    Private Sub PathBox_GotFocus(sender As Object, e As EventArgs) Handles PathBox.GotFocus, PathBox2.GotFocus
        sender.SelectAll()
    End Sub
    ''' <summary>
    ''' Bounds are stored only in the Normal state, so maximized or minimized geometry is never
    ''' restored. Errors are swallowed so closing is never blocked.
    ''' </summary>
    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Me.WindowState = FormWindowState.Normal Then
                SqlSaveSetting("Interface." & Name & "Bound", ConvertBoundToSrting(Me.Bounds), MySetting.SettingType.Default)
            End If
            RegSaveSetting("BackUpPath", PathBox.Text, MySetting.SettingType.Default)
            RegSaveSetting("BackupZiped", CompressChk.Checked, MySetting.SettingType.Default)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim Bound As String = SqlGetSetting("Interface." & Name & "bound", "", MySetting.SettingType.Default, Name & "Bound")
            If Bound <> "" Then Me.Bounds = ConvertSrtingToBound(Bound)
            Me.WindowState = FormWindowState.Normal
            ' Defaults are c:\ and compression on when nothing is stored.
            PathBox.Text = RegGetSetting("BackUpPath", "c:\", MySetting.SettingType.Default, Nothing)
            CompressChk.Checked = RegGetSetting("BackupZiped", True, MySetting.SettingType.Default, Nothing)
        Catch ex As Exception
        End Try
        ' This is outside the Try, so it is set even if restoring settings failed. Minutes are
        ' unpadded; at 09:05 the time part is "09-5".
        FilenameBox.Text = Format(Date.Now, "yyyy-MM-dd_HH-m")
    End Sub
    ''' <summary>
    ''' Appends a backslash only when missing. For example, "D:\Backups" and name "x" give
    ''' "D:\Backups\x" plus the extension. An empty name or a declined overwrite returns "".
    ''' </summary>
    Private Function GetFileName(ByVal Ziped As Boolean) As String
        If FilenameBox.Text.Length = 0 Then
            MyErrorMsgBox(My.Resources.FileNotSelected, Nothing, "")
            Return ""
        End If

        Dim Ext As String = IIf(Ziped, My.Settings.BackupFileExtentionZiped, My.Settings.BackupFileExtentionUnZiped)
        If System.IO.File.Exists(IIf(PathBox.Text.EndsWith("\"), PathBox.Text, PathBox.Text & "\") + FilenameBox.Text + Ext) Then
            ' No is the default button, so anything but an explicit Yes cancels this target.
            Dim Result As DialogResult = MyMsgBox(String.Format(My.Resources.BackupDuplicateFileName, FilenameBox.Text), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "", Nothing, "")
            If Result <> Windows.Forms.DialogResult.Yes Then Return ""
        End If
        Return IIf(PathBox.Text.EndsWith("\"), PathBox.Text, PathBox.Text & "\") + FilenameBox.Text + Ext
    End Function
    Private Function GetFileName2(ByVal Ziped As Boolean) As String
        ' The second folder is optional. When it or the file name is blank, no file name is built
        ' and no prompt is shown.
        If PathBox2.Text = "" Or FilenameBox.Text.Length = 0 Then
            Return ""
        End If

        Dim Ext As String = IIf(Ziped, My.Settings.BackupFileExtentionZiped, My.Settings.BackupFileExtentionUnZiped)
        If System.IO.File.Exists(IIf(PathBox2.Text.EndsWith("\"), PathBox2.Text, PathBox2.Text & "\") + FilenameBox.Text + Ext) Then
            Dim Result As DialogResult = MyMsgBox(String.Format(My.Resources.BackupDuplicateFileName, FilenameBox.Text), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "", Nothing, "")
            If Result <> Windows.Forms.DialogResult.Yes Then Return ""
        End If
        Return IIf(PathBox2.Text.EndsWith("\"), PathBox2.Text, PathBox2.Text & "\") + FilenameBox.Text + Ext
    End Function
    ''' <summary>
    ''' Exit Sub inside this Try still runs the Finally block, so CreateLog and OperationEnded run
    ''' on every exit path.
    ''' </summary>
    Private Sub BackUpBTN_Click(sender As Object, e As EventArgs) Handles BackUpBTN.Click
        Try
            If Not IO.Directory.Exists(IIf(PathBox.Text.EndsWith("\"), PathBox.Text, PathBox.Text & "\")) Then
                MyMsgBox(My.Resources.PathNotFound, MsgBoxStyle.Exclamation, "", Nothing, "")
                Exit Sub
            End If
            If Not IO.Directory.Exists(IIf(PathBox2.Text.EndsWith("\"), PathBox2.Text, PathBox2.Text & "\")) Then
                MyMsgBox(My.Resources.PathNotFound, MsgBoxStyle.Exclamation, "", Nothing, "")
                Exit Sub
            End If
            Dim FileName As String = GetFileName(CompressChk.Checked)
            Dim FileName2 As String = GetFileName2(CompressChk.Checked)
            ' If the first target was declined but the second is usable, the second becomes the
            ' primary. Backup therefore always receives a non-empty first name.
            If FileName = "" And FileName2 <> "" Then
                FileName = FileName2
                FileName2 = ""
            End If
            ' Both targets are empty or declined, so nothing is written.
            If FileName = "" Then Exit Sub
            OperationStart()
            ' The success fields are set only when Backup returns True. On False they keep
            ' whatever values they held.
            If BackupObject.Backup(FileName, FileName2, CompressChk.Checked) Then
                BackupObject.Log_IsSuccess = True
                BackupObject.Log_Message = My.Resources.BackupDoneSuccess
                MyMsgBox(My.Resources.BackupDoneSuccess, MsgBoxStyle.OkOnly, "", Nothing, "")
            End If
        Catch ex As Exception
            ' Failures are recorded in the log fields before the error box, so CreateLog in
            ' Finally writes them.
            BackupObject.Log_IsSuccess = False
            BackupObject.Log_Message = ex.Message
            MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, Reflection.MethodBase.GetCurrentMethod, ""))
        Finally
            BackupObject.CreateLog()
            OperationEnded()
        End Try
    End Sub

    ''' <summary>
    ''' This overload also fills the log's user id and name. TopMost plus ShowDialog keeps the
    ''' dialog above other windows and blocks the caller until it closes.
    ''' </summary>
    Public Shared Sub CustomShow(ByVal DefaultCnn As Global.PelvaVel.MySqlServer.MyConnection, Optional ByVal OwnerForm As Form = Nothing, Optional ByVal UserId As Integer = 0, Optional ByVal UserName As String = "")
        Try
            Dim NewForm As New BackupForm
            NewForm.TopMost = True
            NewForm.BackupObject = New BelroroBackup(DefaultCnn)
            NewForm.BackupObject.Log_UserID = UserId
            NewForm.BackupObject.Log_UserName = UserName
            If OwnerForm IsNot Nothing Then
                NewForm.ShowDialog(OwnerForm)
            Else
                NewForm.ShowDialog()
            End If
        Catch ex As Exception
            MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub

    ''' <summary>
    ''' Same as the other overload but leaves the log user fields at whatever BelroroBackup sets.
    ''' </summary>
    Public Shared Sub CustomShow(ByVal DefaultCnn As Global.PelvaVel.MySqlServer.MyConnection, Optional ByVal OwnerForm As Form = Nothing)
        Try
            Dim NewForm As New BackupForm
            NewForm.TopMost = True
            NewForm.BackupObject = New BelroroBackup(DefaultCnn)
            If OwnerForm IsNot Nothing Then
                NewForm.ShowDialog(OwnerForm)
            Else
                NewForm.ShowDialog()
            End If
        Catch ex As Exception
            MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub

    ''' <summary>
    ''' Refresh forces the new status text to paint at once instead of waiting for the message loop.
    ''' </summary>
    Private Sub BackupObject_BackingUpDatabase() Handles BackupObject.BackingUpDatabase
        OperationStatus.Text = My.Resources.BackupStarted
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Shown when the object reports it is compressing, so this appears only on compressed backups
    ''' if the event is raised only then.
    ''' </summary>
    Private Sub BackupObject_zippingFile() Handles BackupObject.zippingFile
        OperationStatus.Text = My.Resources.ZipStarted
        Me.Refresh()
    End Sub
End Class
