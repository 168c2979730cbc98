Imports System.Text.RegularExpressions

Namespace MySqlServer
    ''' <summary>
    ''' Runs the .sql scripts of a folder on a connection, in name order, each split into its
    ''' batches at the GO lines. A script stops at its first failing batch and is reported.
    ''' </summary>
    Public Class SQLDataBaseUpdate
        Private ReadOnly Cnn As MyConnection
        Private ReadOnly Path As String

        Public Sub New(Cnn As MyConnection, Path As String)
            Me.Cnn = Cnn
            Me.Path = Path
        End Sub

        Private Function Scripts() As String()
            Dim Files() As String = IO.Directory.GetFiles(Path, "*.sql")
            Array.Sort(Files, StringComparer.OrdinalIgnoreCase)
            Return Files
        End Function

        ''' <summary>Runs one script; returns Nothing when every batch ran.</summary>
        Private Function RunScript(FileName As String) As ScriptResault
            Dim Batches() As String = Regex.Split(IO.File.ReadAllText(FileName), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            For Each Batch In Batches
                If Batch.Trim = "" Then Continue For
                Dim Cmd As New CustomCommand(Batch, Cnn, CommandType.Text)
                Try
                    Cmd.Execute()
                Catch ex As Exception
                    Return New ScriptResault(IO.Path.GetFileName(FileName), ex.Message, ex.GetType.Name)
                Finally
                    Cmd.Dispose()
                End Try
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Runs every script and tells the user how it went; a failed script is listed in
        ''' SqlUpdateLog. Returns True when all ran.
        ''' </summary>
        Public Function Update() As Boolean
            Dim Failures As New Collection
            For Each FileName In Scripts()
                Dim Result = RunScript(FileName)
                If Result IsNot Nothing Then Failures.Add(Result)
            Next
            If Failures.Count = 0 Then
                MyMsg.MyMsgBox(My.Resources.MsgUploadSuccessforScripts, MsgBoxStyle.OkOnly, "", Nothing, "")
                Return True
            End If
            SqlUpdateLog.CustomShow(Failures)
            MyMsg.MyMsgBox(My.Resources.MsgUploadSuccessforScriptsButSomeErrors, MsgBoxStyle.Exclamation, "", Nothing, "")
            Return False
        End Function

        ''' <summary>
        ''' Runs every script with no messages, moving Bar one step a script; returns the failures
        ''' as ScriptResault items.
        ''' </summary>
        Public Function AutoUpdate(Bar As ProgressBar) As Collection
            Dim Failures As New Collection
            Dim Files = Scripts()
            Bar.Minimum = 0
            Bar.Maximum = Files.Length
            Bar.Value = 0
            For Each FileName In Files
                Dim Result = RunScript(FileName)
                If Result IsNot Nothing Then Failures.Add(Result)
                Bar.Value += 1
                Application.DoEvents()
            Next
            Return Failures
        End Function
    End Class

    ''' <summary>The outcome of a script that failed: its file, the message and the error's kind.</summary>
    Public Class ScriptResault
        Public Property ScriptName As String
        Public Property Resault As String
        Public Property ErrorType As String

        Public Sub New(ScriptName As String, Resault As String, ErrorType As String)
            Me.ScriptName = ScriptName
            Me.Resault = Resault
            Me.ErrorType = ErrorType
        End Sub
    End Class
End Namespace
