Imports PelvaVel
Imports PelvaVel.MySqlServer

''' <summary>Choosing the connection: MainForm's ServerSelectIMG opens ServerSelectForm.CustomShow.</summary>
Public Class ServerSelectTests
    Implements IDisposable

    Private ReadOnly SettingFile As String = Path.Combine(Application.StartupPath, "setting.ini")
    Private ReadOnly SavedSettings As String() = If(File.Exists(SettingFile), File.ReadAllLines(SettingFile), Nothing)

    Public Sub New()
        File.Delete(SettingFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Later tests need the program's own login, whatever a failed test left.
        MyConnection.R_ConnectionUserName = "bastanuser"
        MyConnection.R_ConnectionUserPass = BelroroSqlSetting.mehruserpass
        If SavedSettings Is Nothing Then File.Delete(SettingFile) Else File.WriteAllLines(SettingFile, SavedSettings)
    End Sub

    Friend Shared Sub DropDown(Box As ComboBox)
        GetType(ComboBox).GetMethod("OnDropDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
    End Sub

    ''' <summary>Takes the dialog through Steps after the answering tick returns, so that the message boxes they open are answered too.</summary>
    Private Shared Function Answer(Steps As Action(Of ServerSelectForm)) As Action(Of Form)
        Return Sub(F) F.BeginInvoke(Sub() Steps(DirectCast(F, ServerSelectForm)))
    End Function

    ''' <summary>Types a database on the test server and presses OK; a dialog still open after OK is cancelled.</summary>
    Private Shared Function Choose(Database As String) As Action(Of Form)
        Return Answer(Sub(Dialog)
                   Dialog.CompuresBox.Text = "."
                   Dialog.ServersBox.Text = TestDatabase.Server
                   Dialog.DatabasesBox.Text = Database
                   Dialog.ConnectionTimeOutTxt.EditValue = 5 ' SqlClient retries a missing database after 10 s only when the timeout leaves room
                   TestDatabase.Click(Dialog.OKBTN)
                   If Dialog.Visible Then TestDatabase.Click(Dialog.CancelBtn)
               End Sub)
    End Function

    Private Shared Function RecentLines() As String()
        Return MySetting.GetAllLocalSettingLines.Where(Function(L) L.StartsWith("0*/cnnstring")).ToArray
    End Function

    ''' <summary>Gives the program's SQL login another password, so that it can't log in.</summary>
    Private Shared Sub SpoilProgramLogin()
        Dim Cmd As New CustomCommand("sp_password", New MyConnection(".", TestDatabase.Server, "master", 30, True))
        Cmd.Parameters("@old", Nothing, "@new", "not-the-program's", "@loginame", "bastanuser")
        Cmd.Execute()
        Cmd.Dispose()
        CustomCommand.ClearAllPools()
    End Sub

    <Fact>
    Public Sub ChosenDatabaseGoesToTheTopOfTheRecentListAndNamesTheMainWindow()
        Dim Old = TestDatabase.Create(), Chosen = TestDatabase.Create()
        BelroroSqlSetting.SaveAsDefaultCnnString(Old.CnnStringDisplay)
        Dim Listed As New List(Of String), Recent As New List(Of String), Computers As New List(Of String)
        Using Main As New MainForm
            Main.Show()
            Dialogs.Run(Sub() TestDatabase.Click(Main.ServerSelectIMG),
                        Answer(Sub(Dialog)
                            ' The computer list fills on its own, before any server list; the stand-in answers as this computer.
                            DropDown(Dialog.CompuresBox)
                            Computers.AddRange(Dialog.CompuresBox.Items.Cast(Of Object).Select(Function(I) I.ToString))
                            Dialog.CompuresBox.Text = "."
                            Dialog.ServersBox.Text = TestDatabase.Server
                            DropDown(Dialog.DatabasesBox)
                            Listed.AddRange(Dialog.DatabasesBox.Items.Cast(Of Object).Select(Function(I) I.ToString))
                            Dialog.DatabasesBox.SelectedIndex = Dialog.DatabasesBox.Items.IndexOf(Chosen.DatabaseName)
                            TestDatabase.Click(Dialog.OKBTN)
                        End Sub))
            Assert.Contains(Environment.MachineName, Computers)
            Assert.Contains(Chosen.DatabaseName, Listed)
            Assert.DoesNotContain("master", Listed)
            Assert.Equal("./sqlexpress/" & Chosen.DatabaseName, Main.CurrentBelroroDbLBL.Text)
            Dim ChosenText = "data source=.\sqlexpress;initial catalog=" & Chosen.DatabaseName & ";connect timeout=15"
            Assert.Equal({"0*/cnnstring00/*" & ChosenText, "0*/cnnstring01/*" & Old.CnnStringDisplay}, RecentLines)

            ' The next opening lists them; picking the older one fills the fields and puts it back on top, once.
            Dialogs.Run(Sub() TestDatabase.Click(Main.ServerSelectIMG),
                        Answer(Sub(Dialog)
                            Recent.AddRange(Dialog.RecentConfigBox.Items.Cast(Of Object).Select(Function(I) I.ToString))
                            Dialog.RecentConfigBox.SelectedIndex = 1
                            TestDatabase.Click(Dialog.OKBTN)
                        End Sub))
            Assert.Equal({ChosenText, Old.CnnStringDisplay}, Recent)
            Assert.Equal({"0*/cnnstring00/*" & Old.CnnStringDisplay, "0*/cnnstring01/*" & ChosenText}, RecentLines)
            Assert.Equal("./sqlexpress/" & Old.DatabaseName, Main.CurrentBelroroDbLBL.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OkMakesTheProgramLoginWithWindowsThenWithSaAndFailsOnAMissingDatabase()
        Dim Cnn = TestDatabase.Create()
        BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
        Using Main As New MainForm
            Main.Show()
            SpoilProgramLogin()
            Dialogs.Run(Sub() TestDatabase.Click(Main.ServerSelectIMG), Choose(Cnn.DatabaseName))
            Assert.Empty(Dialogs.Messages)
            Assert.Equal("bastanuser", MyConnection.R_ConnectionUserName)
            Assert.Equal(MyConnection.ConectionConectivityEnum.Ok, Main.CurrentCNN.TestConectivity)

            ' With no Windows login to be had, the sa login makes it.
            SpoilProgramLogin()
            Dim NtlmUsers = Environment.GetEnvironmentVariable("NTLM_USER_FILE")
            Environment.SetEnvironmentVariable("NTLM_USER_FILE", Path.Combine(Application.StartupPath, "no-such-file"))
            Try
                Dialogs.Run(Sub() TestDatabase.Click(Main.ServerSelectIMG), Choose(Cnn.DatabaseName))
            Finally
                Environment.SetEnvironmentVariable("NTLM_USER_FILE", NtlmUsers)
                CustomCommand.ClearAllPools() ' the failed Windows login's pool would keep failing for seconds
            End Try
            Assert.Equal(1, Dialogs.Messages.Count)
            Assert.StartsWith(PelvaVel.My.Resources.CannotCreateBelroroUser, Dialogs.Messages(0))
            ' sa only made the program's login: the program goes on with its own.
            Assert.Equal("bastanuser", MyConnection.R_ConnectionUserName)
            Assert.Equal(BelroroSqlSetting.mehruserpass, MyConnection.R_ConnectionUserPass)
            Assert.Equal(MyConnection.ConectionConectivityEnum.Ok, Main.CurrentCNN.TestConectivity)

            ' No login opens a database that isn't there: the dialog says so and stays open.
            Dialogs.Run(Sub() TestDatabase.Click(Main.ServerSelectIMG), Choose("nosuchdb"))
            Assert.Equal({PelvaVel.My.Resources.ErrMSGNoAvailableConnection}, Dialogs.Messages)
            Assert.Equal(Cnn.DatabaseName, Main.CurrentCNN.DatabaseName)
            Assert.Equal("./sqlexpress/" & Cnn.DatabaseName, Main.CurrentBelroroDbLBL.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RemovingARecentEntryWorksButTheDefaultIsRefused()
        Dim First = TestDatabase.Create(), Second = TestDatabase.Create()
        BelroroSqlSetting.SaveAsDefaultCnnString(Second.CnnStringDisplay)
        BelroroSqlSetting.SaveAsDefaultCnnString(First.CnnStringDisplay)
        Dim Remaining As New List(Of String)
        Using Main As New MainForm
            Main.Show()
            Dialogs.Run(Sub() TestDatabase.Click(Main.ServerSelectIMG),
                        Answer(Sub(Dialog)
                            Dialog.RecentConfigBox.SelectedIndex = 1
                            TestDatabase.Click(Dialog.RemoveFromListBtn)
                            Dialog.RecentConfigBox.SelectedIndex = 0
                            TestDatabase.Click(Dialog.RemoveFromListBtn)
                            Remaining.AddRange(Dialog.RecentConfigBox.Items.Cast(Of Object).Select(Function(I) I.ToString))
                            TestDatabase.Click(Dialog.CancelBtn)
                        End Sub))
            Assert.Equal({PelvaVel.My.Resources.ErrMsgDefaultConnectionStrCantRemove}, Dialogs.Messages)
            Assert.Equal({First.CnnStringDisplay}, Remaining)
            Assert.Equal({"0*/cnnstring00/*" & First.CnnStringDisplay}, RecentLines)
            Assert.Equal(First.DatabaseName, Main.CurrentCNN.DatabaseName)
        End Using
    End Sub
End Class
