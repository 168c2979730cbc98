' Database search window, opened by MainForm's DatabaseSelectionWizardBTN: lists the product
' databases SqlEnginesInfo.ListAllBelroroDBs finds on a server and makes the picked one the default
' connection.
Friend Class SelectDbWizardForm

    Private OwnerForm As Form
    Private Found As New List(Of SqlEnginesInfo.BelroroDBList)

    ''' <summary>
    ''' Opens the window modally over Owner (the main window, whose SetDefaultConnection is called
    ''' after a pick). True when a database was picked and saved as the default connection.
    ''' </summary>
    Public Shared Function CustomShow(Owner As Form) As Boolean
        Dim frm As New SelectDbWizardForm
        Try
            frm.OwnerForm = Owner
            frm.ShowDialog(Owner)
            Return frm.DialogResult = DialogResult.OK
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
            Return False
        Finally
            frm.Dispose()
        End Try
    End Function

    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        Try
            DatabasesList.Items.Clear()
            Found = SqlEnginesInfo.ListAllBelroroDBs(ServerTxt.Text.Trim)
            For Each Db In Found
                DatabasesList.Items.Add(Db.ComputerName & "\" & Db.SqlInstance & "\" & Db.DBName)
            Next
            If Found.Count = 0 Then
                MyMsg.MyErrorMsgBox(My.Resources.SelectWizardStepByStepErr, Nothing, "")
            Else
                DatabasesList.SelectedIndex = 0
            End If
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub

    Private Sub SelectBtn_Click(sender As Object, e As EventArgs) Handles SelectBtn.Click
        Try
            If DatabasesList.SelectedIndex < 0 OrElse DatabasesList.SelectedIndex >= Found.Count Then
                MyMsg.MyErrorMsgBox(My.Resources.SelectWizardStepByStepErr, Nothing, "")
                Exit Sub
            End If
            Dim Db = Found(DatabasesList.SelectedIndex)
            Dim Cnn As New MySqlServer.MyConnection(Db.ComputerName, Db.SqlInstance, Db.DBName, 30, False, False, False, 30, 0)
            BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
            Dim Main = TryCast(OwnerForm, MainForm)
            If Main IsNot Nothing Then Main.SetDefaultConnection()
            Me.DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub

End Class
