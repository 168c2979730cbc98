Imports PelvaVel
Imports PelvaVel.MySqlServer

''' <summary>The main window's database search wizard (DatabaseSelectionWizardBTN → SelectDbWizardForm).</summary>
Public Class DatabaseWizardTests
    ''' <summary>Opens the wizard from the main window, searches for Server and, when Pick is in the list, selects it.</summary>
    Private Shared Function Search(Main As MainForm, Server As String, Pick As String) As List(Of String)
        ' This list is filled inside the dialog callback and returned once Run has ended.
        Dim Listed As New List(Of String)
        Dialogs.Run(Sub() TestDatabase.Click(Main.DatabaseSelectionWizardBTN),
                    Sub(Window) Window.BeginInvoke(
                        Sub()
                            Dim Wizard = DirectCast(Window, SelectDbWizardForm)
                            Wizard.ServerTxt.Text = Server
                            Wizard.SearchBtn.PerformClick()
                            Listed.AddRange(Wizard.DatabasesList.Items.Cast(Of String))
                            ' When Pick is not listed, for example "" for an unreachable server,
                            ' Select is pressed with nothing chosen.
                            If Listed.Contains(Pick) Then Wizard.DatabasesList.SelectedItem = Pick
                            Wizard.SelectBtn.PerformClick()
                            ' The form is closed only when Select left it open; otherwise the
                            ' modal wizard would keep Run from returning.
                            If Wizard.Visible Then Wizard.Close()
                        End Sub))
        Return Listed
    End Function

    <Fact>
    Public Sub WizardListsThisComputersProductDatabasesAndMakesThePickedOneTheDefault()
        ' A database the server can't open, listed before the product database, is passed over.
        Dim Broken = "broken" & (Now.Ticks \ 10000 Mod 1000000)
        Dim BrokenMdf = Path.Combine(Application.StartupPath, "testdata", Broken & ".mdf")
        Directory.CreateDirectory(Path.GetDirectoryName(BrokenMdf))
        File.WriteAllText(BrokenMdf, "not a database")
        ' A text file attached as a database: the server lists it but cannot open it.
        BelroroSqlSetting.AttachDB(TestDatabase.Server, Broken, BrokenMdf)
        Dim Product = TestDatabase.Create()
        ' Plain is a copy of the empty template, which is not a product database, so the wizard
        ' must leave it out.
        Dim Plain = "plain" & Product.DatabaseName
        Dim Mdf = Path.Combine(Application.StartupPath, "testdata", Plain & ".mdf")
        File.Copy(Path.Combine(Application.StartupPath, "data", "emptydata.mdf"), Mdf)
        BelroroSqlSetting.AttachDB(TestDatabase.Server, Plain, Mdf)
        ' Picking a database saves a new default connection, so the local settings are restored in
        ' Finally.
        Dim Settings = MySetting.GetAllLocalSettingLines()
        Try
            Using Main As New MainForm
                Main.Show()
                ' The stand-in answers the server search as this computer's SQLEXPRESS instance.
                Dim Found = Environment.MachineName & "\SQLEXPRESS\"
                Dim Listed = Search(Main, Environment.MachineName, Found & Product.DatabaseName)
                Assert.Contains(Found & Product.DatabaseName, Listed)
                Assert.DoesNotContain(Found & Plain, Listed)
                Assert.Empty(Dialogs.Messages)
                Assert.Equal(Product.DatabaseName, BelroroSqlSetting.GetDefaultConnection(False).DatabaseName)
                ' The main window's label shows the same path with forward slashes.
                Assert.Equal(Environment.MachineName & "/SQLEXPRESS/" & Product.DatabaseName, Main.CurrentBelroroDbLBL.Text)
            End Using
        Finally
            MySetting.SaveAllLocalSettingLines(Settings)
            ' Each database is detached before its file is deleted.
            BelroroSqlSetting.DetachDB(TestDatabase.Server, Plain)
            File.Delete(Mdf)
            BelroroSqlSetting.DetachDB(TestDatabase.Server, Broken)
            File.Delete(BrokenMdf)
        End Try
    End Sub

    <Fact>
    Public Sub ServerNotOnTheNetworkIsReportedAndKeepsTheDefaultConnection()
        Dim Settings = MySetting.GetAllLocalSettingLines()
        Using Main As New MainForm
            Main.Show()
            ' The unknown computer lists nothing, and the error message appears twice during the
            ' run.
            Assert.Empty(Search(Main, "nosuchcomputer", ""))
        End Using
        Assert.Equal({PelvaVel.My.Resources.SelectWizardStepByStepErr, PelvaVel.My.Resources.SelectWizardStepByStepErr}, Dialogs.Messages)
        ' A failed search must leave the local settings exactly as they were.
        Assert.Equal(Settings, MySetting.GetAllLocalSettingLines())
    End Sub
End Class
