Imports PelvaVel
Imports PelvaVel.MySqlServer

''' <summary>The main window's new database job (PictureBox1 → NewDatabaseForm).</summary>
Public Class NewDatabaseTests
    ''' <summary>Sets the dialog's fields and presses its start button.</summary>
    Private Shared Function Fill(Name As String, Backup As String) As Action(Of Form)
        ' Returns a handler instead of acting at once, so Dialogs.Run can call it with the dialog
        ' window when that window opens. The cast fails if a different form is passed.
        Return Sub(Window)
                   Dim Dialog = DirectCast(Window, NewDatabaseForm)
                   Dialog.DatabaseNameBox.EditValue = Name
                   Dialog.BackupPath.EditValue = Backup
                   ' PerformClick runs the dialog's own checks and work on the UI thread, exactly
                   ' as a real press would, before Fill returns.
                   Dialog.OkBtn.PerformClick()
               End Sub
    End Function

    ''' <summary>Copies the empty templates, which the dialog attaches, into DataDir; returns the copies.</summary>
    Private Shared Function CopyTemplates(DataDir As String) As List(Of String)
        Dim Copies As New List(Of String)
        ' File.Copy throws if a copy is already in DataDir, so a copy left behind by an earlier
        ' failed run stops the test here.
        For Each Template In {"emptydata.mdf", "emptydata_log.ldf"}
            Copies.Add(Path.Combine(DataDir, Template))
            File.Copy(Path.Combine(Application.StartupPath, "data", Template), Copies.Last)
        Next
        Return Copies
    End Function

    <Fact>
    Public Sub NewDatabaseIsRestoredFromTheBackupRunsTheScriptsAndBecomesTheDefault()
        Dim Cnn = TestDatabase.Create()
        ' The marker row holds 7 at backup time. The transfer script adds 1, so reading 8 from the
        ' new database proves that both the restore and the script ran.
        Cnn.ExecuteScalar("create table carried (v int); insert into carried values (7)")
        Dim DataDir = Path.GetDirectoryName(Cnn.PhyisicalName)
        ' The backup goes into the data folder and is the first entry in Made, so the Finally
        ' block deletes it even when an assertion fails.
        Dim Backup = Path.Combine(DataDir, Cnn.DatabaseName & ".MBK.Bak")
        Cnn.ExecuteScalar("BACKUP DATABASE [" & Cnn.DatabaseName & "] TO DISK = N'" & Backup & "'")
        Dim Made As New List(Of String) From {Backup}
        Made.AddRange(CopyTemplates(DataDir))
        ' Scripts in the DataTransfer folder beside the data files run against the new database
        ' once it is restored. This is shown by the scripts message and by the value 8 below.
        Dim Scripts = Path.Combine(DataDir, "DataTransfer")
        Directory.CreateDirectory(Scripts)
        File.WriteAllText(Path.Combine(Scripts, "01.sql"), "update carried set v = v + 1")
        Dim Name = "new" & Cnn.DatabaseName
        ' The new database's data and log files are expected as "mehrdata_" plus the name. They
        ' are listed so that cleanup removes them.
        Made.AddRange({Path.Combine(DataDir, "mehrdata_" & Name & ".mdf"), Path.Combine(DataDir, "mehrdata_" & Name & "_log.ldf")})
        ' The local setting lines are captured before the default connection changes and written
        ' back in Finally, because the job makes the new database the default (checked below).
        Dim Settings = MySetting.GetAllLocalSettingLines()
        Try
            BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
            Using Main As New MainForm
                Main.Show()
                ' The start button is pressed after the answer returns, so the message boxes it
                ' opens are answered too.
                Dialogs.Run(Sub() TestDatabase.Click(Main.PictureBox1), Sub(Window) Window.BeginInvoke(Sub() Fill(Name, Backup)(Window)))
                ' Exactly two boxes, in this order: the scripts message, then the general success
                ' message.
                Assert.Equal({PelvaVel.My.Resources.MsgUploadSuccessforScripts, PelvaVel.My.Resources.SuccecfulAction}, Dialogs.Messages)
                Assert.Equal(Name, Main.CurrentCNN.DatabaseName)
                Assert.EndsWith("/" & Name, Main.CurrentBelroroDbLBL.Text)
                Assert.Equal(Name, BelroroSqlSetting.GetDefaultConnection(False).DatabaseName)
                ' The new database holds the backed-up data, changed by the transfer script.
                Assert.Equal(8L, CLng(Main.CurrentCNN.ExecuteScalar("select v from carried")))
                Assert.True(File.Exists(Path.Combine(DataDir, "mehrdata_" & Name & ".mdf")))
            End Using
            ' Detaching happens before Finally deletes the files, because the server keeps an
            ' attached database's files in use.
            BelroroSqlSetting.DetachDB(TestDatabase.Server, Name)
        Finally
            MySetting.SaveAllLocalSettingLines(Settings)
            Directory.Delete(Scripts, True)
            Made.ForEach(AddressOf File.Delete)
        End Try
    End Sub

    <Fact>
    Public Sub MissingBackupFileEmptyNameOrTakenNameKeepsTheDialogOpen()
        Dim Cnn = TestDatabase.Create()
        Dim DataDir = Path.GetDirectoryName(Cnn.PhyisicalName)
        Dim Backup = Path.Combine(DataDir, Cnn.DatabaseName & ".MBK.Bak")
        ' An empty file is enough at the backup path, because each of the three cases is refused
        ' before a restore would read it.
        File.WriteAllText(Backup, "")
        ' The templates are there and the name's data file already exists.
        Dim Made As New List(Of String) From {Backup, Path.Combine(DataDir, "mehrdata_taken.mdf")}
        File.WriteAllText(Made(1), "")
        Made.AddRange(CopyTemplates(DataDir))
        Dim StillOpen As New List(Of Boolean)
        ' After each attempt, records whether the dialog is still visible with no DialogResult
        ' set. A closed dialog or one with a result records False.
        Dim Check = Sub(Window As Form) StillOpen.Add(Window.Visible AndAlso Window.DialogResult = DialogResult.None)
        Try
            Using Main As New MainForm
                Main.Show()
                Main.CurrentCNN = Cnn
                Dialogs.Run(Sub() TestDatabase.Click(Main.PictureBox1),
                            Sub(Window) Window.BeginInvoke(
                                Sub()
                                    ' Three refused inputs in one session: a backup path that does
                                    ' not exist, a name of only spaces, then "taken", whose
                                    ' mehrdata_taken.mdf already exists.
                                    Fill("x", Backup & ".missing")(Window)
                                    Check(Window)
                                    Fill("  ", Backup)(Window)
                                    Check(Window)
                                    Fill("taken", Backup)(Window)
                                    Check(Window)
                                    ' Closing the dialog ends its modal loop so that Dialogs.Run
                                    ' can return.
                                    Window.Close()
                                End Sub))
                Assert.Equal({True, True, True}, StillOpen)
                ' The taken name gives its one message, and no second box for the exception that
                ' carries control back.
                Assert.Equal({PelvaVel.My.Resources.EXCFileWithThisDatabaseNameExist}, Dialogs.Messages)
                ' No database was made, so the main window keeps the connection set before the
                ' dialog opened.
                Assert.Equal(Cnn.DatabaseName, Main.CurrentCNN.DatabaseName)
            End Using
        Finally
            Made.ForEach(AddressOf File.Delete)
        End Try
    End Sub
End Class
