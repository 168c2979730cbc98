Namespace MyObjects
    ''' <summary>A list item: a value shown as its text.</summary>
    Public Class ComboItem
        Public Property Value As String
        Public Property DisplayText As String

        Public Sub New(Value As String, DisplayText As String)
            Me.Value = Value
            Me.DisplayText = DisplayText
        End Sub

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>Thrown when the user cancels an operation.</summary>
    Public Class UserCanceledException
        Inherits Exception
    End Class

    ''' <summary>Thrown to stop an operation whose failure has already been reported.</summary>
    Public Class NullException
        Inherits Exception
    End Class
End Namespace
