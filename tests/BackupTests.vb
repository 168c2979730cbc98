Imports PelvaVel
Imports PelvaVel.MySqlServer

Public Class BackupTests
    Implements IDisposable

    ''' <summary>
    ''' There are two folders because a backup is written to PathBox and, when PathBox2 is filled,
    ''' to that second folder as well.
    ''' </summary>
    Private ReadOnly Folder1 As String = Path.Combine(Application.StartupPath, "backup1")
    Private ReadOnly Folder2 As String = Path.Combine(Application.StartupPath, "backup2")

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test starts with both folders present
        ' and empty; Dispose deletes them with their contents.
        Directory.CreateDirectory(Folder1)
        Directory.CreateDirectory(Folder2)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder1, True)
        Directory.Delete(Folder2, True)
    End Sub

    ''' <summary>
    ''' Opens the backup dialog, fills it (Name replaces the offered file name when given), presses
    ''' BackUpBTN, gives its message box the answer and closes it; returns the file name used.
    ''' </summary>
    Private Shared Function BackUp(Cnn As MyConnection, Path1 As String, Path2 As String, Zip As Boolean, Optional Name As String = Nothing, Optional Answer As Action(Of Form) = Nothing) As String
        ' Fill is always the first answer. When no Name is given, it records the offered file name
        ' into the captured parameter, which is what the function returns after Run.
        Dim Fill = Sub(F As Form)
                       Dim B = DirectCast(F, BackupForm)
                       B.PathBox.Text = Path1
                       B.PathBox2.Text = Path2
                       B.CompressChk.Checked = Zip
                       ' Name is a parameter captured by the lambda, so the assignment here
                       ' changes the value that Return Name gives back.
                       If Name Is Nothing Then Name = B.FilenameBox.Text Else B.FilenameBox.Text = Name
                       ' Clicked after this answer returns, so the message boxes it opens get the next answer.
                       B.BeginInvoke(Sub()
                                         TestDatabase.Click(B.BackUpBTN)
                                         B.Close()
                                     End Sub)
                   End Sub
        ' The program that opens the dialog keeps its connection as the default one too (MainForm.CurrentCNN).
        CustomCommand.R_DefaultConnection = Cnn
        ' Fill answers the dialog and Answer, if given, answers the first message box. With no
        ' answers left, message boxes get their first button. The 7 and "tester" are the user id
        ' and name that the backup log records.
        Dialogs.Run(Sub() BackupForm.CustomShow(Cnn, Nothing, 7, "tester"), If(Answer Is Nothing, {Fill}, {Fill, Answer}))
        Return Name
    End Function

    <Fact>
    Public Sub ZippedBackupLandsInBothFoldersAndIsLogged()
        Dim Cnn = TestDatabase.Create()
        Dim Name = BackUp(Cnn, Folder1, Folder2, True)
        Assert.Equal({PelvaVel.My.Resources.BackupDoneSuccess}, Dialogs.Messages)
        ' The offered name is date and time digits in the shape the pattern spells out; its last
        ' part may have one or two digits.
        Assert.Matches("^\d{4}-\d\d-\d\d_\d\d-\d\d?$", Name)
        For Each Folder In {Folder1, Folder2}
            ' The zipped file unpacks to the database's backup: a SQLite file on the stand-in.
            Dim Unzipped = Path.Combine(Folder, "unzipped")
            ' Compressed backups get the .HBK.Bak extension; each copy is unpacked to prove it
            ' holds the database.
            myTools.IOTools.ZipFile(Path.Combine(Folder, Name & ".HBK.Bak"), Unzipped, IO.Compression.CompressionMode.Decompress)
            Assert.StartsWith("SQLite format 3", File.ReadAllText(Unzipped))
        Next
        ' The compressed backup must not leave its temp.bak behind in the program folder.
        Assert.False(File.Exists(myTools.IOTools.AppCurrentDir & "temp.bak"))
        Dim Cmd As New CustomCommand("select count(*) from BackUpLogs where UserID = 7 and UserName = 'tester' and IsSuccess = 1 and PathFile = @p", Cnn, CommandType.Text)
        ' The log stores the first folder's path joined with a backslash, not the second folder's.
        Cmd.Parameters("@p", Folder1 & "\" & Name & ".HBK.Bak")
        Assert.Equal(1, CInt(Cmd.ExecuteScalar))
        Cmd.Dispose()
    End Sub

    <Fact>
    Public Sub MissingFolderOrNameIsRefused()
        Dim Cnn = TestDatabase.Create()
        ' An empty second folder is allowed, but a missing first folder is refused with
        ' PathNotFound.
        BackUp(Cnn, Path.Combine(Folder1, "missing"), "", False)
        Assert.Equal({PelvaVel.My.Resources.PathNotFound}, Dialogs.Messages)
        BackUp(Cnn, Folder1, Path.Combine(Folder2, "missing"), False)
        Assert.Equal({PelvaVel.My.Resources.PathNotFound}, Dialogs.Messages)
        ' An empty string replaces the offered name, so the refusal is FileNotSelected.
        BackUp(Cnn, Folder1, Folder2, False, "")
        Assert.Equal({PelvaVel.My.Resources.FileNotSelected}, Dialogs.Messages)
        ' None of the three refusals may write anything to either folder.
        Assert.Empty(Directory.GetFiles(Folder1))
        Assert.Empty(Directory.GetFiles(Folder2))
    End Sub

    <Fact>
    Public Sub ExistingNameAsksBeforeOverwriting()
        Dim Cnn = TestDatabase.Create()
        ' Uncompressed backups use .MBK.Bak, so a backup named "daily" collides with this file.
        Dim Existing = Path.Combine(Folder1, "daily.MBK.Bak")
        File.WriteAllText(Existing, "old")
        ' "No" to the duplicate-name question must leave the old content untouched.
        BackUp(Cnn, Folder1, "", False, "daily", Dialogs.Press("No"))
        Assert.Equal({String.Format(PelvaVel.My.Resources.BackupDuplicateFileName, "daily")}, Dialogs.Messages)
        Assert.Equal("old", File.ReadAllText(Existing))
        ' "Yes" overwrites the file, and the success message that follows gets its first button.
        BackUp(Cnn, Folder1, "", False, "daily", Dialogs.Press("Yes"))
        Assert.Equal({String.Format(PelvaVel.My.Resources.BackupDuplicateFileName, "daily"), PelvaVel.My.Resources.BackupDoneSuccess}, Dialogs.Messages)
        Assert.StartsWith("SQLite format 3", File.ReadAllText(Existing))
    End Sub
End Class
