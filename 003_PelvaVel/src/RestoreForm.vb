' Restore window, opened by MainForm's restore switch, RestoreOptionFrm and GarroRen's UpdateForm:
' restores a backup file into the connection's database through BelroroRestore.
Imports PelvaVel.MySqlServer

Public Class RestoreForm

    Private CurrentCnn As MyConnection
    Private WithEvents Restorer As BelroroRestore

    ''' <summary>
    ''' Opens the window modally; the user picks the backup file and presses Restore.
    ''' True when a restore finished.
    ''' </summary>
    Public Shared Function CustomShow(Cnn As MySqlServer.MyConnection) As Boolean
        Dim frm As New RestoreForm
        Try
            frm.CurrentCnn = Cnn
            frm.ShowDialog()
            Return frm.DialogResult = DialogResult.OK
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
            Return False
        Finally
            frm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Restores the given file straight away, with the window showing the steps, then closes it.
    ''' True when the restore finished.
    ''' </summary>
    Public Shared Function CustomShow(Cnn As MySqlServer.MyConnection, Path As String) As Boolean
        Dim frm As New RestoreForm
        Try
            frm.CurrentCnn = Cnn
            frm.BackupPathTxt.Text = Path
            frm.BackupPathTxt.ReadOnly = True
            frm.BrowseBtn.Enabled = False
            frm.RestoreBtn.Enabled = False
            frm.Show()
            frm.Refresh()
            Return frm.RestoreFile(Path)
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
            Return False
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Restores FileName into CurrentCnn's database. A name ending with the zipped backup
    ''' extension (any case) is unzipped first. Shows RestoreDoneSuccess on success; BelroroRestore
    ''' reports its own errors.
    ''' </summary>
    Friend Function RestoreFile(FileName As String) As Boolean
        If FileName Is Nothing OrElse FileName.Trim = "" Then
            MyMsg.MyMsgBox(My.Resources.FileNotSelected, MsgBoxStyle.Exclamation, "", Nothing, "")
            Return False
        End If
        ' A full path, so that a relative one written with backslashes (a switch's value) is found under Mono too.
        FileName = IO.Path.GetFullPath(FileName)
        If Not IO.File.Exists(FileName) Then
            MyMsg.MyMsgBox(My.Resources.FileNotFound, MsgBoxStyle.Exclamation, "", Nothing, "")
            Return False
        End If
        Dim Ziped As Boolean = FileName.EndsWith(My.Settings.BackupFileExtentionZiped, StringComparison.OrdinalIgnoreCase)
        Dim Done As Boolean
        Dim Wait As New MouseCursor(Nothing, Nothing)
        Try
            Restorer = New BelroroRestore(CurrentCnn)
            Done = Restorer.Restore(FileName, Ziped)
        Finally
            Restorer = Nothing
            Wait.Release()
        End Try
        If Done Then
            ShowStatus(My.Resources.RestoreDoneSuccess)
            MyMsg.MyMsgBox(My.Resources.RestoreDoneSuccess, MsgBoxStyle.OkOnly, "", Nothing, "")
        Else
            ShowStatus("")
        End If
        Return Done
    End Function

    Private Sub ShowStatus(Text As String)
        StatusLBL.Text = Text
        StatusLBL.Refresh()
    End Sub

    Private Sub Restorer_UnzippingFile() Handles Restorer.UnzippingFile
        ShowStatus(My.Resources.UnzipStarted)
    End Sub

    Private Sub Restorer_RestoringDatabase() Handles Restorer.RestoringDatabase
        ShowStatus(My.Resources.RestoreStarted)
    End Sub

    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Backup file (hbk.bak, mbk.bak)|*.hbk.bak;*.mbk.bak;*" & My.Settings.BackupFileExtentionZiped & ";*" & My.Settings.BackupFileExtentionUnZiped
            OpenFileDialog1.DefaultExt = "mbk.bak"
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.Title = Me.Text
            If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                BackupPathTxt.Text = OpenFileDialog1.FileName
            End If
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub

    Private Sub RestoreBtn_Click(sender As Object, e As EventArgs) Handles RestoreBtn.Click
        RestoreBtn.Enabled = False
        BrowseBtn.Enabled = False
        Try
            If RestoreFile(BackupPathTxt.Text.Trim) Then
                Me.DialogResult = DialogResult.OK
                Close()
            End If
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        Finally
            RestoreBtn.Enabled = True
            BrowseBtn.Enabled = True
        End Try
    End Sub

End Class
