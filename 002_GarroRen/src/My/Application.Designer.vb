Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GarroRen.UpdateForm
        End Sub
    End Class
End Namespace
