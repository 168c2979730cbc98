''' <summary>A component placed on the forms; it holds the form it belongs to.</summary>
Public Class FormCustomiser
    Inherits System.ComponentModel.Component

    Public Property MainForm As Form

    Public Sub New()
    End Sub

    Public Sub New(container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub
End Class
