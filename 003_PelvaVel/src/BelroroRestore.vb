Imports System.IO
Imports System.IO.Compression
Imports PelvaVel.myTools.IOTools
Imports DevExpress.XtraEditors
Imports PelvaVel.MySqlServer
Imports DevExpress.Utils

Public Class BelroroRestore
    Private DefaultConnection As MyConnection
    Private AppCurrentDir As String = myTools.IOTools.AppCurrentDir()
    Public Event UnzippingFile()
    Public Event RestoringDatabase()
    Sub New(ByVal DefaultCnn As MyConnection)
        DefaultConnection = DefaultCnn
    End Sub
    Public Function Restore(ByVal FileName As String, ByVal Ziped As Boolean) As Boolean
        Dim tmpFile As String = AppCurrentDir & "temp.bak"
        ' SQL Server reads the backup from its own disk, so when the server is on another computer
        ' the file is written there through its belroro_temp share.
        If DefaultConnection.IsSqlClient Then tmpFile = "\\" & DefaultConnection.ComputerName & "\belroro_temp\temp.bak"
        Try
            If Ziped Then
                RaiseEvent UnzippingFile()
                ZipFile(FileName, tmpFile, CompressionMode.Decompress)
            Else
                File.Copy(FileName, tmpFile)
            End If
            ' The RESTORE statement needs the file as the server sees it, in its local
            ' c:\belroro_temp folder.
            If DefaultConnection.IsSqlClient Then tmpFile = "c:\belroro_temp\temp.bak"
            RaiseEvent RestoringDatabase()
            RestoreDatabase(tmpFile)
            BelroroSqlSetting.MakeDatabaseUser(DefaultConnection, False, True)
            Return True
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex , ,, PublicFunctions.EmailErrMsg(ex, System.Reflection.MethodBase.GetcurrentMethod()))
        Finally
            ' The copy is deleted through the share it was written to.
            If DefaultConnection.IsSqlClient Then tmpFile = "\\" & DefaultConnection.ComputerName & "\belroro_temp\temp.bak"
            Try
                My.Computer.FileSystem.DeleteFile(tmpFile)
            Catch exp As Exception

            End Try
        End Try
    End Function
    Public Sub RestoreDatabase(ByVal FileName As String)
        ' Pooled connections to the database keep it in use and block the restore, so pools are
        ' cleared and the command runs from master.
        CustomCommand.ClearAllPools()
        Dim masterCnn As New MyConnection(DefaultConnection.ComputerName,  DefaultConnection.ServerName, "master", DefaultConnection.ConnectionTimeOut, True)
        Dim sqlString As String = "RESTORE DATABASE [" & Replace(DefaultConnection.DatabaseName, "]", "]]") & "] FROM  DISK = N'" & Replace(FileName, "'", "''") & "' WITH  FILE = 1,  NOUNLOAD,  REPLACE,  STATS = 10 "

        Dim cmd As New CustomCommand(sqlString , masterCnn, CommandType.Text, Nothing, True, True, 400)
        Try
            cmd.Execute()
        Finally
            cmd.Dispose()
        End Try
    End Sub


End Class
