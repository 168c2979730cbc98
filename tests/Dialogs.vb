Imports System.Reflection

''' <summary>
''' Answers the modal windows that a step opens, as a user would: each new modal window goes to
''' the next answer in turn; with no answer left, a message box gets its first button and any
''' other window is closed.
''' </summary>
Public Class Dialogs
    ''' <summary>The texts of the message boxes seen during the last Run.</summary>
    Public Shared ReadOnly Messages As New List(Of String)

    Public Shared Sub Run(Action As Action, ParamArray Answers As Action(Of Form)())
        Messages.Clear()
        Dim Pending As New Queue(Of Action(Of Form))(Answers)
        Dim Known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim Ticker As New Timer With {.Interval = 100}
        AddHandler Ticker.Tick,
            Sub()
                For Each Window In Application.OpenForms.Cast(Of Form).ToList
                    If Known.Contains(Window) OrElse Not Window.Modal OrElse Not Window.Visible Then Continue For
                    Known.Add(Window)
                    Dim Text = Window.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(Window)
                    If Text IsNot Nothing Then Messages.Add(Text)
                    If Pending.Count > 0 Then
                        Pending.Dequeue()(Window)
                    ElseIf Text IsNot Nothing Then
                        Window.Controls.OfType(Of Button).First.PerformClick()
                    Else
                        Window.Close()
                    End If
                    Exit For
                Next
            End Sub
        Ticker.Start()
        Try
            Action()
        Finally
            Ticker.Stop()
            Ticker.Dispose()
        End Try
    End Sub

    ''' <summary>Presses the window's button with this caption.</summary>
    Public Shared Function Press(Caption As String) As Action(Of Form)
        Return Sub(Window) Window.Controls.OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = Caption).PerformClick()
    End Function
End Class
