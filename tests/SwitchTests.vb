Imports System.Reflection
Imports PelvaVel
Imports PelvaVel.MySqlServer

''' <summary>PelvaVel's command-line switches (MainForm.InitializeProgram and DoCommand).</summary>
Public Class SwitchTests
    ''' <summary>
    ''' Calls the private InitializeProgram by reflection with the whole switch line, inside
    ''' Dialogs.Run, so every message box the switches open is answered and its text ends up in
    ''' Dialogs.Messages for the asserts.
    ''' </summary>
    Private Shared Sub RunSwitches(Main As MainForm, Line As String)
        Dialogs.Run(Sub() GetType(MainForm).GetMethod("InitializeProgram", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Line}))
    End Sub

    <Fact>
    Public Sub SwitchesAttachSaveTheDefaultConnectionAndRunTheirJobsInOrder()
        ' The line is lowercased and cut at every "/", so paths are relative, with backslashes;
        ' Mono's MONO_IOMAP maps a relative folder path only when it starts with ".\".
        Directory.SetCurrentDirectory(Application.StartupPath)
        ' The suffix is milliseconds cut to six digits, so reruns get fresh names; for example,
        ' 638000000123456789 ticks \ 10000 gives 63800000012345, and Mod 1000000 leaves 12345,
        ' making "switchdb12345".
        Dim Name = "switchdb" & (Now.Ticks \ 10000 Mod 1000000)
        Directory.CreateDirectory("testdata")
        ' A copy of the empty template under the new name, which the /datapath switch attaches as
        ' the catalog.
        File.Copy(Path.Combine("data", "emptydata.mdf"), Path.Combine("testdata", Name & ".mdf"))
        Dim Layouts = Path.Combine("testdata", Name & "lays")
        Directory.CreateDirectory(Layouts)
        ' The extension picks the grid, and the rest of the name becomes the layout name: the
        ' asserts later read list 12 and expect "mylayout".
        File.WriteAllText(Path.Combine(Layouts, "mylayout.12"), "<layout/>")
        ' A filter added first, then a package of new parts only, which keeps it.
        Dim Filters = Path.Combine("testdata", Name & "filters"), NewOnly = Path.Combine("testdata", Name & "new")
        Directory.CreateDirectory(Filters)
        Directory.CreateDirectory(NewOnly)
        ' Both filter files keep the same first two lines and differ only in the condition; the
        ' later count of two rows under LayoutId 5 shows that the package adds its filter next to
        ' the older one instead of replacing it.
        File.WriteAllText(Path.Combine(Filters, "old.f5"), "Name" & vbCrLf & "Name" & vbCrLf & "[Name] = 'x'")
        File.WriteAllText(Path.Combine(NewOnly, "recent.f5"), "Name" & vbCrLf & "Name" & vbCrLf & "[Name] LIKE 'A%'")
        ' The switches save a new default connection into the local settings, so the lines are
        ' taken now and written back in Finally.
        Dim Settings = MySetting.GetAllLocalSettingLines()
        Try
            Using Main As New MainForm
                RunSwitches(Main, "/? /sqlserver=.\SqlExpress /catalogname=" & Name & " /datapath=testdata\" & Name & ".mdf" &
                            " /update=database /miladidate=True /addlayouts=.\testdata\" & Name & "lays" &
                            " /addfilter=.\testdata\" & Name & "filters /packagenew=.\testdata\" & Name & "new")
                ' The help text comes first, then one message per job in switch order. The package
                ' of new parts reports scripts and filters a second time.
                Assert.Equal(6, Dialogs.Messages.Count)
                Assert.StartsWith("Help on using", Dialogs.Messages(0))
                Dim FiltersAdded = String.Format(PelvaVel.My.Resources.UpdateGridFilterssComplete, 1)
                Assert.Equal({PelvaVel.My.Resources.MsgUploadSuccessforScripts, String.Format(PelvaVel.My.Resources.UpdateGridLayoutsComplete, 1),
                              FiltersAdded, PelvaVel.My.Resources.MsgUploadSuccessforScripts, FiltersAdded}, Dialogs.Messages.Skip(1))

                Dim Cnn = BelroroSqlSetting.GetDefaultConnection(False)
                Assert.Equal(Name, Cnn.DatabaseName)
                ' The server comes back lowercased and without the ".\" part, because the line was
                ' lowercased before it was parsed.
                Assert.Equal("sqlexpress", Cnn.ServerName)
                Assert.Equal(Name, Main.CurrentCNN.DatabaseName)
                ' /update ran the product scripts on the attached database.
                Assert.Equal(1, CInt(Cnn.ExecuteScalar("select count(*) from sys.objects where name = 'CreateBastanUser'")))
                Assert.Equal("true", MySetting.SqlGetSetting("Style.miladidate", ""))
                Assert.Equal({"mylayout"}, PackageUpdatesform.GridLayout.LayoutsList(12).Rows.Cast(Of Data.DataRow).Select(Function(R) CStr(R("LayoutName"))))
                Assert.Equal(2, CInt(Cnn.ExecuteScalar("select count(*) from GridLayoutFilters where LayoutId = 5")))

                ' A server without an instance is the computer's default instance, where the stand-in listens too.
                RunSwitches(Main, "/sqlserver=. /catalogname=" & Name)
                ' A line with only connection switches runs no jobs, so no message is expected.
                Assert.Empty(Dialogs.Messages)
                Assert.Equal("", BelroroSqlSetting.GetDefaultConnection(False).ServerName)
                Assert.Equal(MyConnection.ConectionConectivityEnum.Ok, Main.CurrentCNN.TestConectivity)
            End Using
        Finally
            MySetting.SaveAllLocalSettingLines(Settings)
            Directory.Delete(Layouts, True)
            Directory.Delete(Filters, True)
            Directory.Delete(NewOnly, True)
        End Try
        ' The database is detached before its copied file is deleted.
        BelroroSqlSetting.DetachDB(TestDatabase.Server, Name)
        File.Delete(Path.Combine("testdata", Name & ".mdf"))
    End Sub

    <Fact>
    Public Sub LoginReportsAConnectionThatFails()
        Dim Settings = MySetting.GetAllLocalSettingLines()
        Try
            ' A catalog that does not exist, with a 5 second timeout so that the failing test
            ' stays short.
            BelroroSqlSetting.SaveAsDefaultCnnString(New MyConnection(".", TestDatabase.Server, "missingdb", 5, False).CnnStringDisplay)
            Using Main As New MainForm
                ' The login command tests the saved default connection and reports the failure in
                ' a single message box.
                Dialogs.Run(Sub() Main.DoCommand("login"))
                Assert.Equal({PelvaVel.My.Resources.CnnTestNotSuccess}, Dialogs.Messages)
            End Using
        Finally
            MySetting.SaveAllLocalSettingLines(Settings)
        End Try
    End Sub
End Class
