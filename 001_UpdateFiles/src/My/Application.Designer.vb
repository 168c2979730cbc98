Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.UpdateFiles.WizardCopyFile
        End Sub
    End Class
End Namespace
