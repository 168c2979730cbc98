Imports PelvaVel
Imports PelvaVel.MySqlServer

Public Class MainFormTests
    <Fact>
    Public Sub MainWindowShowsVersionAndDefaultConnection()
        Dim Cnn = TestDatabase.Create()
        ' Saving the test database's connection string as the default before the window is built
        ' lets the new MainForm load that database as its current connection, which the label
        ' check below depends on.
        BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
        Using Main As New MainForm
            Main.Show()
            ' The version shown is the running program's, here the test runner's.
            Assert.Equal(Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString, Main.VersionLBL.Text)
            ' The expected text fixes the server part as the literal "./sqlexpress/", so only the
            ' database name changes from one test database to the next.
            Assert.Equal("./sqlexpress/" & Cnn.DatabaseName, Main.CurrentBelroroDbLBL.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TestConnectionSucceedsThenFailsOnAMissingDatabase()
        Dim Cnn = TestDatabase.Create()
        BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
        Using Main As New MainForm
            Main.Show()
            Dialogs.Run(Sub() TestDatabase.Click(Main.TestPic))
            Assert.Equal({PelvaVel.My.Resources.CnnTestSuccess}, Dialogs.Messages)

            ' The same server and options, but the database "missingdb" does not exist, so the
            ' same click now gives only the no-valid-connection message. Messages holds just this
            ' run's box.
            Main.CurrentCNN = New MyConnection(".", TestDatabase.Server, "missingdb", 5, False, False, False, 30, 0)
            Dialogs.Run(Sub() TestDatabase.Click(Main.TestPic))
            Assert.Equal({PelvaVel.My.Resources.NoValidCnnSelectCnnStr}, Dialogs.Messages)
        End Using
        ' The error report for support names the main window's connection, without its password.
        Using Main = PelvaVel.My.MyProject.Forms.MainForm
            Main.CurrentCNN = Cnn
            Dim Report = PublicFunctions.EmailErrMsg(New Exception("test"), Reflection.MethodBase.GetCurrentMethod)
            Assert.Contains(Cnn.DatabaseName, Report)
            Assert.DoesNotContain("password", Report.ToLower)
        End Using
    End Sub
End Class
