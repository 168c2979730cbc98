' Dialog for choosing where a backup is restored. Customshow fills the original and target boxes
' from a given connection, shows the form modally and returns its result. The restore button
' builds a connection from the box pair of the selected tab and passes it to the restore form. The
' database dropdown lists databases for the server box's current text.
Imports System.Data.SqlClient
Imports PelvaVel.MySqlServer
Imports PelvaVel.SqlEnginesInfo
Friend Class RestoreOptionFrm

#Region "Variables"
    ''' <summary>
    ''' Set only from the default connection, so it stays 0 when Customshow gets Nothing.
    ''' </summary>
    Private ConnectionTimeOut As Integer
#End Region

#Region "New"

    Public Shared Function Customshow(DefaultCnn As MyConnection) As DialogResult
        Dim frm As New RestoreOptionFrm
        Try
            If DefaultCnn IsNot Nothing Then
                frm.OldServerNameBox.Text = DefaultCnn.ServerName
                frm.OldDatabaseNameBox.Text = DefaultCnn.DatabaseName
                frm.RestoreDatabaseTxt.Text = DefaultCnn.DatabaseName
                frm.RestoreServerBox.Text = DefaultCnn.ServerName
                frm.ConnectionTimeOut = DefaultCnn.ConnectionTimeOut
            End If
            frm.ShowDialog()
            Return frm.DialogResult
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
            ' Errors are reported and None is returned, which callers can tell apart from a result
            ' the dialog set.
            Return DialogResult.None
        Finally
            frm.Close()
        End Try
    End Function

#End Region

#Region "Restore"

    Private Sub RestoreBtn_Click(sender As Object, e As EventArgs) Handles RestoreBtn.Click
        Dim Cnn As MyConnection
        ' Only the advanced tab restores to the target boxes; any other tab reuses the original
        ' server and database.
        If RestoreTab.SelectedTab Is AdvTab Then
            Cnn = New MyConnection("", RestoreServerBox.Text, RestoreDatabaseTxt.Text, ConnectionTimeOut, True, False, False, 30, 0)
        Else
            Cnn = New MyConnection("", OldServerNameBox.Text, OldDatabaseNameBox.Text, ConnectionTimeOut, True, False, False, 30, 0)
        End If
        RestoreForm.CustomShow(Cnn)
    End Sub

    Private Sub RestoreServerBox_DropDown(sender As Object, e As EventArgs) Handles RestoreServerBox.DropDown
        FillServers(".", sender, False)
    End Sub

    Private Sub RestoreDatabaseTxt_DropDown(sender As Object, e As EventArgs) Handles RestoreDatabaseTxt.DropDown
        FillDatabases(".", RestoreServerBox.Text, sender, False)
    End Sub

    Private Sub RestoreServerBox_TextChanged(sender As Object, e As EventArgs) Handles RestoreServerBox.TextChanged
        RestoreDatabaseTxt.Tag = Nothing
    End Sub

#End Region

End Class
