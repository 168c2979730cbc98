Imports System.IO.Compression
Imports GarroRen
Imports PelvaVel
Imports PelvaVel.MySqlServer

' GarroRen's update wizard. With no dongle (stubs/UniKey) the licence check stops it on its first
' page; the later pages are driven from there, as the brief allows (the check itself never passes).
Public Class GarroRenTests
    ''' <summary>
    ''' The program folder is also where the wizard looks for the program, writes its Backup folder
    ''' and unpacks updates.
    ''' </summary>
    Private ReadOnly ProgramDir As String = Application.StartupPath

    Private Function OpenWizard() As UpdateForm
        ' The test database's connection is saved as the default before the form is built, because
        ' the form reads that connection to fill its labels.
        Dim Cnn = TestDatabase.Create()
        BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
        Dim Wizard As New UpdateForm
        Wizard.Show()
        Return Wizard
    End Function

    <Fact>
    Public Sub WizardShowsProgramAndDatabaseAndStopsAtTheLockMessage()
        Dim Exe = Path.Combine(ProgramDir, "Belroro.net.exe")
        ' The wizard reports the version of Belroro.net.exe, so a copy of PelvaVel.exe stands
        ' under that name until Finally deletes it.
        File.Copy(Path.Combine(ProgramDir, "PelvaVel.exe"), Exe)
        Try
            Using Wizard = OpenWizard()
                Dim Cnn = CustomCommand.R_DefaultConnection
                Assert.Equal(String.Format(GarroRen.My.Resources.ProgramVersion, FileVersionInfo.GetVersionInfo(Exe).FileVersion), Wizard.VersionLBL.Text)
                ' A fresh test database reports version 1.0.0.
                Assert.Equal(String.Format(GarroRen.My.Resources.DataBaseVersion, "1.0.0"), Wizard.lblDataBaseVer.Text)
                Assert.Equal(String.Format(GarroRen.My.Resources.DbName, Cnn.DatabaseName), Wizard.lblDbName.Text)
                Assert.Equal(String.Format(GarroRen.My.Resources.ServerName, TestDatabase.Server), Wizard.lblServerName.Text)
                Assert.Equal(String.Format(GarroRen.My.Resources.IPServer, "."), Wizard.lblIPAdress.Text)
                ' The lock error ends with a newline, and Next stays disabled on the first page.
                Assert.Equal(GarroRen.My.Resources.LockHIDNoFoundErr & Environment.NewLine, Wizard.ErrorMsgMemo.Text)
                Assert.True(Wizard.ErrorMsgMemo.Visible)
                Assert.False(Wizard.WelcomeWizardPage1.AllowNext)
            End Using
        Finally
            File.Delete(Exe)
        End Try
    End Sub

    <Fact>
    Public Sub WizardTellsOfAMissingProgramAndAnUnreachableDatabase()
        ' The default connection points at a database that does not exist, and Belroro.net.exe is
        ' absent in this test.
        BelroroSqlSetting.SaveAsDefaultCnnString(New MyConnection(".", TestDatabase.Server, "missingdb", 5, False).CnnStringDisplay)
        Using Wizard As New UpdateForm
            Wizard.Show()
            Assert.Equal(GarroRen.My.Resources.NotFoundExeFileErr, Wizard.VersionLBL.Text)
            Assert.Equal(GarroRen.My.Resources.EXCNewConnectionHasProblem, Wizard.lblDataBaseVer.Text)
            Assert.False(Wizard.WelcomeWizardPage1.AllowNext)
        End Using
    End Sub

    ' Past the first page, as after the check: SetNextPage is the wizard's own step (the check only
    ' keeps Next disabled); the backup page then names the file after the time and database version.
    Private Function OpenBackupPage() As UpdateForm
        Dim Wizard = OpenWizard()
        ' SetNextPage moves on even though the first page's AllowNext is False.
        Wizard.WizardControl1.SetNextPage()
        Return Wizard
    End Function

    <Fact>
    Public Sub CreateBackupWritesTheVersionStampedFileAndEnablesNext()
        Using Wizard = OpenBackupPage()
            Try
                ' Next stays disabled until a backup has been made.
                Assert.False(Wizard.wpCreateBackUp.AllowNext)
                ' The offered name ends with "_Ver" and the database version, here 1.0.0.
                Assert.EndsWith("_Ver1.0.0", Wizard.FilenameBox.Text)
                Dialogs.Run(Sub() TestDatabase.Click(Wizard.btnCreateBackup))
                Assert.Equal({GarroRen.My.Resources.BackupDoneSuccess}, Dialogs.Messages)
                ' Uncompressed, the backup lands in ProgramDir\Backup as the offered name with
                ' .MBK.Bak.
                Assert.True(File.Exists(Path.Combine(ProgramDir, "Backup", Wizard.FilenameBox.Text & ".MBK.Bak")))
                Assert.True(Wizard.wpCreateBackUp.AllowNext)
            Finally
                ' The Backup folder is removed even when an assertion fails.
                Directory.Delete(Path.Combine(ProgramDir, "Backup"), True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CreateBackupRefusesAnExistingFileAndAMissingFolder()
        Using Wizard = OpenBackupPage()
            Try
                ' An empty file under the offered name makes the next backup a duplicate.
                File.WriteAllText(Path.Combine(ProgramDir, "Backup", Wizard.FilenameBox.Text & ".MBK.Bak"), "")
                Dialogs.Run(Sub() TestDatabase.Click(Wizard.btnCreateBackup))
                Assert.Equal({String.Format(GarroRen.My.Resources.BackupDuplicateFileName, Wizard.FilenameBox.Text)}, Dialogs.Messages)

                Wizard.PathBox.Text = Path.Combine(ProgramDir, "NoSuchFolder")
                ' A missing folder is refused with PathNotFound, and Next stays disabled.
                Dialogs.Run(Sub() TestDatabase.Click(Wizard.btnCreateBackup))
                Assert.Equal({GarroRen.My.Resources.PathNotFound}, Dialogs.Messages)
                Assert.False(Wizard.wpCreateBackUp.AllowNext)

                ' A name in a folder that isn't there: Backup tells its error and the wait form goes.
                Wizard.PathBox.Text = Path.Combine(ProgramDir, "Backup")
                ' The subfolder in the name does not exist, so the backup fails after the path
                ' checks pass.
                Wizard.FilenameBox.Text = "nosuchfolder\daily"
                Dialogs.Run(Sub() TestDatabase.Click(Wizard.btnCreateBackup))
                Assert.Equal(1, Dialogs.Messages.Count)
                ' No WaitForm1 may stay open after the error.
                Assert.Empty(Application.OpenForms.OfType(Of WaitForm1))
                Assert.False(Wizard.wpCreateBackUp.AllowNext)
            Finally
                Directory.Delete(Path.Combine(ProgramDir, "Backup"), True)
            End Try
        End Using
    End Sub

    ' An update package as UpdateOperation reads it: UpdateList.txt names version folders of scripts,
    ' layouts (.12), print layouts (.p5) and filters (.f7); BelroroFiles.zip holds the new program files.
    Private Function MakePackage(Script As String, Optional Current As String = "1.0.0", Optional Newer As String = "1.0.1", Optional WithFiles As Boolean = True) As Byte()
        ' A GUID keeps each package's work folder apart; it is deleted once the zip's bytes are
        ' read, so callers get only bytes.
        Dim Work = Path.Combine(Path.GetTempPath, "garroren-" & Guid.NewGuid.ToString("N"))
        Dim Package = Path.Combine(Work, "package")
        Directory.CreateDirectory(Path.Combine(Package, Current))
        Directory.CreateDirectory(Path.Combine(Package, Newer))
        Directory.CreateDirectory(Path.Combine(Work, "files"))
        ' The list names Current first, then Newer. Current's script is not SQL, so any update
        ' that reaches success cannot have run it.
        File.WriteAllLines(Path.Combine(Package, "UpdateList.txt"), {Current, Newer})
        File.WriteAllText(Path.Combine(Package, Current, "001.sql"), "not sql: the database already has " & Current)
        File.WriteAllText(Path.Combine(Package, Newer, "001.sql"), Script)
        ' The files' base names and number suffixes turn up in the asserts: .12 as GridLayouts
        ' FKID 12, .p5 as PrintLayouts FKID 5, .f7 as GridLayoutFilters LayoutId 7.
        File.WriteAllText(Path.Combine(Package, Newer, "Customers.12"), "<grid/>")
        File.WriteAllText(Path.Combine(Package, Newer, "Invoice.p5"), "<print/>")
        File.WriteAllText(Path.Combine(Package, Newer, "Recent.f7"), "Name" & vbCrLf & "Name" & vbCrLf & "[Name] LIKE 'A%'")
        File.WriteAllText(Path.Combine(Work, "files", "garroren-new.txt"), "new")
        ' With WithFiles False, BelroroFiles.zip is left out so that the hand-over has nothing to
        ' unpack.
        If WithFiles Then ZipFile.CreateFromDirectory(Path.Combine(Work, "files"), Path.Combine(Package, "BelroroFiles.zip"))
        ' CreateFromDirectory leaves out the base folder by default, so UpdateList.txt and the
        ' version folders sit at the root of Update.zip.
        ZipFile.CreateFromDirectory(Package, Path.Combine(Work, "Update.zip"))
        MakePackage = File.ReadAllBytes(Path.Combine(Work, "Update.zip"))
        Directory.Delete(Work, True)
    End Function

    ''' <summary>
    ''' No connection is passed; every test that calls this has first set up a default connection.
    ''' </summary>
    Private Function Scalar(Sql As String) As Object
        Using Cmd As New CustomCommand(Sql, Nothing, CommandType.Text)
            Return Cmd.ExecuteScalar()
        End Using
    End Function

    ' The UpdateFiles process started from this program folder: its command line, and it is stopped.
    Private Function StopUpdateFiles() As String
        ' The search polls /proc up to 50 times, 100 ms apart, about five seconds in all. Each
        ' numeric folder is a process whose cmdline holds NUL-separated arguments, and these
        ' become spaces. The result is Nothing when no process is found.
        For Attempt = 1 To 50
            For Each Proc In Directory.GetDirectories("/proc")
                Dim Id As Integer, Line As String = ""
                If Not Integer.TryParse(Path.GetFileName(Proc), Id) Then Continue For
                ' A process can end between listing and reading, so a failed read just leaves Line
                ' empty.
                Try
                    Line = File.ReadAllText(Path.Combine(Proc, "cmdline")).Replace(ChrW(0), " ")
                Catch
                End Try
                If Line.Contains(ProgramDir) AndAlso Line.Contains("UpdateFiles.exe") Then
                    Process.GetProcessById(Id).Kill()
                    Return Line
                End If
            Next
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    Private Sub CleanUpdate()
        ' Cleanup removes everything an update leaves in the program folder; File.Delete does not
        ' complain about files that are absent.
        For Each Folder In {"Update_Files", "Update_Log"}
            If Directory.Exists(Path.Combine(ProgramDir, Folder)) Then Directory.Delete(Path.Combine(ProgramDir, Folder), True)
        Next
        File.Delete(Path.Combine(ProgramDir, "Update.zip"))
        File.Delete(Path.Combine(ProgramDir, "garroren-new.txt"))
    End Sub

    <Fact>
    Public Sub DownloadedPackageUpdatesTheDatabaseAndHandsOverToUpdateFiles()
        ' 1.0.10 is newer than the database's 1.0.9, though it sorts before it as text.
        Dim Package = MakePackage("UPDATE DatabaseSettings SET KeyValue = '1.0.10' WHERE KeyName = 'DatabaseVersion'", "1.0.9", "1.0.10")
        ' Port 0 makes the system pick a free port; the probe stops at once so that HttpListener
        ' can bind it.
        Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Probe.Start()
        Dim Link = "http://127.0.0.1:" & CType(Probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        Probe.Stop()
        Using Server As New Net.HttpListener, Wizard = OpenWizard()
            Server.Prefixes.Add(Link)
            Server.Start()
            ' A background task answers exactly one request, the wizard's download.
            Threading.Tasks.Task.Run(
                Sub()
                    ' Sent in chunks, so the download's size is not known before it ends.
                    Dim Answer = Server.GetContext().Response
                    Answer.SendChunked = True
                    Answer.OutputStream.Write(Package, 0, Package.Length)
                    Answer.Close()
                End Sub)
            Try
                ' The link comes from the licence service, which only answers past the check.
                GetType(UpdateForm).GetField("UpdateFileLink", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Wizard, Link & "Update.zip")
                ' The database is set to 1.0.9, and CheckDataBaseVer reads it again, so 1.0.10 is
                ' the only newer version in the package.
                Scalar("UPDATE DatabaseSettings SET KeyValue = '1.0.9' WHERE KeyName = 'DatabaseVersion'")
                Wizard.CheckDataBaseVer()
                Wizard.WizardControl1.SetNextPage()
                ' Two steps bring the wizard to the page that downloads and applies the package.
                Wizard.WizardControl1.SetNextPage()
                Dim Until = Now.AddSeconds(60)
                ' Messages are pumped for up to 60 seconds; garroren-new.txt appears in the
                ' program folder once BelroroFiles.zip has been unpacked there.
                While Not File.Exists(Path.Combine(ProgramDir, "garroren-new.txt")) AndAlso Now < Until
                    Application.DoEvents()
                End While
                Dim Started = StopUpdateFiles()
                ' UpdateFiles is started with a success flag, a $ separator and the target
                ' version.
                Assert.Contains("True$Update To Version 1.0.10", Started)
                ' The wizard disposes itself after handing over.
                Assert.True(Wizard.IsDisposed)
                Assert.Equal("1.0.10", Scalar("select KeyValue from DatabaseSettings where KeyName = 'DatabaseVersion'"))
                Assert.Equal(1, CInt(Scalar("select count(*) from GridLayouts where FKID = 12 and LayoutName = 'Customers'")))
                Assert.Equal(1, CInt(Scalar("select count(*) from PrintLayouts where FKID = 5 and LayoutName = 'invoice'")))
                Assert.Equal(1, CInt(Scalar("select count(*) from GridLayoutFilters where LayoutId = 7 and DisplayText = 'recent'")))
                Assert.StartsWith("Date:", File.ReadAllText(Path.Combine(ProgramDir, "Update_Log", "1.0.10.txt")))
                Assert.Equal("new", File.ReadAllText(Path.Combine(ProgramDir, "garroren-new.txt")))
            Finally
                CleanUpdate()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FailingScriptOrProgramFilesEndOnTheErrorPageWithTheirLog()
        Using Wizard = OpenWizard()
            ' The package is put straight where the wizard keeps its download, so UpdateOperation
            ' can be called without the download step.
            File.WriteAllBytes(Path.Combine(ProgramDir, "Update.zip"), MakePackage("SELECT * FROM NoSuchTable"))
            Try
                Wizard.UpdateOperation()
                ' A failed script still starts UpdateFiles, but with False as the flag.
                Assert.Contains("False$Update To Version 1.0.1", StopUpdateFiles())
                Assert.Equal(GarroRen.My.Resources.UpdateOperationErr, Wizard.CompletionWizardPage1.Text)
                Assert.True(Wizard.Errormemo.Visible)
                ' The error text names the version and the script that failed, and the version's
                ' log file repeats it.
                Assert.Contains("Ver:1.0.1   File:001.sql", Wizard.Errormemo.Text)
                Assert.Contains("File:001.sql", File.ReadAllText(Path.Combine(ProgramDir, "Update_Log", "1.0.1.txt")))
            Finally
                CleanUpdate()
            End Try
        End Using
        ' The scripts run, but the package has no program files to hand over.
        Using Wizard = OpenWizard()
            File.WriteAllBytes(Path.Combine(ProgramDir, "Update.zip"), MakePackage("SELECT 1", WithFiles:=False))
            Try
                Wizard.UpdateOperation()
                Assert.Equal(GarroRen.My.Resources.UpdateOperationErr, Wizard.CompletionWizardPage1.Text)
                Assert.Contains("BelroroFiles.zip", Wizard.Errormemo.Text)
            Finally
                CleanUpdate()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PackageNewSwitchOnADefaultInstanceRunsTheScriptsOnceAndAddsOnlyNewFilters()
        Dim Cnn = TestDatabase.Create()
        CustomCommand.R_DefaultConnection = Cnn
        ' An existing filter on layout 5 is created, so one more makes two, and only the package's
        ' filter counts as new.
        PackageUpdatesform.GridLayout.CreateFilter(5, "old", {"Name"}, {"[Name] = 'x'"})
        ' The switch gives .\garroren-pkg, which resolves against the current directory.
        Directory.SetCurrentDirectory(ProgramDir)
        Dim Package = Path.Combine(ProgramDir, "garroren-pkg")
        Directory.CreateDirectory(Package)
        ' A marker row counted afterwards: exactly 1 shows the scripts ran once.
        File.WriteAllText(Path.Combine(Package, "001.sql"), "INSERT INTO DatabaseSettings (KeyName, UserId, KeyValue) VALUES ('packagenew', 0, 'x')")
        File.WriteAllText(Path.Combine(Package, "recent.f5"), "Name" & vbCrLf & "Name" & vbCrLf & "[Name] LIKE 'A%'")
        Dim Settings = MySetting.GetAllLocalSettingLines()
        Try
            Using Wizard As New UpdateForm
                ' "." alone is this computer's default instance, where the stand-in listens too.
                Dialogs.Run(Sub() GetType(UpdateForm).GetMethod("InitializeProgram", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
                                Wizard, {"/sqlserver=. /catalogname=" & Cnn.DatabaseName & " /packagenew=.\garroren-pkg"}))
                ' "." as the server is saved as an empty server name.
                Assert.Equal("", BelroroSqlSetting.GetDefaultConnection(False).ServerName)
                ' The filters message counts 1, only the newly added filter.
                Assert.Equal({PelvaVel.My.Resources.MsgUploadSuccessforScripts, String.Format(PelvaVel.My.Resources.UpdateGridFilterssComplete, 1)}, Dialogs.Messages)
                Assert.Equal(1, CInt(Scalar("select count(*) from DatabaseSettings where KeyName = 'packagenew'")))
                Assert.Equal(2, CInt(Scalar("select count(*) from GridLayoutFilters where LayoutId = 5")))
            End Using
        Finally
            MySetting.SaveAllLocalSettingLines(Settings)
            Directory.Delete(Package, True)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateSwitchRunsTheScriptsOnTheDefaultConnection()
        Dim Cnn = TestDatabase.Create()
        ' The update switch works on the saved default connection, so the test database is saved
        ' as the default first.
        BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
        Dim Scripts = Path.Combine(ProgramDir, "garroren-scripts")
        Directory.CreateDirectory(Scripts)
        File.WriteAllText(Path.Combine(Scripts, "001.sql"), "UPDATE DatabaseSettings SET KeyValue = '1.0.2' WHERE KeyName = 'DatabaseVersion'")
        Try
            Using Wizard As New UpdateForm
                ' Running the folder's scripts moves the database version to 1.0.2, followed by
                ' one success message.
                Dialogs.Run(Sub() Wizard.DoCommand("update", Scripts))
                Assert.Equal({PelvaVel.My.Resources.MsgUploadSuccessforScripts}, Dialogs.Messages)
                Assert.Equal("1.0.2", Scalar("select KeyValue from DatabaseSettings where KeyName = 'DatabaseVersion'"))
            End Using
        Finally
            Directory.Delete(Scripts, True)
        End Try
    End Sub
End Class
