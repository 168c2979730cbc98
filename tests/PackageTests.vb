Imports PelvaVel
Imports PelvaVel.MySqlServer
Imports Layouts = PelvaVel.PackageUpdatesform.GridLayout

''' <summary>The package import dialog as the main window's PackageIMG opens it.</summary>
Public Class PackageTests
    Implements IDisposable

    ''' <summary>
    ''' Now.Ticks gives each instance its own folder. xUnit builds a new instance for each test, so
    ''' the constructor and Dispose bracket every test.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "pkgtest" & Now.Ticks)
    Private ReadOnly Main As MainForm
    ' The windows the program leaves undisposed; Mono fails to finalize them at exit.
    Private ReadOnly Opened As New List(Of Form)

    Public Sub New()
        Dim Cnn = TestDatabase.Create()
        BelroroSqlSetting.SaveAsDefaultCnnString(Cnn.CnnStringDisplay)
        Main = New MainForm
        Main.Show()
        ' A package: one script, a grid layout of id 12, a print layout of id 7, a filter of layout 5.
        Directory.CreateDirectory(Folder)
        File.WriteAllText(Path.Combine(Folder, "1_script.sql"), "INSERT INTO DatabaseSettings (KeyName, UserId, KeyValue) VALUES ('pkgtest', 0, 'x')")
        File.WriteAllText(Path.Combine(Folder, "sql.txt"), "script notes")
        ' The extension carries the target and id: ".12" is a grid layout of id 12, ".p7" a print
        ' layout of id 7, ".f5" a filter of layout 5. The file's base name becomes the stored
        ' layout name.
        File.WriteAllText(Path.Combine(Folder, "orders.12"), "<grid/>")
        File.WriteAllText(Path.Combine(Folder, "invoice.p7"), "<print/>")
        File.WriteAllText(Path.Combine(Folder, "big.f5"), "/*Big orders/*" & vbCrLf & "Amount" & vbCrLf & "Amount" & vbCrLf & "[Amount] > 100" & vbCrLf)
        ' A filter with no header line takes its file's name as its title.
        File.WriteAllText(Path.Combine(Folder, "recent.f5"), "Name" & vbCrLf & "Name" & vbCrLf & "[Name] LIKE 'A%'" & vbCrLf)
        ' Three 4×4 bitmaps named lay, lay1 and lay2 are the preview pictures the viewer steps
        ' through in the preview test.
        For Each Name In {"lay.bmp", "lay1.bmp", "lay2.bmp"}
            Using Picture As New Drawing.Bitmap(4, 4)
                Picture.Save(Path.Combine(Folder, Name), Drawing.Imaging.ImageFormat.Bmp)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Windows the dialogs left open are disposed before the main window. Then the package folder
    ''' and the scriptlog.htm written into the program folder are removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Opened.ForEach(Sub(Window) Window.Dispose())
        Main.Dispose()
        Directory.Delete(Folder, True)
        File.Delete(Path.Combine(Application.StartupPath, "scriptlog.htm"))
    End Sub

    ''' <summary>Opens the dialog from the main window; Answer works it, then it is closed.</summary>
    Private Sub OpenDialog(Answer As Action(Of PackageUpdatesform), ParamArray More As Action(Of Form)())
        ' Assertions inside Answer throw on the dialog's message loop. They are caught here and
        ' rethrown after Dialogs.Run returns, so the test fails cleanly.
        Dim Failure As Exception = Nothing
        ' Answer runs from the dialog's own message loop, so Dialogs answers the windows it opens.
        Dim Work As Action(Of Form) =
            Sub(Window)
                Opened.Add(Window)
                Window.BeginInvoke(
                    Sub()
                        Try
                            Answer(DirectCast(Window, PackageUpdatesform))
                        Catch ex As Exception
                            Failure = ex
                        End Try
                        ' Close is outside the Try, so the dialog closes and Dialogs.Run returns
                        ' even when Answer fails.
                        Window.Close()
                    End Sub)
            End Sub
        ' Work is placed ahead of the handlers in More, which answer the windows the package
        ' dialog opens.
        Dialogs.Run(Sub() TestDatabase.Click(Main.PackageIMG), {Work}.Concat(More).ToArray)
        If Failure IsNot Nothing Then Throw New Exception("in the dialog", Failure)
    End Sub

    ''' <summary>Grid layouts of id 12, print layouts of id 7 and filter rows of layout 5 (two filters of one row each).</summary>
    Private Shared Function Counts() As Integer()
        Dim Cmd As New CustomCommand("StpListGridLayoutFilter")
        Cmd.Parameters("@LayoutId", 5)
        Dim Filters = Cmd.Fill
        Cmd.Dispose()
        ' Row counts in a fixed order (grid, print, filter) so snapshots compare as whole arrays.
        Return {Layouts.LayoutsList(12).Rows.Count, Layouts.PrintLayoutsList(7, True).Rows.Count, Filters.Rows.Count}
    End Function

    <Fact>
    Public Sub ImportCountsThePackageAndAddsNewOnlyOrReplaces()
        Dim Seen As New List(Of Integer())
        OpenDialog(
            Sub(Frm)
                Frm.PackagePath.Text = Folder
                ' The script count is 1 because sql.txt only supplies the notes. The filter count
                ' is 2, one for each .f5 file.
                Assert.Equal({"1", "1", "1", "2"}, {Frm.SqlQtyLbl.Text, Frm.GridLayQtyLbl.Text, Frm.PrintLayQtyLbl.Text, Frm.FilterQtyLbl.Text})
                Assert.True(Frm.SqlUpdateChk.Checked And Frm.GridLayChk.Checked And Frm.PrintLayChk.Checked And Frm.FilterChk.Checked And Frm.OkBtn.Enabled)
                Assert.Equal("script notes", Frm.SqlUpdateDesciptionTxt.Text)
                Frm.OkBtn.PerformClick()
                ' The first press uses the default choices and imports everything, including the
                ' script. This gives the snapshot {1, 1, 2}.
                Seen.Add(Counts())
                ' Unchecking the script option means the later presses import only layouts and
                ' filters.
                Frm.SqlUpdateChk.Checked = False
                ' The options come in sets of New, Add and Replace, each covering grid, print and
                ' filter. A press follows the third option of each set, which adds three more
                ' snapshots.
                For Each Opt In {Frm.LayNewOpt, Frm.PrintNewOpt, Frm.FilterNewOpt, Frm.LayAddOpt, Frm.PrintAddOpt, Frm.FilterAddOpt, Frm.LayRepOpt, Frm.PrintRepOpt, Frm.FilterRepOpt}
                    Opt.Checked = True
                    ' A set of three options is complete once its filter option is chosen.
                    If Opt.Name.StartsWith("Filter") Then Frm.OkBtn.PerformClick() : Seen.Add(Counts())
                Next
            End Sub)
        ' Add, then New only skips the existing names, Add adds again, Replace leaves one of each.
        Assert.Equal({({1, 1, 2}), ({1, 1, 2}), ({2, 2, 4}), ({1, 1, 2})}, Seen)
        ' Only the first box is checked: the scripts message from the first press.
        Assert.Equal(PelvaVel.My.Resources.MsgUploadSuccessforScripts, Dialogs.Messages(0))
        Dim Stored = Layouts.LayoutsList(12).Rows(0)
        Assert.Equal("orders", Stored("LayoutName"))
        ' The layout's XML column holds the package file's bytes unchanged.
        Assert.Equal(IO.File.ReadAllBytes(Path.Combine(Folder, "orders.12")), Stored("XmlData"))
        Assert.Equal("invoice", Layouts.PrintLayoutsList(7, False).Rows(0)("LayoutName"))
        Dim Cmd As New CustomCommand("StpListGridLayoutFilter")
        Cmd.Parameters("@LayoutId", 5)
        ' Single fails if Replace left more than one "Big orders" row for layout 5.
        Dim Filter = Cmd.Fill.Select("DisplayText = 'Big orders'").Single
        Cmd.Dispose()
        Assert.Equal({"Amount", "Big orders", "[Amount] > 100"}, {Filter("Field"), Filter("DisplayText"), Filter("FilterText")})
    End Sub

    <Fact>
    Public Sub AFailingScriptIsLoggedAndStopsTheImport()
        ' A second script is added that fails on the server. Only this script is expected in the
        ' log.
        File.WriteAllText(Path.Combine(Folder, "2_bad.sql"), "SELECT * FROM NoSuchTable")
        Dim Logged As New List(Of String)
        Dim SaveLog As Action(Of Form) =
            Sub(Window)
                Dim Log = DirectCast(Window, SqlUpdateLog)
                Opened.Add(Log)
                ' The log's rows come from the grid's data source, a Collection of ScriptResault,
                ' and only the script names are kept.
                Logged.AddRange(DirectCast(Log.GridControl1.DataSource, Collection).Cast(Of ScriptResault).Select(Function(R) R.ScriptName))
                ' The press is queued with BeginInvoke so that it runs on the log window's own
                ' message loop after the handler returns.
                Log.BeginInvoke(Sub() Log.Button2.PerformClick())
            End Sub
        OpenDialog(Sub(Frm)
                       Frm.PackagePath.Text = Folder
                       Frm.OkBtn.PerformClick()
                   End Sub, SaveLog)
        Assert.Equal({"2_bad.sql"}, Logged)
        Assert.Contains(PelvaVel.My.Resources.MsgUploadSuccessforScriptsButSomeErrors, Dialogs.Messages)
        Assert.Contains("2_bad.sql", File.ReadAllText(Path.Combine(Application.StartupPath, "scriptlog.htm")))
        ' The fixture is fresh for each test, so zeros show that no layouts or filters were
        ' imported after the failing script.
        Assert.Equal({0, 0, 0}, Counts())
    End Sub

    <Fact>
    Public Sub PreviewShowsThePackagePicturesOneAtATime()
        Dim Shown As New List(Of String)
        Dim Browse As Action(Of Form) =
            Sub(Window)
                Dim Viewer = DirectCast(Window, LayImgViewerFrm)
                Shown.Add(Viewer.FileNameLBL.Text)
                Viewer.NextBtn.PerformClick() : Shown.Add(Viewer.FileNameLBL.Text)
                Viewer.NextBtn.PerformClick() : Shown.Add(Viewer.FileNameLBL.Text)
                Viewer.PreviousBtn.PerformClick() : Shown.Add(Viewer.FileNameLBL.Text)
                Shown.Add(Viewer.NextBtn.Enabled & "/" & (Viewer.PictureBox1.Image IsNot Nothing))
                Viewer.Close()
            End Sub
        OpenDialog(Sub(Frm)
                       ' The placeholder is captured before a path is set, so the test can tell
                       ' that the preview was replaced and later restored.
                       Dim Placeholder = Frm.GridLayImg.Image
                       Frm.PackagePath.Text = Folder
                       Assert.NotSame(Placeholder, Frm.GridLayImg.Image)
                       ' Clicking the grid image opens LayImgViewerFrm, which the Browse handler
                       ' answers.
                       TestDatabase.Click(Frm.GridLayImg)
                       ' A folder with no notes or pictures shows none of the first folder's.
                       Frm.PackagePath.Text = Directory.CreateDirectory(Path.Combine(Folder, "empty")).FullName
                       Assert.Same(Placeholder, Frm.GridLayImg.Image)
                       Assert.Null(Frm.GridLayImg.Tag)
                       Assert.Equal("", Frm.SqlUpdateDesciptionTxt.Text)
                   End Sub, Browse)
        ' Trace: lay.bmp, then Next gives lay1.bmp, Next gives lay2.bmp, and Previous returns to
        ' lay1.bmp. At that point NextBtn is enabled and a picture is shown.
        Assert.Equal({"lay.bmp", "lay1.bmp", "lay2.bmp", "lay1.bmp", "True/True"}, Shown)
    End Sub
End Class
