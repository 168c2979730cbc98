Imports PelvaVel
Imports PelvaVel.MySqlServer

Public Class RestoreTests
    Implements IDisposable

    ''' <summary>
    ''' The folder sits under the program folder, so the relative path used in the switch test
    ''' resolves to it. It is created for each test and deleted with its contents afterwards.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Application.StartupPath, "restore")

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>The main window's database, backed up to File and then changed.</summary>
    Private Function ChangedAfterBackup(Main As MainForm, Name As String, Zip As Boolean) As String
        ' Backs up first and then writes the marker setting. After a restore, Changed returning
        ' False shows that the backed-up state came back.
        Dim File = Path.Combine(Folder, Name)
        Assert.True(New BelroroBackup(Main.CurrentCNN).Backup(File, "", Zip))
        MySetting.SqlSaveSetting("AfterBackup", "1")
        Assert.True(Changed(Main.CurrentCNN))
        Return File
    End Function

    Private Shared Function Changed(Cnn As MyConnection) As Boolean
        ' True when at least one DatabaseSettings row has KeyName "AfterBackup" on the given
        ' connection.
        Using Cmd As New CustomCommand("select count(*) from DatabaseSettings where KeyName = 'AfterBackup'", Cnn, CommandType.Text)
            Return CInt(Cmd.ExecuteScalar) > 0
        End Using
    End Function

    ''' <summary>The program's SQL user logs in to the database.</summary>
    Private Shared Function CanLogIn(Cnn As MyConnection) As Boolean
        ' Builds a fresh connection to the same server and database. Only an Ok result from
        ' TestConectivity counts as a login.
        Return New MyConnection(".", Cnn.ServerName, Cnn.DatabaseName, 5, False, False, False, 30, 0).TestConectivity = MyConnection.ConectionConectivityEnum.Ok
    End Function

    ''' <summary>RestoreIMG, then RestoreOptionFrm's button (after Choose), then RestoreForm with File.</summary>
    Private Shared Sub RestoreThroughMainWindow(Main As MainForm, File As String, Choose As Action(Of RestoreOptionFrm))
        ' The handlers are matched by form type. The option window runs Choose, presses its button
        ' and closes. RestoreForm gets the path typed in and its button pressed.
        Dialogs.Run(Sub() TestDatabase.Click(Main.RestoreIMG),
                    Sub(Options As RestoreOptionFrm) Options.BeginInvoke(Sub()
                                                                             Choose(Options)
                                                                             TestDatabase.Click(Options.RestoreBtn)
                                                                             Options.Close()
                                                                         End Sub),
                    Sub(Restore As RestoreForm) Restore.BeginInvoke(Sub()
                                                                        Restore.BackupPathTxt.Text = File
                                                                        TestDatabase.Click(Restore.RestoreBtn)
                                                                    End Sub))
    End Sub

    <Fact>
    Public Sub RestoreImgRestoresZippedBackupIntoCurrentOrChosenDatabase()
        BelroroSqlSetting.SaveAsDefaultCnnString(TestDatabase.Create().CnnStringDisplay)
        Using Main As New MainForm
            Dim File = ChangedAfterBackup(Main, "daily.HBK.Bak", True)
            ' The program's SQL user can't log in until the restore sets its password again.
            Using Cmd As New CustomCommand("sp_password", New MyConnection(".", TestDatabase.Server, "master", 5, True))
                Cmd.Parameters("@old", Nothing, "@new", "other", "@loginame", "bastanuser")
                Cmd.Execute()
            End Using
            Assert.False(CanLogIn(Main.CurrentCNN))
            ' Choose does nothing, so the default tab restores into the main window's current
            ' database.
            RestoreThroughMainWindow(Main, File, Sub(Options) Return)
            Assert.Equal({PelvaVel.My.Resources.RestoreDoneSuccess}, Dialogs.Messages)
            Assert.False(Changed(Main.CurrentCNN))
            Assert.True(CanLogIn(Main.CurrentCNN))

            ' The advanced tab restores into the server and database chosen there.
            Dim Other = TestDatabase.Create()
            ' The marker below is written through this default connection, so Changed(Other)
            ' returning False after the restore shows that the chosen database was overwritten.
            CustomCommand.R_DefaultConnection = Other
            MySetting.SqlSaveSetting("AfterBackup", "1")
            RestoreThroughMainWindow(Main, File, Sub(Options)
                                                     Options.RestoreTab.SelectedTab = Options.AdvTab
                                                     Options.RestoreServerBox.Text = TestDatabase.Server
                                                     ' ComboBox.OnDropDown is protected, so reflection
                                                     ' raises DropDown as opening the list would. This
                                                     ' fills the list of databases before the item is
                                                     ' selected.
                                                     GetType(ComboBox).GetMethod("OnDropDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Options.RestoreDatabaseTxt, {EventArgs.Empty})
                                                     Options.RestoreDatabaseTxt.SelectedItem = Other.DatabaseName
                                                 End Sub)
            Assert.Equal({PelvaVel.My.Resources.RestoreDoneSuccess}, Dialogs.Messages)
            Assert.False(Changed(Other))
        End Using
    End Sub

    <Fact>
    Public Sub RestoreSwitchAsksThenRestoresPlainBackup()
        BelroroSqlSetting.SaveAsDefaultCnnString(TestDatabase.Create().CnnStringDisplay)
        Using Main As New MainForm
            ChangedAfterBackup(Main, "daily.mbk.bak", False)
            ' As /restore=restore\daily.mbk.bak gives it, run from the program folder.
            Dim File = "restore\daily.mbk.bak"
            ' Answering No to the confirmation leaves the database as it is, so the marker is
            ' still there.
            Dialogs.Run(Sub() Main.DoCommand("restore", File), Dialogs.Press("No"))
            Assert.Equal({PelvaVel.My.Resources.RestoreAsk}, Dialogs.Messages)
            Assert.True(Changed(Main.CurrentCNN))
            Dialogs.Run(Sub() Main.DoCommand("restore", File), Dialogs.Press("Yes"))
            Assert.Equal({PelvaVel.My.Resources.RestoreAsk, PelvaVel.My.Resources.RestoreDoneSuccess}, Dialogs.Messages)
            Assert.False(Changed(Main.CurrentCNN))
            Assert.True(CanLogIn(Main.CurrentCNN))
        End Using
    End Sub

    <Fact>
    Public Sub RestoreRefusesNoFileMissingFileNonBackupAndUnreachableDatabase()
        Dim Cnn = TestDatabase.Create()
        BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
        Using Main As New MainForm
            ' Without a path, the switch opens RestoreForm. Pressing restore with the box empty
            ' gives FileNotSelected.
            Dialogs.Run(Sub() Main.DoCommand("restore"),
                        Sub(Restore As RestoreForm) Restore.BeginInvoke(Sub()
                                                                            TestDatabase.Click(Restore.RestoreBtn)
                                                                            Restore.Close()
                                                                        End Sub))
            Assert.Equal({PelvaVel.My.Resources.FileNotSelected}, Dialogs.Messages)
            ' The question comes before the file check: the message order shows RestoreAsk, then
            ' FileNotFound.
            Dialogs.Run(Sub() Main.DoCommand("restore", Path.Combine(Folder, "missing.MBK.Bak")), Dialogs.Press("Yes"))
            Assert.Equal({PelvaVel.My.Resources.RestoreAsk, PelvaVel.My.Resources.FileNotFound}, Dialogs.Messages)
            ' A file that is not a backup is refused by the server, and the database keeps its data.
            MySetting.SqlSaveSetting("AfterBackup", "1")
            File.WriteAllText(Path.Combine(Folder, "text.MBK.Bak"), "not a backup")
            Dialogs.Run(Sub() Main.DoCommand("restore", Path.Combine(Folder, "text.MBK.Bak")), Dialogs.Press("Yes"))
            ' The server's own error text reaches the last message box.
            Assert.Contains("RESTORE DATABASE is terminating abnormally.", Dialogs.Messages.Last)
            Assert.True(Changed(Cnn))
            ' The default now names a database that does not exist. The switch stops at its
            ' connection test with one message and never asks.
            BelroroSqlSetting.SaveAsDefaultCnnString(New MyConnection(".", TestDatabase.Server, "missingdb", 5, False, False, False, 30, 0).CnnStringDisplay)
            Dialogs.Run(Sub() Main.DoCommand("restore", Path.Combine(Folder, "missing.MBK.Bak")))
            Assert.Equal({PelvaVel.My.Resources.CnnTestNotSuccess}, Dialogs.Messages)
        End Using
    End Sub
End Class
