''' <summary>
''' The program's message boxes. A title left empty falls back to R_DefaultTitle.
''' </summary>
Public Module MyMsg
    Public R_DefaultTitle As String = ""

    Private Function TitleOrDefault(Title As String) As String
        If Title = "" Then Return R_DefaultTitle
        Return Title
    End Function

    ''' <summary>
    ''' Shows the exception's message. MailText (the error report for support) is not shown.
    ''' NullException and UserCanceledException only carry control back after a reported failure
    ''' or a cancel, so they show nothing.
    ''' </summary>
    Public Sub MyErrorMsgBox(ex As Exception, Optional Title As String = "", Optional Flag As Boolean = False, Optional MailText As String = "")
        If TypeOf ex Is MyObjects.NullException OrElse TypeOf ex Is MyObjects.UserCanceledException Then Exit Sub
        MsgBox(ex.Message, MsgBoxStyle.Critical, TitleOrDefault(Title))
    End Sub

    Public Sub MyErrorMsgBox(Msg As String, Optional Owner As Object = Nothing, Optional Title As String = "")
        MsgBox(Msg, MsgBoxStyle.Critical, TitleOrDefault(Title))
    End Sub

    Public Function MyMsgBox(Prompt As String, Optional Style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As String = "", Optional Owner As Object = Nothing, Optional X As String = "") As MsgBoxResult
        Return MsgBox(Prompt, Style, TitleOrDefault(Title))
    End Function
End Module
