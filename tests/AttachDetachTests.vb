Imports PelvaVel
Imports PelvaVel.MySqlServer

''' <summary>Attaching and detaching: MainForm's AttachDetachIMG opens AttachDetachFrm.CustomShow.</summary>
Public Class AttachDetachTests
    Implements IDisposable

    ''' <summary>
    ''' Name is "attached" followed by the current time in milliseconds modulo one million, so runs
    ''' a few moments apart use different database and file names. For example, Ticks
    ''' 638000000123456789 \ 10000 gives 63800000012345, and Mod 1000000 leaves 12345, which makes
    ''' "attached12345".
    ''' </summary>
    Private ReadOnly Name As String = "attached" & (Now.Ticks \ 10000 Mod 1000000)
    ''' <summary>
    ''' The database file sits in testdata under the program folder and is named after the database,
    ''' so the detach dialog can be checked to show exactly this path.
    ''' </summary>
    Private ReadOnly Mdf As String = Path.Combine(Application.StartupPath, "testdata", Name & ".mdf")

    ''' <summary>
    ''' xUnit calls this on each test's own instance after the test ends, so the copied file is
    ''' removed even when an assertion fails.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Mdf)
    End Sub

    ''' <summary>Takes the dialog through Steps after the answering tick returns, so that the message boxes they open are answered too.</summary>
    Private Shared Function Answer(Steps As Action(Of AttachDetachFrm)) As Action(Of Form)
        ' BeginInvoke queues Steps on the dialog's UI thread and returns at once, so Dialogs' tick
        ' finishes first. Steps then runs inside the dialog's modal loop, and any message box it
        ' opens is a new modal window the ticker can answer (first button, once no answers are
        ' left).
        Return Sub(F) F.BeginInvoke(Sub() Steps(DirectCast(F, AttachDetachFrm)))
    End Function

    Private Shared Function Listed(Box As ComboBox) As List(Of String)
        ' Items are read only after ServerSelectTests.DropDown has run on the box, and they are
        ' turned into display strings so they can be compared with Name.
        ServerSelectTests.DropDown(Box)
        Return Box.Items.Cast(Of Object).Select(Function(I) I.ToString).ToList
    End Function

    <Fact>
    Public Sub AttachedFileIsListedAndConnectsThenDetachRemovesIt()
        Directory.CreateDirectory(Path.GetDirectoryName(Mdf))
        ' Attaching needs a real database file, so the empty template is copied under the test's
        ' own name; CreateDirectory does nothing when testdata already exists.
        File.Copy(Path.Combine(Application.StartupPath, "data", "emptydata.mdf"), Mdf)
        ' These are set inside the dialog callback and read after Dialogs.Run returns, so they are
        ' declared out here.
        Dim Before As List(Of String) = Nothing, After As List(Of String) = Nothing, Shown As String = Nothing
        Using Main As New MainForm
            Main.Show()
            Dialogs.Run(Sub() TestDatabase.Click(Main.AttachDetachIMG),
                        Answer(Sub(Dialog)
                                   Dialog.AttachServerNameBox.Text = TestDatabase.Server
                                   Dialog.AttachDatabaseTxt.Text = Name
                                   Dialog.DataPathTxt.Text = Mdf
                                   TestDatabase.Click(Dialog.AttachBtn)
                               End Sub))
            ' A successful attach shows no message box at all; the connectivity test then proves
            ' the server really opened the database under Name.
            Assert.Empty(Dialogs.Messages)
            Assert.Equal(MyConnection.ConectionConectivityEnum.Ok, New MyConnection(".", TestDatabase.Server, Name, 30, False).TestConectivity)

            Dialogs.Run(Sub() TestDatabase.Click(Main.AttachDetachIMG),
                        Answer(Sub(Dialog)
                                   Dialog.DetachServerBox.Text = TestDatabase.Server
                                   Before = Listed(Dialog.DetachDBNameBox)
                                   ' Before must contain Name, or IndexOf gives -1 and the combo
                                   ' ends up with no selection.
                                   Dialog.DetachDBNameBox.SelectedIndex = Before.IndexOf(Name)
                                   ' The first Button inside DetachPathTxt fills the box with the
                                   ' selected database's file, which must equal Mdf.
                                   TestDatabase.Click(Dialog.DetachPathTxt.Controls.OfType(Of Button).First)
                                   Shown = Dialog.DetachPathTxt.Text
                                   TestDatabase.Click(Dialog.DetachBtn)
                                   ' Read again after detaching, so Name must have left the
                                   ' server's list.
                                   After = Listed(Dialog.DetachDBNameBox)
                                   ' The ticker already knows this dialog and never closes it, so
                                   ' without this Close the modal dialog would not return and Run
                                   ' would hang.
                                   Dialog.Close()
                               End Sub))
            Assert.Equal({PelvaVel.My.Resources.SuccecfulAction}, Dialogs.Messages)
            Assert.Contains(Name, Before)
            Assert.Equal(Mdf, Shown)
            Assert.DoesNotContain(Name, After)
        End Using
    End Sub

    <Fact>
    Public Sub AttachDoesNothingWithAnEmptyFieldAndStaysOpenWhenTheAttachFails()
        Dim OpenAfterEmpty, OpenAfterFailure As Boolean
        Using Main As New MainForm
            Main.Show()
            Dialogs.Run(Sub() TestDatabase.Click(Main.AttachDetachIMG),
                        Answer(Sub(Dialog)
                                   Dialog.AttachServerNameBox.Text = TestDatabase.Server
                                   ' A whitespace-only name counts as empty: attach shows nothing
                                   ' and the dialog stays visible.
                                   Dialog.AttachDatabaseTxt.Text = "  "
                                   Dialog.DataPathTxt.Text = Path.Combine(Application.StartupPath, "data", "emptydata.mdf")
                                   TestDatabase.Click(Dialog.AttachBtn)
                                   OpenAfterEmpty = Dialog.Visible
                                   Dialog.AttachDatabaseTxt.Text = Name
                                   ' Mdf is never copied in this test, so this attach fails on a
                                   ' file that does not exist.
                                   Dialog.DataPathTxt.Text = Mdf
                                   TestDatabase.Click(Dialog.AttachBtn)
                                   OpenAfterFailure = Dialog.Visible
                                   Dialog.Close()
                               End Sub))
        End Using
        Assert.True(OpenAfterEmpty)
        Assert.True(OpenAfterFailure)
        ' Only the failed attach (no such file) says anything.
        Assert.Equal(1, Dialogs.Messages.Count)
        ' The failure message includes the path that could not be attached.
        Assert.Contains(Mdf, Dialogs.Messages(0))
    End Sub
End Class
