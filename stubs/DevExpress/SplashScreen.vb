' Stand-in for the DevExpress WinForms controls: DevExpress.XtraSplashScreen. SplashScreenManager
' shows an instance of the given wait form type (a Form) and closes it again.

Namespace DevExpress.XtraSplashScreen

    Public Class SplashScreenManager
        Inherits Component

        Private ReadOnly _parentForm As Form
        Private ReadOnly _waitFormType As Type
        Private _waitForm As Form

        ''' <summary>
        ''' The fade flags are ignored and the wait form runs on the calling thread, unlike
        ''' DevExpress, which fades it and shows it on a separate thread.
        ''' </summary>
        Public Sub New(parentForm As Form, waitFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            _parentForm = parentForm
            _waitFormType = waitFormType
        End Sub

        Public Property ClosingDelay As Integer

        Public Sub ShowWaitForm()
            If _waitForm IsNot Nothing Then Return
            _waitForm = DirectCast(Activator.CreateInstance(_waitFormType), Form)
            _waitForm.ShowInTaskbar = False
            If _parentForm IsNot Nothing AndAlso _parentForm.Visible Then
                _waitForm.StartPosition = FormStartPosition.Manual
                _waitForm.Location = New Point(_parentForm.Left + (_parentForm.Width - _waitForm.Width) \ 2,
                                               _parentForm.Top + (_parentForm.Height - _waitForm.Height) \ 2)
                _waitForm.Show(_parentForm)
            Else
                _waitForm.StartPosition = FormStartPosition.CenterScreen
                _waitForm.Show()
            End If
            _waitForm.Refresh()
        End Sub

        Public Sub CloseWaitForm()
            If _waitForm Is Nothing Then Return
            _waitForm.Close()
            _waitForm.Dispose()
            _waitForm = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then CloseWaitForm()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
