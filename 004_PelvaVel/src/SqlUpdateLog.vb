Imports PelvaVel.myTools
Imports PelvaVel.myTools.IOTools

Public Class SqlUpdateLog

    Public Shared Sub CustomShow(datasource As Collection)
        ' An empty list shows no dialog.
        If datasource.Count = 0 Then Exit Sub
        Dim CPCL As New SqlUpdateLog
        CPCL.CenterToScreen()
        ' Items need properties named ScriptName, Resault and ErrorType to fill the grid columns.
        CPCL.GridControl1.DataSource = datasource
        CPCL.TopMost = True
        CPCL.ShowDialog()
        CPCL.Dispose()
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' Each save overwrites the previous scriptlog.htm.
            GridView1.ExportToHtml(AppCurrentDir() & "scriptlog.htm")
            MyMsg.MyMsgBox(My.Resources.ScriptLogSaved & vbCrLf & AppCurrentDir() & "scriptlog.htm", MsgBoxStyle.OkOnly, "", Nothing, "")
            Me.Close()
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, AppCurrentDir() & "scriptlog.htm", False, "")
        End Try
    End Sub
End Class
