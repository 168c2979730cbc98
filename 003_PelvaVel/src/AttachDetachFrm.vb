' A dialog for attaching a database file to a SQL Server instance and for detaching a database
' from one. CustomShow builds a form, fills the detach fields from an optional connection, shows
' it modally and returns its result. Attach needs three non-empty trimmed fields and closes the
' form with OK on success. Server and database lists are filled each time their drop-down opens.
' DetachDBNameBox.Tag is reset whenever a server name changes or an attach or detach succeeds.
Imports System.Data.SqlClient
Imports PelvaVel.MySqlServer
Imports PelvaVel.myTools.IOTools
Imports System.Reflection
Friend Class AttachDetachFrm
    ''' <summary>
    ''' Computed once per type and used as the base for the file dialog's starting folder.
    ''' </summary>
    Private Shared AppCurrentDir As String = myTools.IOTools.AppCurrentDir()
    ''' <summary>
    ''' Returns the form's DialogResult, or None after an error has been shown; Finally closes the
    ''' form in both cases.
    ''' </summary>
    Public Shared Function CustomShow( CurCnn As MyConnection) As DialogResult
       
        Dim Instance As New AttachDetachFrm
        Try
            If CurCnn Is Nothing = False Then
                Instance.DetachDBNameBox.Text = CurCnn.DatabaseName
                Instance.DetachServerBox.Text = CurCnn.ServerName

            End If
            Instance.ShowDialog()
            Return Instance.DialogResult

        Catch ex As Exception
            MyErrorMsgBox(ex, , , EmailErrMsg(ex, MethodBase.GetCurrentMethod))
        Finally
            Instance.Close()

        End Try
        Return DialogResult.None
    End Function

    Private Sub AttachBtn_Click(sender As Object, e As EventArgs) Handles AttachBtn.Click
        AttachDatabaseTxt.Text = AttachDatabaseTxt.Text.Trim
        DataPathTxt.Text = DataPathTxt.Text.Trim
        AttachServerNameBox.Text = AttachServerNameBox.Text.Trim
        ' If any field is empty, nothing happens. If the attach call returns False, the dialog
        ' stays open.
        If DataPathTxt.Text <> "" And AttachDatabaseTxt.Text <> "" And AttachServerNameBox.Text <> "" Then
            If BelroroSqlSetting.AttachDataBastToBelroro(AttachServerNameBox.Text, AttachDatabaseTxt.Text, DataPathTxt.Text) Then


                DetachDBNameBox.Tag = Nothing    ' لازم است
                ' This value is what CustomShow returns.
                DialogResult = DialogResult.OK
                Me.Close()

            End If
        End If
    End Sub

    Private Sub AttachServerNameBox_DropDown(sender As Object, e As EventArgs) Handles AttachServerNameBox.DropDown
        SqlEnginesInfo.FillServers(".", AttachServerNameBox, False)

    End Sub

    Private Sub DetachDBNameBox_DropDown(sender As Object, e As EventArgs) Handles DetachDBNameBox.DropDown
        ' Lists databases on whatever server name is currently typed in the detach box.
        SqlEnginesInfo.FillDatabases("", DetachServerBox.Text, DetachDBNameBox, True)
    End Sub

    Private Sub DetachBtn_Click(sender As Object, e As EventArgs) Handles DetachBtn.Click
        ' The outer Finally releases the cursor whether the detach succeeds or its error is shown.
        Dim Cur As New MouseCursor(Me)
        Try
            Try
                BelroroSqlSetting.DetachDB(DetachServerBox.Text, DetachDBNameBox.Text)
                MyMsgBox(My.Resources.SuccecfulAction)
                DetachDBNameBox.Tag = Nothing
            Catch ex As Exception
                MyErrorMsgBox(ex, , , EmailErrMsg(ex, MethodBase.GetCurrentMethod))
            End Try
        Finally
            Cur.Release()
        End Try
    End Sub

    Private Sub DataPathTxt_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles DataPathTxt.ButtonClick
        Try
            With OpenFileDialog1

                .DefaultExt = "mdf"
                .Filter = "Belroro data files|*.mdf|All files|*.*"

                .Multiselect = False
                .Title = ""
               
                .CheckFileExists = True
                ' With no path typed, the dialog starts in the "data" folder. Otherwise it starts
                ' at the current path.
                If DataPathTxt.Text = "" Then
                    .InitialDirectory = AppCurrentDir & "data"
                Else
                    .FileName = DataPathTxt.Text
                End If

                .ShowDialog()
                ' The result of ShowDialog is not checked. The text changes only when FileName is
                ' non-empty.
                If .FileName <> "" Then DataPathTxt.Text = .FileName
            End With
        Catch ex As Exception
            MyErrorMsgBox(ex, , , EmailErrMsg(ex, MethodBase.GetCurrentMethod))
        End Try
    End Sub

    Private Sub DetachServerBox_DropDown(sender As Object, e As EventArgs) Handles DetachServerBox.DropDown
        SqlEnginesInfo.FillServers(".", DetachServerBox, False)
    End Sub

    ''' <summary>
    ''' One handler serves both server boxes.
    ''' </summary>
    Private Sub ServerBox_TextChanged(sender As Object, e As EventArgs) Handles DetachServerBox.TextChanged, AttachServerNameBox.TextChanged
        DetachDBNameBox.Tag = Nothing
    End Sub

    Private Sub DataPathTxt_EditValueChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub DetachPathTxt_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles DetachPathTxt.ButtonClick
        ' Builds a connection from the detach server and database names with fixed settings, then
        ' shows its PhyisicalName.
        Me.DetachPathTxt.Text = New PelvaVel.MySqlServer.MyConnection("", Me.DetachServerBox.Text, Me.DetachDBNameBox.Text, 30, True, False, False, 30, 0).PhyisicalName
    End Sub
End Class
