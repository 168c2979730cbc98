Friend Module PublicFunctions
    Public Function EmailErrMsg(ex As Exception, ErrMethod As Reflection.MethodBase, Optional AdditionalMsg As String = "") As String
        ' Every statement below runs under Resume Next, so a line that throws is skipped and the
        ' report is still returned with the remaining entries.
        On Error Resume Next
        EmailErrMsg = Now.ToString
        EmailErrMsg &= vbCrLf & "Error in ValriLin"
        EmailErrMsg &= vbCrLf & "OS Version: " & My.Computer.Info.OSFullName & " - " & My.Computer.Info.OSVersion
        EmailErrMsg &= vbCrLf & "App Version: " & My.Application.Info.Version.ToString
        EmailErrMsg &= vbCrLf & "Exe Path: " & Application.ExecutablePath
        ' Each listed literal in the connection string is swapped for a substitute before the text
        ' is mailed. Replace is case-sensitive, so differently cased text stays unchanged.
        EmailErrMsg &= vbCrLf & "ConnectionString: " & MainForm.CurrentCNN.ConnectionString _
                                                            .Replace("elnotec", "belroro") _
                                                            .Replace("bastanuser", "belroro") _
                                                            .Replace(7943.ToString, 2000.ToString)
        EmailErrMsg &= vbCrLf & "Exeption.Function Name: " & ErrMethod.ReflectedType.FullName & "." & ErrMethod.Name
        EmailErrMsg &= vbCrLf & "Exeption.Message: " & ex.Message
        ' When ex has no inner exception, this line throws and is skipped.
        EmailErrMsg &= vbCrLf & "Exeption.InnerException: " & ex.InnerException.Message
        EmailErrMsg &= vbCrLf & AdditionalMsg
    End Function
End Module
