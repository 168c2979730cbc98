' Shows a collection in a topmost modal grid dialog and lets the user export the grid as HTML to
' the application directory.
Imports PelvaVel.myTools
Imports PelvaVel.myTools.IOTools

Public Class SqlUpdateLog

    Public Shared Sub CustomShow(datasource As Collection)
        ' An empty collection opens no dialog.
        If datasource.Count = 0 Then Exit Sub
        Dim frm As New SqlUpdateLog
        frm.CenterToScreen()
        frm.GridControl1.DataSource = datasource
        frm.TopMost = True
        frm.ShowDialog()
        ' ShowDialog leaves the form undisposed when closed, so it is released here.
        frm.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            GridView1.ExportToHtml(AppCurrentDir() & "scriptlog.htm")
            MyMsg.MyMsgBox(My.Resources.ScriptLogSaved & vbCrLf & AppCurrentDir() & "scriptlog.htm", MsgBoxStyle.OkOnly, "", Nothing, "")
            ' The dialog closes only after a successful export; on failure the error is shown and
            ' it stays open.
            Me.Close()
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, AppCurrentDir() & "scriptlog.htm", False, "")
        End Try
    End Sub
End Class
