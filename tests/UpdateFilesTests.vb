Imports System.Reflection
Imports UpdateFiles

''' <summary>
''' Runs the update wizard inside the test process and checks both the files it copies from
''' Update_Files\BelroroFiles into the program folder and what its completion page shows.
''' </summary>
Public Class UpdateFilesTests
    Private ReadOnly ProgramDir As String = Application.StartupPath
    Private ReadOnly SourceDir As String = Path.Combine(ProgramDir, "Update_Files", "BelroroFiles")

    ' Runs the wizard as the program does: the startup flag and log come from its command line,
    ' which under the test runner holds the runner's own arguments, so they are set in its fields.
    Private Function RunWizard(Flag As Boolean, Log As String) As WizardCopyFile
        Dim Wizard As New WizardCopyFile()
        GetType(WizardCopyFile).GetField("IsSuccess", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Wizard, Flag)
        GetType(WizardCopyFile).GetField("ErrDataStr", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Wizard, Log)
        Wizard.Show()
        ' Keeps the message loop running until the completion page shows, for at most 30 seconds.
        ' On timeout it still returns, so the asserts fail instead of the test hanging.
        Dim Until = Now.AddSeconds(30)
        While Not Wizard.CompletionWizardPage1.Visible
            Application.DoEvents()
            If Now > Until Then Exit While
        End While
        ' One more pass of the message loop after the page shows, so work queued behind it is
        ' handled before the asserts read the form.
        Application.DoEvents()
        Return Wizard
    End Function

    <Fact>
    Public Sub CopiesEveryUpdateFileAndShowsSuccess()
        Directory.CreateDirectory(SourceDir)
        File.WriteAllText(Path.Combine(SourceDir, "updated-one.txt"), "new 1")
        File.WriteAllText(Path.Combine(SourceDir, "updated-two.txt"), "new 2")
        ' Only the first file already exists in the program folder, so the test covers both
        ' overwriting an installed file and creating a new one.
        File.WriteAllText(Path.Combine(ProgramDir, "updated-one.txt"), "old")
        Dim Wizard = RunWizard(True, "")
        Try
            Assert.Equal("new 1", File.ReadAllText(Path.Combine(ProgramDir, "updated-one.txt")))
            Assert.Equal("new 2", File.ReadAllText(Path.Combine(ProgramDir, "updated-two.txt")))
            Assert.True(Wizard.CompletionWizardPage1.Visible)
            Assert.Equal(UpdateFiles.My.Resources.SuccecfulAction, Wizard.CompletionWizardPage1.Text)
            ' On success the error memo stays hidden and the page carries the success text.
            Assert.False(Wizard.Errormemo.Visible)
        Finally
            Wizard.Close()
            File.Delete(Path.Combine(ProgramDir, "updated-one.txt"))
            File.Delete(Path.Combine(ProgramDir, "updated-two.txt"))
            ' Deleting recursively also removes BelroroFiles and the update files inside it.
            Directory.Delete(Path.Combine(ProgramDir, "Update_Files"), True)
        End Try
    End Sub

    <Fact>
    Public Sub FalseFlagShowsTheErrorPageWithTheEarlierLog()
        Directory.CreateDirectory(SourceDir)
        File.WriteAllText(Path.Combine(SourceDir, "updated-three.txt"), "new 3")
        ' A false flag sends the wizard to the error page even though the copy itself could
        ' succeed, and the passed log text is shown in the memo.
        Dim Wizard = RunWizard(False, "script 2.sql failed")
        Try
            Assert.True(Wizard.CompletionWizardPage1.Visible)
            Assert.True(Wizard.Errormemo.Visible)
            Assert.Contains("script 2.sql failed", Wizard.Errormemo.Text)
        Finally
            Wizard.Close()
            File.Delete(Path.Combine(ProgramDir, "updated-three.txt"))
            Directory.Delete(Path.Combine(ProgramDir, "Update_Files"), True)
        End Try
    End Sub

    <Fact>
    Public Sub UnreadableUpdateFileKeepsTheInstalledOneAndAMissingFolderShowsTheErrorPage()
        Directory.CreateDirectory(SourceDir)
        File.WriteAllText(Path.Combine(SourceDir, "updated-four.txt"), "new 4")
        File.WriteAllText(Path.Combine(ProgramDir, "updated-four.txt"), "old 4")
        Try
            ' Another program holds the update file, so it can't be read.
            Using Held As New FileStream(Path.Combine(SourceDir, "updated-four.txt"), FileMode.Open, FileAccess.Read, FileShare.None)
                Using Wizard = RunWizard(True, "")
                    Assert.True(Wizard.Errormemo.Visible)
                    ' The memo names the file that could not be read.
                    Assert.Contains("updated-four.txt", Wizard.Errormemo.Text)
                End Using
            End Using
            ' Once the file is released, the installed copy still holds its old content, so a
            ' failed read does not overwrite the target.
            Assert.Equal("old 4", File.ReadAllText(Path.Combine(ProgramDir, "updated-four.txt")))

            ' With the whole update folder gone, the wizard shows the operation-error text and
            ' names the missing BelroroFiles folder.
            Directory.Delete(Path.Combine(ProgramDir, "Update_Files"), True)
            Using Wizard = RunWizard(True, "")
                Assert.Equal(UpdateFiles.My.Resources.UpdateOperationErr, Wizard.CompletionWizardPage1.Text)
                Assert.Contains("BelroroFiles", Wizard.Errormemo.Text)
            End Using
        Finally
            File.Delete(Path.Combine(ProgramDir, "updated-four.txt"))
            ' The folder may already have been deleted by the second half of the test, so it is
            ' checked first.
            If Directory.Exists(Path.Combine(ProgramDir, "Update_Files")) Then Directory.Delete(Path.Combine(ProgramDir, "Update_Files"), True)
        End Try
    End Sub
End Class
