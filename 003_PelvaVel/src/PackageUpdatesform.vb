' Imports the folder-picker form that applies an update package: a folder holding .sql scripts,
' grid layout files with a numeric extension (".12"), print layout files named ".p<n>" and filter
' files named ".f<n>". When a folder is chosen, PackagePath_EditValueChanged counts each kind of
' file and ticks the matching boxes, and FillTextAndImages fills the notes and preview pictures.
' The previews' Tag carries the folder to the picture viewer. OkBtn_Click runs the SQL update
' first and only on success imports layouts and filters through the nested GridLayout class.
' CustomShow must set DefaultCnn before the dialog opens, since OK passes it on.
Imports System.IO
Imports Path_IO = System.IO

Public Class PackageUpdatesform
    ''' <summary>
    ''' Holds the placeholder picture from the designer. Both previews go back to it whenever the
    ''' path changes, before the new folder's pictures are read.
    ''' </summary>
    Dim DefaultIMG As Image
    ''' <summary>
    ''' Set only by CustomShow before ShowDialog; a form created any other way keeps Nothing here
    ''' and passes that to the update calls.
    ''' </summary>
    Dim DefaultCnn As MySqlServer.MyConnection

    Private Sub PackagePath_EditValueChanged(sender As Object, e As EventArgs) Handles PackagePath.EditValueChanged
        Dim CurrentPath As String = PackagePath.EditValue
        ' What the previous folder showed goes first: its notes, its previews (whose files are let
        ' go) and the viewer's folders. The new folder's files fill them again.
        SqlUpdateDesciptionTxt.Text = "" : LayCommentBox.Text = "" : PrintCommentBox.Text = "" : FilterCommentBox.Text = ""
        For Each Preview In {GridLayImg, PrintLayImg}
            Dim Shown As Image = Preview.Image
            Preview.Image = DefaultIMG
            If Shown IsNot Nothing And Shown IsNot DefaultIMG Then Shown.Dispose()
            Preview.Tag = Nothing
        Next
        ' For a missing or empty path the counts are blanked and OK is disabled, but the four
        ' check boxes keep whatever state the last valid folder gave them.
        If Directory.Exists(CurrentPath) Then
            SqlQtyLbl.Text = SqlQty(CurrentPath)
            GridLayQtyLbl.Text = GridLayQty(CurrentPath)
            PrintLayQtyLbl.Text = PrintLayQty(CurrentPath)
            FilterQtyLbl.Text = FilterQty(CurrentPath)

            ' The labels hold the counts just written, so Val turns "3" into 3; a kind is ticked
            ' only when at least one file of it exists, and the user can still change the ticks.
            SqlUpdateChk.Checked = Val(SqlQtyLbl.Text) > 0
            GridLayChk.Checked = Val(GridLayQtyLbl.Text) > 0
            PrintLayChk.Checked = Val(PrintLayQtyLbl.Text) > 0
            FilterChk.Checked = Val(FilterQtyLbl.Text) > 0
            FillTextAndImages(CurrentPath)
            OkBtn.Enabled = True
        Else
            OkBtn.Enabled = False
            SqlQtyLbl.Text = ""
            GridLayQtyLbl.Text = ""
            PrintLayQtyLbl.Text = ""
            FilterQtyLbl.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Counts only the top folder, matching the folder the SQL update is handed.
    ''' </summary>
    Private Function SqlQty(ByVal Path As String) As Integer
        Dim Files() As String = Directory.GetFiles(Path, "*.sql", SearchOption.TopDirectoryOnly)
        Return Files.Length
    End Function

    Private Function GridLayQty(ByVal Path As String) As Integer
        Dim Files() As String = Directory.GetFiles(Path, "*.*", SearchOption.TopDirectoryOnly)
        Dim Qty As Integer = 0
        Dim Extension As String
        For Each f As String In Files
            Extension = Path_IO.Path.GetExtension(f)
            ' Val reads the leading number of the extension, so ".12" gives 0.12 and counts, while
            ' ".txt", ".bmp" and ".0" give 0 and do not. UpdateGridLays uses the same test, so
            ' this is the number of files it will consider.
            If Val(Extension) > 0 Then
                Qty = Qty + 1
            End If
        Next
        Return Qty
    End Function

    Private Function PrintLayQty(ByVal Path As String) As Integer
        Dim Files() As String = Directory.GetFiles(Path, "*.p*", SearchOption.TopDirectoryOnly)
        Dim Qty As Integer = 0
        Dim Extension As String
        For Each f As String In Files
            ' ".p7" or ".P7" becomes "007", Val gives 7 and the file counts; "x.png" becomes
            ' "00ng", which Val reads as 0. UpdatePrintLays makes the same change, so both agree
            ' on which files are print layouts.
            Extension = Path_IO.Path.GetExtension(f.ToLower).Replace(".p", "00")
            If Val(Extension) > 0 Then
                Qty = Qty + 1
            End If
        Next
        Return Qty
    End Function

    Private Function FilterQty(ByVal Path As String) As Integer
        Dim Files() As String = Directory.GetFiles(Path, "*.f*", SearchOption.TopDirectoryOnly)
        Dim Qty As Integer = 0
        Dim Extension As String
        For Each f As String In Files
            ' Same scheme as PrintLayQty with ".f": ".f3" becomes "003" and counts, while a ".f"
            ' extension with no digits after it reads as 0.
            Extension = Path_IO.Path.GetExtension(f.ToLower).Replace(".f", "00")
            If Val(Extension) > 0 Then
                Qty = Qty + 1
            End If
        Next
        Return Qty
    End Function

    Private Sub FillTextAndImages(ByVal Path As String)
        ' The file names below are joined straight onto Path, so it must end with a separator.
        If Not Path.EndsWith(Path_IO.Path.DirectorySeparatorChar) Then
            Path = Path & Path_IO.Path.DirectorySeparatorChar
        End If
        ' Each note is read only if its file exists, so a missing note leaves the box empty as
        ' PackagePath_EditValueChanged left it.
        If System.IO.File.Exists(Path & "sql.txt") Then
            SqlUpdateDesciptionTxt.Text = System.IO.File.ReadAllText(Path & "sql.txt")
        End If
        If System.IO.File.Exists(Path & "lay.txt") Then
            LayCommentBox.Text = System.IO.File.ReadAllText(Path & "lay.txt")
        End If
        If System.IO.File.Exists(Path & "print.txt") Then
            PrintCommentBox.Text = System.IO.File.ReadAllText(Path & "print.txt")
        End If
        If System.IO.File.Exists(Path & "filter.txt") Then
            FilterCommentBox.Text = System.IO.File.ReadAllText(Path & "filter.txt")
        End If

        If System.IO.File.Exists(Path & "lay.bmp") Then
            ' Image.FromFile keeps the bitmap's file open for as long as the image lives, which is
            ' why the path change disposes the previous preview.
            GridLayImg.Image = Image.FromFile(Path & "lay.bmp")
        End If
        ' The viewer is enabled as soon as any lay*.bmp exists, even when lay.bmp itself is
        ' missing. The Tag holds the folder with its trailing separator.
        If Directory.GetFiles(Path, "lay*.bmp", SearchOption.TopDirectoryOnly).Length > 0 Then
            GridLayImg.Tag = Path
        End If

        ' As with the grid preview, the print viewer is enabled by any print*.bmp, even when
        ' print.bmp itself is missing.
        If Directory.GetFiles(Path, "print*.bmp", SearchOption.TopDirectoryOnly).Length > 0 Then
            PrintLayImg.Tag = Path
        End If

        If System.IO.File.Exists(Path & "print.bmp") Then
            PrintLayImg.Image = Image.FromFile(Path & "print.bmp")
        End If
    End Sub

    Private Sub PackageUpdatesform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The designer's picture is taken before any folder is shown, so the reset in
        ' PackagePath_EditValueChanged always has something to go back to.
        DefaultIMG = GridLayImg.Image
    End Sub

    Private Sub GridLayImg_Click(sender As Object, e As EventArgs) Handles GridLayImg.Click
        If GridLayImg.Tag IsNot Nothing Then
            ' Tag is set only by FillTextAndImages when lay*.bmp files exist, so a click on the
            ' placeholder does nothing; the viewer gets the folder and the file prefix "lay".
            LayImgViewerFrm.CustomShow(GridLayImg.Tag, "lay")
        End If
    End Sub

    Private Sub PrintLayImg_Click(sender As Object, e As EventArgs) Handles PrintLayImg.Click
        If PrintLayImg.Tag IsNot Nothing Then
            LayImgViewerFrm.CustomShow(PrintLayImg.Tag, "print")
        End If
    End Sub

    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        ' The object is released in Finally, so this happens whether the updates succeed or fail.
        Dim mc As New MouseCursor
        Try
            Dim Path As String = PackagePath.EditValue
            ' Only the SQL step can make Success False; when SQL is not ticked the layout and
            ' filter steps run regardless.
            Dim Success As Boolean = True
            If SqlUpdateChk.Checked Then
                Success = UpdateSql(Path, DefaultCnn)
            Else
                Success = True
            End If
            ' A failed SQL update skips all three imports. Each import below catches and shows its
            ' own errors, so a failing grid import does not stop the print and filter imports from
            ' running.
            If Success Then
                If GridLayChk.Checked Then
                    ' The three option buttons are passed in the order Add, New, Replace;
                    ' UpdateGridLays explains how they combine.
                    GridLayout.UpdateGridLays(Path, DefaultCnn, LayAddOpt.Checked, LayNewOpt.Checked, LayRepOpt.Checked)
                End If
                If PrintLayChk.Checked Then
                    GridLayout.UpdatePrintLays(Path, DefaultCnn, PrintAddOpt.Checked, PrintNewOpt.Checked, PrintRepOpt.Checked)
                End If
                If FilterChk.Checked Then
                    GridLayout.UpdateFilters(Path, DefaultCnn, FilterAddOpt.Checked, FilterNewOpt.Checked, FilterRepOpt.Checked)
                End If
            End If

        Catch ex As Exception
            ' Reached for errors raised by UpdateSql, since the import methods handle their own.
            MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        Finally
            mc.Release()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the form modally with the given connection. A dialog shown this way is not disposed
    ''' when it closes, hence the explicit Dispose afterwards. Any exception from building or
    ''' showing the form is swallowed, so the caller gets no sign of it.
    ''' </summary>
    Public Shared Sub CustomShow(ByVal Cnn As MySqlServer.MyConnection)
        Try
            Dim frm As New PackageUpdatesform()
            frm.DefaultCnn = Cnn
            frm.TopMost = True
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The outcome is whatever the update object's Update returns for this folder and connection;
    ''' OkBtn_Click uses it to decide whether the imports run.
    ''' </summary>
    Public Shared Function UpdateSql(ByVal Path As String, ByVal CurrentCnn As MySqlServer.MyConnection) As Boolean
        Dim u As New MySqlServer.SQLDataBaseUpdate(CurrentCnn, Path)
        Return u.Update
    End Function

    Private Sub PackagePath_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles PackagePath.ButtonClick
        Try
            ' The browser opens at the current folder, or at a "package" folder under the
            ' application directory when none is chosen yet.
            If PackagePath.Text <> "" Then
                FolderBrowserDialog1.SelectedPath = PackagePath.Text
            Else
                FolderBrowserDialog1.SelectedPath = myTools.IOTools.AppCurrentDir & "package"
            End If
            If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
                ' Setting the text changes the editor's value, which runs
                ' PackagePath_EditValueChanged to recount and refill the previews.
                PackagePath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        End Try
    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click

    End Sub

    Public Class GridLayout
        ''' <summary>
        ''' Imports each top-level file whose extension is a number; the number is the layout
        ''' owner's id and the file name is the layout name. For example, "grid.12" gives ".12", Val
        ''' 0.12, id 12, name "grid". Rep deletes that id's layouts once and then adds every file.
        ''' NewLays adds a file only when no layout of that name exists under the id. Add alone adds
        ''' every file. Errors are shown to the user, and the number of layouts added is reported at
        ''' the end.
        ''' </summary>
        Public Shared Function UpdateGridLays(ByVal Path As String, ByVal CurrentCnn As MySqlServer.MyConnection, ByVal Add As Boolean, ByVal NewLays As Boolean, ByVal Rep As Boolean) As Boolean
            Dim UpdateCounter As Integer = 0
            Dim DeletedRefid As New ArrayList
            Try
                If Not Path.EndsWith("\") Then
                    Path = Path & "\"
                End If
                Dim Files() As String = Directory.GetFiles(Path, "*.*", SearchOption.TopDirectoryOnly)
                For Each f As String In Files
                    Dim Extension As String = Path_IO.Path.GetExtension(f)
                    Dim NameWithoutExtension As String = Path_IO.Path.GetFileNameWithoutExtension(f)
                    If Val(Extension) > 0 Then
                        If Rep Then
                            ' The extension string is remembered, so the delete runs once per id,
                            ' just before the first file with that id is added; later files with
                            ' the same id are not wiped by a second delete.
                            If Not DeletedRefid.Contains(Extension) Then
                                DeletedRefid.Add(Extension)
                                Try
                                    Dim cmd As New MySqlServer.CustomCommand("[DeleteLayouts]", Nothing)
                                    ' ".12" loses its dot and becomes 12.
                                    cmd.Parameters("@FKID", CInt(Extension.TrimStart(".")))
                                    cmd.Execute()
                                    cmd.Dispose()
                                Catch ex As Exception
                                    ' A failed delete stops the import, which would otherwise add the files again.
                                    Throw
                                End Try
                            End If
                        End If

                        If NewLays Then
                            Dim dt As DataTable = LayoutsList(Extension.TrimStart("."))
                            Dim Exists As Boolean = False
                            For Each lr As DataRow In dt.Rows
                                ' The database name is compared with the file name exactly as
                                ' found, with no change of case, unlike the print import.
                                If lr("LayoutName") = NameWithoutExtension Then
                                    Exists = True
                                    Exit For
                                End If
                            Next
                            ' With NewLays the Add passed in by the caller is replaced for each
                            ' file, so it no longer decides anything.
                            Add = Not Exists
                        End If
                        ' Rep adds regardless of Add, since the old layouts for the id are already
                        ' gone.
                        If (Add Or Rep) Then
                            Try
                                GridLayout.AddLayoutFileToDataBase(f, Extension.TrimStart("."), NameWithoutExtension, False, True)
                                UpdateCounter = UpdateCounter + 1
                            Catch ex As Exception
                                ' Yes moves on to the next file; No leaves the loop. Layouts
                                ' already added stay, and the count below still reports them.
                                Dim r As MsgBoxResult = MyMsgBox(My.Resources.AutoUpdateLayoutCantLoadFromFile & vbCrLf & Path_IO.Path.GetFileName(f), MsgBoxStyle.YesNo, ex.Message)
                                If r = MsgBoxResult.No Then
                                    Exit For
                                End If
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
                ' A listing failure or a rethrown delete ends the whole walk here; the count
                ' message below still reports what was added before that.
                MyErrorMsgBox(ex, My.Resources.ErrInUpdateLayouts)
            End Try
            If UpdateCounter > 0 Then
                MyMsgBox(String.Format(My.Resources.UpdateGridLayoutsComplete, UpdateCounter.ToString))
            End If

        End Function

        ''' <summary>
        ''' Follows UpdateGridLays step by step but shows nothing: a failed delete is ignored and
        ''' the files are still added, files that fail to add are skipped, and any other error ends
        ''' the walk without a message.
        ''' </summary>
        Public Shared Function AutoUpdateGridLays(ByVal Path As String, ByVal CurrentCnn As MySqlServer.MyConnection, ByVal Add As Boolean, ByVal NewLays As Boolean, ByVal Rep As Boolean) As Boolean
            Dim UpdateCounter As Integer = 0
            Dim DeletedRefid As New ArrayList
            Try
                If Not Path.EndsWith("\") Then
                    Path = Path & "\"
                End If
                Dim Files() As String = Directory.GetFiles(Path, "*.*", SearchOption.TopDirectoryOnly)
                For Each f As String In Files
                    Dim Extension As String = Path_IO.Path.GetExtension(f)
                    Dim NameWithoutExtension As String = Path_IO.Path.GetFileNameWithoutExtension(f)
                    If Val(Extension) > 0 Then
                        If Rep Then
                            If Not DeletedRefid.Contains(Extension) Then
                                DeletedRefid.Add(Extension)
                                Try
                                    Dim cmd As New MySqlServer.CustomCommand("[DeleteLayouts]")
                                    cmd.Parameters("@FKID", CInt(Extension.TrimStart(".")))
                                    cmd.Execute()
                                    cmd.Dispose()
                                Catch ex As Exception

                                End Try
                            End If
                        End If

                        If NewLays Then
                            Dim dt As DataTable = LayoutsList(Extension.TrimStart("."))
                            Dim Exists As Boolean = False
                            For Each lr As DataRow In dt.Rows
                                If lr("LayoutName") = NameWithoutExtension Then
                                    Exists = True
                                    Exit For
                                End If
                            Next
                            Add = Not Exists
                        End If
                        If (Add Or Rep) Then
                            Try
                                GridLayout.AddLayoutFileToDataBase(f, Extension.TrimStart("."), NameWithoutExtension, False, True)
                                UpdateCounter = UpdateCounter + 1
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Returns the rows the GetGridLayouts procedure gives for one owner id; UpdateGridLays
        ''' reads their LayoutName column.
        ''' </summary>
        Public Shared Function LayoutsList(ByVal RefID As Integer) As DataTable
            Dim cmd As New MySqlServer.CustomCommand("GetGridLayouts", Nothing)
            cmd.Parameters("@FKID", RefID)
            Dim dt As DataTable = cmd.Fill
            cmd.Dispose()
            Return dt
        End Function

        ''' <summary>
        ''' Reads the whole file into memory and hands the id, name, PreLayout and OldID to
        ''' AddGridLayoutToDataBase. The import callers pass PreLayout True and leave OldID at 0,
        ''' and the id the database returns comes back to them.
        ''' </summary>
        Public Shared Function AddLayoutFileToDataBase(ByVal FilePath As String, ByVal RefID As Integer, ByVal LayoutName As String, Optional ByVal DefaultLayout As Boolean = False, Optional ByVal PreLayout As Boolean = False, Optional ErrorOnDoublicateName As Boolean = True, Optional OldID As Integer = 0) As Integer
            Dim MS As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(FilePath))
            Return AddGridLayoutToDataBase(MS, RefID, LayoutName, DefaultLayout, PreLayout, OldID)
        End Function

        Public Shared Function AddGridLayoutToDataBase(ByVal S As MemoryStream, ByVal RefID As Integer,
                                         ByVal LayoutName As String, ByVal DefaultLayout As Boolean, ByVal PreLayout As Boolean, ByVal OldLayoutId As Integer) As Integer
            ' Rewinds first, so a stream the caller has just written to is read from the start. An
            ' empty stream gives a zero-length byte array.
            S.Seek(0, SeekOrigin.Begin)
            Dim DestByte(S.Length - 1) As Byte
            S.Read(DestByte, 0, S.Length)

            Dim OutputID As Integer = 0
            Dim cmd As New MySqlServer.CustomCommand("dbo.AddGridLayout")
            cmd.Parameters(
                "@FKID", RefID,
                "@LayoutName", LayoutName,
                "@XmlData", DestByte,
                "@PrimaryLayout", PreLayout
            )
            ' @ID goes in as OldLayoutId and is read back after Execute, so the caller gets the id
            ' the procedure stored.
            cmd.Parameter("@ID", OldLayoutId, ParameterDirection.InputOutput)
            cmd.Execute()
            OutputID = cmd.Parameter("@ID")
            cmd.Dispose()
            Return OutputID
        End Function


        ''' <summary>
        ''' Works like UpdateGridLays for ".p&lt;n&gt;" files. For example, "invoice.P7" gives the
        ''' extension "007" and the owner id 7. The file name is lower-cased before it is stored and
        ''' compared, and the delete uses the print procedure.
        ''' </summary>
        Public Shared Function UpdatePrintLays(ByVal Path As String, ByVal CurrentCnn As MySqlServer.MyConnection, ByVal Add As Boolean, ByVal NewLays As Boolean, ByVal Rep As Boolean) As Boolean
            Dim UpdateCounter As Integer = 0
            Dim DeletedRefid As New ArrayList
            Try
                If Not Path.EndsWith("\") Then
                    Path = Path & "\"
                End If
                Dim Files() As String = Directory.GetFiles(Path, "*.p*", SearchOption.TopDirectoryOnly)
                For Each f As String In Files
                    ' The layout name stored and compared is the lower-case file name.
                    Dim Extension As String = Path_IO.Path.GetExtension(f.ToLower).Replace(".p", "00")
                    Dim NameWithoutExtension As String = Path_IO.Path.GetFileNameWithoutExtension(f).ToLower
                    If Val(Extension) > 0 Then
                        If Rep Then
                            If Not DeletedRefid.Contains(Extension) Then
                                DeletedRefid.Add(Extension)
                                Try
                                    Dim cmd As New MySqlServer.CustomCommand("[DeletePrintLayouts]", Nothing)
                                    ' "007" has no dot left after the change above, so CInt reads
                                    ' it directly as 7.
                                    cmd.Parameters("@FKID", CInt(Extension))
                                    cmd.Execute()
                                    cmd.Dispose()
                                Catch ex As Exception
                                    ' A failed delete stops the import, which would otherwise add the files again.
                                    Throw
                                End Try
                            End If
                        End If

                        If NewLays Then
                            ' TrimStart has nothing to remove here; "007" is passed as the id 7,
                            ' with NoSort True.
                            Dim dt As DataTable = PrintLayoutsList(Extension.TrimStart("."), True)
                            Dim Exists As Boolean = False
                            For Each lr As DataRow In dt.Rows
                                If lr("LayoutName") = NameWithoutExtension Then
                                    Exists = True
                                    Exit For
                                End If
                            Next
                            Add = Not Exists
                        End If
                        If (Add Or Rep) Then
                            Try
                                ' The extension string "007" is converted to the Integer RefID 7.
                                GridLayout.AddPrintLayoutFileToDataBase(f, Extension, NameWithoutExtension, False, True)
                                UpdateCounter = UpdateCounter + 1
                            Catch ex As Exception
                                Dim r As MsgBoxResult = MyMsgBox(My.Resources.AutoUpdateLayoutCantLoadFromFile & vbCrLf & Path_IO.Path.GetFileName(f), MsgBoxStyle.YesNo, ex.Message)
                                If r = MsgBoxResult.No Then
                                    Exit For
                                End If
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
                MyErrorMsgBox(ex, My.Resources.ErrInUpdateLayouts)
            End Try
            If UpdateCounter > 0 Then
                MyMsgBox(String.Format(My.Resources.UpdatePrintLayoutsComplete, UpdateCounter.ToString))
            End If

        End Function

        ''' <summary>
        ''' The silent form of UpdatePrintLays: delete failures, add failures and any other error
        ''' are all swallowed, and no count is shown.
        ''' </summary>
        Public Shared Function AutoUpdatePrintLays(ByVal Path As String, ByVal CurrentCnn As MySqlServer.MyConnection, ByVal Add As Boolean, ByVal NewLays As Boolean, ByVal Rep As Boolean) As Boolean
            Dim UpdateCounter As Integer = 0
            Dim DeletedRefid As New ArrayList
            Try
                If Not Path.EndsWith("\") Then
                    Path = Path & "\"
                End If
                Dim Files() As String = Directory.GetFiles(Path, "*.p*", SearchOption.TopDirectoryOnly)
                For Each f As String In Files
                    Dim Extension As String = Path_IO.Path.GetExtension(f.ToLower).Replace(".p", "00")
                    Dim NameWithoutExtension As String = Path_IO.Path.GetFileNameWithoutExtension(f).ToLower
                    If Val(Extension) > 0 Then
                        If Rep Then
                            If Not DeletedRefid.Contains(Extension) Then
                                DeletedRefid.Add(Extension)
                                Try
                                    Dim cmd As New MySqlServer.CustomCommand("[DeletePrintLayouts]")
                                    cmd.Parameters("@FKID", CInt(Extension))
                                    cmd.Execute()
                                    cmd.Dispose()
                                Catch ex As Exception
                                End Try
                            End If
                        End If

                        If NewLays Then
                            Dim dt As DataTable = PrintLayoutsList(Extension.TrimStart("."), True)
                            Dim Exists As Boolean = False
                            For Each lr As DataRow In dt.Rows
                                If lr("LayoutName") = NameWithoutExtension Then
                                    Exists = True
                                    Exit For
                                End If
                            Next
                            Add = Not Exists
                        End If
                        If (Add Or Rep) Then
                            Try
                                GridLayout.AddPrintLayoutFileToDataBase(f, Extension, NameWithoutExtension, False, True)
                                UpdateCounter = UpdateCounter + 1
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Same as AddLayoutFileToDataBase, but it goes on to the print layout procedure.
        ''' </summary>
        Public Shared Function AddPrintLayoutFileToDataBase(ByVal FilePath As String, ByVal RefID As Integer, ByVal LayoutName As String, Optional ByVal DefaultLayout As Boolean = False, Optional ByVal PreLayout As Boolean = False, Optional ErrorOnDoublicateName As Boolean = True, Optional OldID As Integer = 0) As Integer
            Dim MS As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(FilePath))
            Return AddPrintLayoutToDataBase(MS, RefID, LayoutName, DefaultLayout, PreLayout, OldID)
        End Function

        Public Shared Function AddPrintLayoutToDataBase(ByVal S As MemoryStream, ByVal RefID As Integer,
                                         ByVal LayoutName As String, ByVal DefaultLayout As Boolean, ByVal PreLayout As Boolean, ByVal OldLayoutId As Integer) As Integer
            ' Same byte copy and @ID round trip as AddGridLayoutToDataBase, writing to the print
            ' layout procedure instead.
            S.Seek(0, SeekOrigin.Begin)
            Dim DestByte(S.Length - 1) As Byte
            S.Read(DestByte, 0, S.Length)

            Dim OutputID As Integer = 0
            Dim cmd As New MySqlServer.CustomCommand("dbo.AddPrintLayout")
            cmd.Parameters(
                "@FKID", RefID,
                "@LayoutName", LayoutName,
                "@XmlData", DestByte,
                "@PrimaryLayout", PreLayout
            )
            cmd.Parameter("@ID", OldLayoutId, ParameterDirection.InputOutput)
            cmd.Execute()
            OutputID = cmd.Parameter("@ID")
            cmd.Dispose()
            Return OutputID
        End Function

        ''' <summary>
        ''' Returns the rows GetPrintLayouts gives for one owner id, passing NoSort along;
        ''' UpdatePrintLays reads their LayoutName column.
        ''' </summary>
        Public Shared Function PrintLayoutsList(ByVal RefID As Integer, ByVal NoSort As Boolean) As DataTable
            Dim cmd As New MySqlServer.CustomCommand("GetPrintLayouts", Nothing)
            cmd.Parameters("@FKID", RefID, "@NoSort", NoSort)
            Dim dt As DataTable = cmd.Fill
            cmd.Dispose()
            Return dt
        End Function


        ''' <summary>
        ''' Imports ".f&lt;n&gt;" files as filters of layout n, so "open.F3" gives "003" and layout
        ''' 3. Rep clears that layout's filters once before its first file. NewLays compares the
        ''' filter's title with the DisplayText of the layout's existing filters. Errors and the
        ''' final count are shown to the user.
        ''' </summary>
        Public Shared Sub UpdateFilters(ByVal Path As String, ByVal CurrentCnn As MySqlServer.MyConnection, ByVal Add As Boolean, ByVal NewLays As Boolean, ByVal Rep As Boolean)
            Dim UpdateCounter As Short = 0
            Dim DeletedRefid As New ArrayList
            Try
                If Not Path.EndsWith("\") Then
                    Path = Path & "\"
                End If
                ' Lower case like FilterQty: Windows file matching ignores case, Mono's does not.
                Dim Files() As String = Directory.GetFiles(Path, "*.f*", SearchOption.TopDirectoryOnly)
                For Each f As String In Files
                    Dim Extension As String = Path_IO.Path.GetExtension(f.ToLower).Replace(".f", "00")
                    Dim NameWithoutExtension As String = Path_IO.Path.GetFileNameWithoutExtension(f).ToLower
                    If Val(Extension) > 0 Then
                        If Rep Then
                            If Not DeletedRefid.Contains(Extension) Then
                                DeletedRefid.Add(Extension)
                                Try
                                    Dim cmd As New MySqlServer.CustomCommand("[StpDeleteFilters]", Nothing)
                                    ' "003" is read as 3 and passed as the layout whose filters
                                    ' are deleted.
                                    cmd.Parameters("@layoutid", CInt(Extension))
                                    cmd.Execute()
                                    cmd.Dispose()
                                Catch ex As Exception
                                    ' A failed delete stops the import, which would otherwise add the files again.
                                    Throw
                                End Try
                            End If
                        End If

                        If NewLays Then
                            Dim cmd As New MySqlServer.CustomCommand("[StpListGridLayoutFilter]", Nothing)
                            cmd.Parameters("@LayoutId", CInt(Extension.TrimStart(".")))
                            Dim dt As DataTable = cmd.Fill
                            cmd.Dispose()
                            ' The title comes from the file's header line. With no header it is
                            ' the file name, as ImportFilterToFile stores it.
                            Dim FilterTitle As String = GetFilterFileTitle(f)
                            If FilterTitle = "" Then FilterTitle = NameWithoutExtension
                            Dim Exists As Boolean = False
                            For Each lr As DataRow In dt.Rows
                                If lr("DisplayText") = FilterTitle Then
                                    Exists = True
                                    Exit For
                                End If
                            Next
                            Add = Not Exists
                        End If
                        If (Add Or Rep) Then
                            Try
                                ' OverwriteFilterTitle is True, so a header title replaces the
                                ' file name as the filter's title. CreateFilter shows its own
                                ' errors and then rethrows, so a filter that was not created is
                                ' not counted.
                                GridLayout.ImportFilterToFile(Extension.TrimStart("."), f, NameWithoutExtension, True)
                                UpdateCounter = UpdateCounter + 1
                            Catch ex As Exception
                                Dim r As MsgBoxResult = MyMsgBox(My.Resources.AutoUpdateFilterCantLoadFromFile & vbCrLf & Path_IO.Path.GetFileName(f), MsgBoxStyle.YesNo, ex.Message)
                                If r = MsgBoxResult.No Then
                                    Exit For
                                End If
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
                MyErrorMsgBox(ex, My.Resources.ErrInUpdateFilter)
            End Try
            If UpdateCounter > 0 Then
                MyMsgBox(String.Format(My.Resources.UpdateGridFilterssComplete, UpdateCounter.ToString))
            End If

        End Sub

        ''' <summary>
        ''' The silent form of UpdateFilters: every error is swallowed and nothing is shown,
        ''' including a failed delete, after which the filters are still imported.
        ''' </summary>
        Public Shared Sub AutoUpdateFilters(ByVal Path As String, ByVal CurrentCnn As MySqlServer.MyConnection, ByVal Add As Boolean, ByVal NewLays As Boolean, ByVal Rep As Boolean)
            Dim UpdateCounter As Short = 0
            Dim DeletedRefid As New ArrayList
            Try
                If Not Path.EndsWith("\") Then
                    Path = Path & "\"
                End If
                Dim Files() As String = Directory.GetFiles(Path, "*.f*", SearchOption.TopDirectoryOnly)
                For Each f As String In Files
                    Dim Extension As String = Path_IO.Path.GetExtension(f.ToLower).Replace(".f", "00")
                    Dim NameWithoutExtension As String = Path_IO.Path.GetFileNameWithoutExtension(f).ToLower
                    If Val(Extension) > 0 Then
                        If Rep Then
                            If Not DeletedRefid.Contains(Extension) Then
                                DeletedRefid.Add(Extension)
                                Try
                                    Dim cmd As New MySqlServer.CustomCommand("[StpDeleteFilters]", Nothing)
                                    cmd.Parameters("@layoutid", CInt(Extension))
                                    cmd.Execute()
                                    cmd.Dispose()
                                Catch ex As Exception
                                End Try
                            End If
                        End If

                        If NewLays Then
                            Dim cmd As New MySqlServer.CustomCommand("[StpListGridLayoutFilter]", Nothing)
                            cmd.Parameters("@LayoutId", CInt(Extension.TrimStart(".")))
                            Dim dt As DataTable = cmd.Fill
                            cmd.Dispose()
                            Dim FilterTitle As String = GetFilterFileTitle(f)
                            If FilterTitle = "" Then FilterTitle = NameWithoutExtension
                            Dim Exists As Boolean = False
                            For Each lr As DataRow In dt.Rows
                                If lr("DisplayText") = FilterTitle Then
                                    Exists = True
                                    Exit For
                                End If
                            Next
                            Add = Not Exists
                        End If
                        If (Add Or Rep) Then
                            Try
                                GridLayout.ImportFilterToFile(Extension.TrimStart("."), f, NameWithoutExtension, True)
                                UpdateCounter = UpdateCounter + 1
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        Public Shared Sub ImportFilterToFile(LayId As Integer, ByVal FileName As String, ByVal FilterName As String, Optional ByVal OverwriteFilterTitle As Boolean = False)
            Dim Fields() As String = {}
            Dim Values() As String = {}
            Dim Lines() As String = My.Computer.FileSystem.ReadAllText(FileName).Split({vbCrLf}, StringSplitOptions.None)
            For ScriptIndex As Integer = 0 To Lines.Length - 1 Step 2
                Dim LineStatement As String = Lines(ScriptIndex)
                If ScriptIndex = 0 AndAlso LineStatement.StartsWith("/*") And LineStatement.EndsWith("/*") Then
                    If OverwriteFilterTitle Or FilterName = "" Then
                        FilterName = LineStatement.TrimStart("/"c, "*"c).TrimEnd("/"c, "*"c)
                    End If
                    ScriptIndex += 1
                    LineStatement = Lines(ScriptIndex)
                End If
                LineStatement = LineStatement.Trim
                ' A blank or whitespace-only field line ends the file, so trailing blank lines are
                ' harmless.
                If LineStatement = "" Then
                    Exit For
                End If
                Array.Resize(Fields, Fields.Length + 1)
                Array.Resize(Values, Values.Length + 1)
                Fields(Fields.Length - 1) = LineStatement
                Values(Values.Length - 1) = Lines(ScriptIndex + 2)
                ScriptIndex += 1
            Next
            ' Reached even when no field was read, in which case CreateFilter writes no rows.
            CreateFilter(LayId, FilterName, Fields, Values)
        End Sub

        ''' <summary>
        ''' Writes one row per field under a single transaction. Any failure rolls back every row,
        ''' is shown to the user and then reaches the caller.
        ''' </summary>
        Public Shared Sub CreateFilter(ByVal LayoutId As Integer, ByVal FilterTitle As String,
            ByVal Fields() As String, ByVal FilterText() As String)
            Try
                Dim cmd As New MySqlServer.CustomCommand("[StpCreateGridLayoutFilter]", Nothing)
                cmd.BeginTrans()
                Try
                    ' @FilterId starts at 0 and is an in-out parameter, so whatever it holds after
                    ' one Execute is sent with the next row.
                    cmd.Parameter("@FilterId", 0, ParameterDirection.InputOutput)
                    ' The zeros only register @Field and @FilterText; the loop replaces these two
                    ' for each row, while the layout id and title stay the same for all rows.
                    cmd.Parameters(
                    "@LayoutId", LayoutId,
                    "@Field", 0,
                    "@DisplayText", FilterTitle,
                    "@FilterText", 0
                   )
                    For i As Integer = 0 To Fields.Length - 1
                        cmd.ChangeParameters(
                            "@Field", Fields(i),
                            "@FilterText", FilterText(i)
                            )

                        cmd.Execute(True)
                    Next
                    ' Commit is reached only after every row has executed; any failure goes to
                    ' RollBack instead.
                    cmd.Commit()

                Catch ex As Exception
                    cmd.RollBack()
                    Throw ex
                Finally
                    cmd.Dispose()
                End Try
            Catch ex As Exception
                MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
                Throw
            End Try
        End Sub

        Private Shared Function GetFilterFileTitle(ByVal FileName As String) As String
            Dim Fields() As String = {}
            Dim Values() As String = {}
            Dim FilterTitle As String = ""
            Dim Lines() As String = My.Computer.FileSystem.ReadAllText(FileName).Split({vbCrLf}, StringSplitOptions.None)
            For ScriptIndex As Integer = 0 To Lines.Length - 1 Step 2
                Dim LineStatement As String = Lines(ScriptIndex)
                If ScriptIndex = 0 AndAlso LineStatement.StartsWith("/*") And LineStatement.EndsWith("/*") Then
                    FilterTitle = LineStatement.TrimStart("/"c, "*"c).TrimEnd("/"c, "*"c)
                    ScriptIndex += 1
                    LineStatement = Lines(ScriptIndex)
                End If
                LineStatement = LineStatement.Trim
                If LineStatement = "" Then
                    Exit For
                End If
                Array.Resize(Fields, Fields.Length + 1)
                Array.Resize(Values, Values.Length + 1)
                Fields(Fields.Length - 1) = LineStatement
                Values(Values.Length - 1) = Lines(ScriptIndex + 2)
                ScriptIndex += 1
            Next
            Return FilterTitle
        End Function

    End Class

End Class
