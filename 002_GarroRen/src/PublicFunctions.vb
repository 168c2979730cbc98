''' <summary>
''' Builds the plain-text body of an error report: time, OS, app version, executable path, the
''' current connection string with its password keys removed, the failing method and the exception
''' messages.
''' </summary>
Module PublicFunctions

    Function EmailErrMsg(ex As Exception, ErrMethod As System.Reflection.MethodBase, Optional AdditionalMsg As String = "") As String
        ' Any failing line, such as a Nothing InnerException, is skipped, and the text built so
        ' far is still returned.
        On Error Resume Next
        Dim EmailMsg As String = Now.ToString()

        EmailMsg += vbCrLf & "Error in BelroroSetting"
        EmailMsg += vbCrLf & "OS Version: " & My.Computer.Info.OSFullName & " - " & My.Computer.Info.OSVersion
        EmailMsg += vbCrLf & "App Version: " & My.Application.Info.Version.ToString()
        EmailMsg += vbCrLf & "Exe Path: " & System.Windows.Forms.Application.ExecutablePath

        Dim CnnBuilder As New System.Data.Common.DbConnectionStringBuilder()
        CnnBuilder.ConnectionString = UpdateForm.CurrentCNN.ConnectionString
        ' Both key spellings are removed. Removing a key that is not present has no effect.
        CnnBuilder.Remove("Password")
        CnnBuilder.Remove("Pwd")
        EmailMsg += vbCrLf & "ConnectionString: " & CnnBuilder.ConnectionString.Replace("bastan", "belroro").Replace("bastanuser", "belroro").Replace((7943).ToString(), "2000")
        EmailMsg += vbCrLf & "Exeption.Function Name: " & ErrMethod.ReflectedType.FullName & "." & ErrMethod.Name

        EmailMsg += vbCrLf & "Exeption.Message: " & ex.Message
        EmailMsg += vbCrLf & "Exeption.InnerException: " & ex.InnerException.Message

        EmailMsg += vbCrLf & AdditionalMsg

        Return EmailMsg
    End Function
End Module
