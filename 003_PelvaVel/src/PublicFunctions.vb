''' <summary>
''' Builds a plain-text error report for mailing: timestamp, OS and app versions, executable path,
''' the current connection string without its password, the failing method's full name, the
''' exception and inner-exception messages, then any extra text, one item per line.
''' </summary>
Friend Module PublicFunctions
    Public Function EmailErrMsg(ex As Exception, ErrMethod As Reflection.MethodBase, Optional AdditionalMsg As String = "") As String
        ' Any statement that throws is skipped, so an exception with no inner exception just
        ' leaves out the inner-exception line.
        On Error Resume Next
        EmailErrMsg = Now.ToString
        EmailErrMsg &= vbCrLf & "Error in ValriLin"
        EmailErrMsg &= vbCrLf & "OS Version: " & My.Computer.Info.OSFullName & " - " & My.Computer.Info.OSVersion
        EmailErrMsg &= vbCrLf & "App Version: " & My.Application.Info.Version.ToString
        EmailErrMsg &= vbCrLf & "Exe Path: " & Application.ExecutablePath
        ' The password is taken out of the connection string before the text is mailed, whatever
        ' the login. The builder matches keys case-insensitively.
        Dim CnnBuilder As New System.Data.Common.DbConnectionStringBuilder()
        CnnBuilder.ConnectionString = MainForm.CurrentCNN.ConnectionString
        CnnBuilder.Remove("Password")
        CnnBuilder.Remove("Pwd")
        EmailErrMsg &= vbCrLf & "ConnectionString: " & CnnBuilder.ConnectionString
        EmailErrMsg &= vbCrLf & "Exeption.Function Name: " & ErrMethod.ReflectedType.FullName & "." & ErrMethod.Name
        EmailErrMsg &= vbCrLf & "Exeption.Message: " & ex.Message
        EmailErrMsg &= vbCrLf & "Exeption.InnerException: " & ex.InnerException.Message
        EmailErrMsg &= vbCrLf & AdditionalMsg
    End Function
End Module
