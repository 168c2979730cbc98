' The wait form that UpdateForm's SplashScreenManager shows (UpdateForm.Designer.vb names it as
' Global.WaitForm1, so it sits in the global namespace): a plain WinForms form with a
' "Please wait..." label.
Namespace Global

    Public Class WaitForm1
        Inherits Form

        Public Sub New()
            Dim WaitLabel As New Label With {.Text = "Please wait...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
            Controls.Add(WaitLabel)
            FormBorderStyle = FormBorderStyle.FixedDialog
            ControlBox = False
            ClientSize = New Size(220, 70)
        End Sub
    End Class

End Namespace
