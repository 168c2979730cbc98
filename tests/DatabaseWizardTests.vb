Imports PelvaVel
Imports PelvaVel.MySqlServer

''' <summary>The main window's database search wizard (DatabaseSelectionWizardBTN → SelectDbWizardForm).</summary>
Public Class DatabaseWizardTests
    <Fact>
    Public Sub WizardReportsThatItFoundNothingAndKeepsTheDefaultConnection()
        Dim Settings = MySetting.GetAllLocalSettingLines()
        Using Main As New MainForm
            Main.Show()
            ' Mono has no SQL Server enumeration, so the search finds no server; picking then has
            ' nothing to pick.
            Dialogs.Run(Sub() TestDatabase.Click(Main.DatabaseSelectionWizardBTN),
                        Sub(Window) Window.BeginInvoke(
                            Sub()
                                Dim Wizard = DirectCast(Window, SelectDbWizardForm)
                                Wizard.ServerTxt.Text = Environment.MachineName
                                Wizard.SearchBtn.PerformClick()
                                Wizard.SelectBtn.PerformClick()
                                Wizard.Close()
                            End Sub))
        End Using
        Assert.Equal({PelvaVel.My.Resources.SelectWizardStepByStepErr, PelvaVel.My.Resources.SelectWizardStepByStepErr}, Dialogs.Messages)
        Assert.Equal(Settings, MySetting.GetAllLocalSettingLines())
    End Sub

    <Fact>
    Public Sub FillBelroroDatabasesListsOnlyProductDatabases()
        Dim Product = TestDatabase.Create()
        Dim Plain = "plain" & Product.DatabaseName
        Dim Mdf = Path.Combine(Application.StartupPath, "testdata", Plain & ".mdf")
        File.Copy(Path.Combine(Application.StartupPath, "data", "emptydata.mdf"), Mdf)
        BelroroSqlSetting.AttachDB(TestDatabase.Server, Plain, Mdf)
        Try
            Dim Found = SqlEnginesInfo.FillBelroroDatabases(".", TestDatabase.Server, False).Select(Function(Db) Db.ComputerName & "\" & Db.SqlInstance & "\" & Db.DBName)
            Assert.Contains(".\" & TestDatabase.Server & "\" & Product.DatabaseName, Found)
            Assert.DoesNotContain(".\" & TestDatabase.Server & "\" & Plain, Found)
        Finally
            BelroroSqlSetting.DetachDB(TestDatabase.Server, Plain)
            File.Delete(Mdf)
        End Try
    End Sub
End Class
