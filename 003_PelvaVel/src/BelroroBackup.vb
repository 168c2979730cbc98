' Backs up the connection's database to a file, optionally compressed, and can log the outcome
' through a stored procedure. Backup and AutoBackup both call ShrinkDataBase, raise
' BackingUpDatabase, have the server write temp.bak, and then copy, zip or move that file to the
' target. The temporary file is deleted in Finally. For SQL client connections, the server writes
' to its local c:\belroro_temp and this process reaches the file through the
' \\ComputerName\belroro_temp share. Callers fill the Log_ fields, Backup sets Log_Path, and
' CreateLog sends them all.
Imports PelvaVel.myTools.IOTools
Imports System.IO
Imports System.IO.Compression
Imports DevExpress.XtraEditors
Imports PelvaVel.MySqlServer
Imports DevExpress.Utils
Imports System.Net

Public Class BelroroBackup
    Private DefaultConnection As MyConnection
    Private AppCurrentDir As String = myTools.IOTools.AppCurrentDir()
    Public Log_Message As String = ""
    Public Log_UserID As Integer
    Public Log_UserName As String
    Public Log_Path As String
    Public Log_IsSuccess As Boolean
    Public Log_ComputerName As String
    Public Log_IP As String
    Public Event zippingFile()
    Public Event BackingUpDatabase()
    Sub New(ByVal DefaultCnn As MyConnection)
        DefaultConnection = DefaultCnn
    End Sub
    Public Sub BackUpDatabase(ByVal FileName As String)
        ' Doubling ] and ' keeps names with those characters valid, e.g. database a]b becomes
        ' [a]]b]; INIT overwrites any backup sets already in the file.
        Dim sqlString As String = "BACKUP DATABASE [" & Replace(DefaultConnection.DatabaseName, "]", "]]") & "] TO  DISK = N'" & Replace(FileName, "'", "''") & "' WITH NOFORMAT, INIT,  NAME = N'hesab Backup', SKIP, NOREWIND, NOUNLOAD,  STATS = 10"
        Dim cmd As New CustomCommand(sqlString, Nothing, CommandType.Text, Nothing, False, True, 400)
        cmd.Execute()
        cmd.Dispose()
    End Sub
    Public Function Backup(ByVal FileName As String, ByVal SndFileName As String, ByVal ZipIt As Boolean) As Boolean
        Log_Path = FileName
        Dim tmpFile As String = AppCurrentDir & "temp.bak"
        ' This path is on the server's own disk, not this computer's.
        If DefaultConnection.IsSqlClient Then tmpFile = "c:\belroro_temp\temp.bak"
        Try
            BelroroSqlSetting.ShrinkDataBase(DefaultConnection)
            RaiseEvent BackingUpDatabase()
            BackUpDatabase(tmpFile)
            ' The server wrote the file to its local c:\belroro_temp; this process reads it back
            ' through that computer's belroro_temp share.
            If DefaultConnection.IsSqlClient Then tmpFile = "\\" & DefaultConnection.ComputerName & "\belroro_temp\temp.bak"
            If ZipIt Then
                RaiseEvent zippingFile()
                ZipFile(tmpFile, FileName, CompressionMode.Compress)
            Else
                ' An existing target file is overwritten.
                IO.File.Copy(tmpFile, FileName, True)
            End If
            ' A failed second copy is only reported; the backup still returns True.
            If SndFileName <> "" Then
                Try
                    IO.File.Copy(FileName, SndFileName, True)
                Catch ex As Exception
                    MyMsg.MyErrorMsgBox(ex, My.Resources.ErrForCopySndFileBakup)
                End Try
            End If
            Return True
        Catch ex As Exception
            ' After the message the function ends without Return, so it yields False.
            MyMsg.MyErrorMsgBox(ex , ,, PublicFunctions.EmailErrMsg(ex, System.Reflection.MethodBase.GetcurrentMethod()))
        Finally
            Try
                ' tmpFile now holds the share path, so deletion goes through the share; errors are
                ' ignored.
                Kill(tmpFile)
            Catch exp As Exception

            End Try
        End Try
    End Function
    ''' <summary>
    ''' Failures are silent and return False; File.Move throws if FileName already exists.
    ''' </summary>
    Public Function AutoBackup(ByVal FileName As String) As Boolean
        Dim tmpFile As String = AppCurrentDir & "temp.bak"
        If DefaultConnection.IsSqlClient Then tmpFile = "c:\belroro_temp\temp.bak"
        Try

            BelroroSqlSetting.ShrinkDataBase(DefaultConnection)
            RaiseEvent BackingUpDatabase()
            BackUpDatabase(tmpFile)
            If DefaultConnection.IsSqlClient Then tmpFile = "\\" & DefaultConnection.ComputerName & "\belroro_temp\temp.bak"
            IO.File.Move(tmpFile, FileName)
            Return True
        Catch ex As Exception

        Finally
            Try
                Kill(tmpFile)
            Catch exp As Exception

            End Try
        End Try

    End Function

    Public Sub CreateLog()
        Try
            Log_ComputerName = Dns.GetHostName()
            ' Takes the first resolved address; on any error both values fall back to empty
            ' strings.
            Log_IP = Dns.GetHostByName(Log_ComputerName).AddressList(0).ToString()
        Catch ex As Exception
            Log_ComputerName = ""
            Log_IP = ""
        End Try

        Dim Cmd As New CustomCommand("[STPCreateBackUpLog]", DefaultConnection, CommandType.StoredProcedure)
        Try
            ' Parameters are passed as name/value pairs; any failure to log is swallowed so it
            ' never interrupts the caller.
            Cmd.Parameters("@UserID", Log_UserID, "@UserName", Log_UserName, "@MessageErr", Log_Message, "@PathFile", Log_Path, "@IsSuccess", Log_IsSuccess, _
"@IP", Log_IP, "@ComputerName", Log_ComputerName)
            Cmd.Execute()
        Catch ex As Exception

        Finally
            Cmd.Dispose()
        End Try
    End Sub

End Class
