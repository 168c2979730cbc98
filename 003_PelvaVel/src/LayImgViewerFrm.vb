' Picture viewer, opened from PackageUpdatesform's GridLayImg and PrintLayImg previews: shows a
' package folder's <prefix>*.bmp pictures one at a time.
Friend Class LayImgViewerFrm

    Private Files As String() = {}
    Private Index As Integer

    ''' <summary>
    ''' Opens the viewer modally on Folder's Prefix*.bmp pictures. Folder is the preview's Tag: the
    ''' package folder with its trailing backslash.
    ''' </summary>
    Public Shared Sub CustomShow(Folder As Object, Prefix As String)
        Dim frm As New LayImgViewerFrm
        Try
            frm.LoadPictures(CStr(Folder), Prefix)
            frm.ShowDialog()
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodBase.GetCurrentMethod, ""))
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lists Folder's Prefix*.bmp files by name and shows the first; with none, the picture stays
    ''' empty and the label says so.
    ''' </summary>
    Friend Sub LoadPictures(Folder As String, Prefix As String)
        Files = IO.Directory.GetFiles(Folder, Prefix & "*.bmp", IO.SearchOption.TopDirectoryOnly)
        Array.Sort(Files, StringComparer.OrdinalIgnoreCase)
        ShowPicture(0)
    End Sub

    Private Sub ShowPicture(NewIndex As Integer)
        Dim OldImage = PictureBox1.Image
        PictureBox1.Image = Nothing
        If OldImage IsNot Nothing Then OldImage.Dispose()
        If Files.Length = 0 Then
            Index = 0
            FileNameLBL.Text = "No pictures found."
        Else
            Index = NewIndex
            ' Read into memory and copied, so the file is not kept open.
            Using Stream As New IO.MemoryStream(IO.File.ReadAllBytes(Files(Index)))
                Using Img = Image.FromStream(Stream)
                    PictureBox1.Image = New Bitmap(Img)
                End Using
            End Using
            FileNameLBL.Text = IO.Path.GetFileName(Files(Index))
        End If
        PreviousBtn.Enabled = Index > 0
        NextBtn.Enabled = Index < Files.Length - 1
    End Sub

    Private Sub PreviousBtn_Click(sender As Object, e As EventArgs) Handles PreviousBtn.Click
        If Index > 0 Then ShowPicture(Index - 1)
    End Sub

    Private Sub NextBtn_Click(sender As Object, e As EventArgs) Handles NextBtn.Click
        If Index < Files.Length - 1 Then ShowPicture(Index + 1)
    End Sub

End Class
