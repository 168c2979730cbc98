Imports System.Reflection
Imports UpdateFiles

Public Class UpdateFilesTests
    Private ReadOnly ProgramDir As String = Application.StartupPath
    Private ReadOnly SourceDir As String = Path.Combine(ProgramDir, "Update_Files", "BelroroFiles")

    ' Runs the wizard as the program does: the startup flag and log come from its command line,
    ' which under the test runner holds the runner's own arguments, so they are set in its fields.
    Private Function RunWizard(Flag As Boolean, Log As String) As WizardCopyFile
        Dim Wizard As New WizardCopyFile()
        GetType(WizardCopyFile).GetField("ResDate", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Wizard, Flag)
        GetType(WizardCopyFile).GetField("ErrDataStr", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Wizard, Log)
        Wizard.Show()
        Dim Until = Now.AddSeconds(30)
        While Wizard.FilesProgressBar.Value < Wizard.FilesProgressBar.Maximum Or Wizard.FilesProgressBar.Maximum = 0
            Application.DoEvents()
            If Now > Until Then Exit While
        End While
        Application.DoEvents()
        Return Wizard
    End Function

    <Fact>
    Public Sub CopiesEveryUpdateFileAndShowsSuccess()
        Directory.CreateDirectory(SourceDir)
        File.WriteAllText(Path.Combine(SourceDir, "updated-one.txt"), "new 1")
        File.WriteAllText(Path.Combine(SourceDir, "updated-two.txt"), "new 2")
        File.WriteAllText(Path.Combine(ProgramDir, "updated-one.txt"), "old")
        Dim Wizard = RunWizard(True, "")
        Try
            Assert.Equal("new 1", File.ReadAllText(Path.Combine(ProgramDir, "updated-one.txt")))
            Assert.Equal("new 2", File.ReadAllText(Path.Combine(ProgramDir, "updated-two.txt")))
            Assert.True(Wizard.CompletionWizardPage1.Visible)
            Assert.Equal(UpdateFiles.My.Resources.SuccecfulAction, Wizard.CompletionWizardPage1.Text)
            Assert.False(Wizard.Errormemo.Visible)
        Finally
            Wizard.Close()
            File.Delete(Path.Combine(ProgramDir, "updated-one.txt"))
            File.Delete(Path.Combine(ProgramDir, "updated-two.txt"))
            Directory.Delete(Path.Combine(ProgramDir, "Update_Files"), True)
        End Try
    End Sub

    <Fact>
    Public Sub FalseFlagShowsTheErrorPageWithTheEarlierLog()
        Directory.CreateDirectory(SourceDir)
        File.WriteAllText(Path.Combine(SourceDir, "updated-three.txt"), "new 3")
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
End Class
