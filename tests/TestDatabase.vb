Imports PelvaVel
Imports PelvaVel.MySqlServer

''' <summary>
''' Makes product databases on the SQL Server stand-in as the program does: a copy of the empty
''' template attached under a new name, then the shipped scripts run on it.
''' </summary>
Public Class TestDatabase
    Public Const Server As String = "sqlexpress"
    Private Shared Counter As Integer

    Public Shared Function Create() As MyConnection
        Counter += 1
        Dim Name = "testdb" & Counter & "_" & (Now.Ticks \ 10000 Mod 1000000)
        Dim DataDir = Path.Combine(Application.StartupPath, "testdata")
        Directory.CreateDirectory(DataDir)
        Dim Mdf = Path.Combine(DataDir, Name & ".mdf")
        File.Copy(Path.Combine(Application.StartupPath, "data", "emptydata.mdf"), Mdf)
        Assert.True(BelroroSqlSetting.AttachDataBastToBelroro(Server, Name, Mdf))
        Dim Cnn As New MyConnection(".", Server, Name, 30, False, False, False, 30, 0)
        Dim Failures = New SQLDataBaseUpdate(Cnn, Path.Combine(Application.StartupPath, "database")).AutoUpdate(New ProgressBar)
        Assert.Equal(0, Failures.Count)
        Return Cnn
    End Function

    ''' <summary>Clicks a control the way a user does, through its Click handlers.</summary>
    Public Shared Sub Click(Target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
    End Sub
End Class
