' Lets the user pick a SQL Server computer, instance and database, verifies the choice, and keeps
' a most-recent-first list of used connection strings in the local setting lines. The list is read
' back through prefixed setting lines, and picking an entry refills the input boxes. On OK, the
' connection is tested and, if needed, a database user is created through master before testing
' again. CustomShow drives a fresh instance of the form modally, then reads its boxes and rewrites
' the stored list.
Imports System.Reflection
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors
Imports System.Security.Permissions
Imports DevExpress.Utils

Friend Class ServerSelectForm
    Private Shared AppCurrentDir As String = myTools.IOTools.AppCurrentDir
    Private Sub ServerSelectForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Shift+Enter anywhere on the form acts as a click on OK, while a plain Enter in the input
        ' boxes only moves focus.
        If Asc(e.KeyChar) = Keys.Enter And My.Computer.Keyboard.ShiftKeyDown Then
            Me.InvokeOnClick(OKBTN, New EventArgs)
        End If
    End Sub
    Private Sub FillRecentBox()
        RecentConfigBox.Items.Clear()
        Try
            ' Any failure while reading settings is swallowed, leaving the list empty or partly
            ' filled.
            For Each line As String In MySetting.GetAllLocalSettingLines()
                ' The whole line is lowercased, so both the key and the displayed connection
                ' string come out in lower case.
                line = line.ToLower
                If line.StartsWith("0*/cnnstring") Then
                    Dim Item As New MyObjects.ComboItem(line.Substring(3, "cnnstring00".Length), line.Remove(0, "0*/cnnstring00/*".Length))
                    RecentConfigBox.Items.Add(Item)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ServersBox_DropDown(sender As Object, e As EventArgs) Handles ServersBox.DropDown
        SqlEnginesInfo.FillServers(CompuresBox.Text.Trim, sender, False)
    End Sub
    Private Sub CompuresBox_DropDown(sender As Object, e As EventArgs) Handles CompuresBox.DropDown
        SqlEnginesInfo.FillComputers(sender)
        ' Detaching the handler means the computer list is filled only on the first drop-down of
        ' this form instance; later drop-downs keep that list.
        RemoveHandler CompuresBox.DropDown, AddressOf CompuresBox_DropDown
    End Sub
    Private Sub CompuresBox_TextChanged(sender As Object, e As EventArgs) Handles CompuresBox.TextChanged
        ' The server and database boxes depend on the computer name, so their Tag values are reset
        ' whenever it changes.
        ServersBox.Tag = Nothing
        DatabasesBox.Tag = Nothing

    End Sub
    Private Sub OKBTN_Click(sender As Object, e As EventArgs) Handles OKBTN.Click
        Try
            ' CInt throws on a non-numeric timeout, which lands in the Catch below and shows an
            ' error instead of closing.
            Dim DefaultConnection As New MySqlServer.MyConnection(CompuresBox.Text, ServersBox.Text, DatabasesBox.Text, CInt(ConnectionTimeOutTxt.EditValue), False, False, False, 30, 0)
            If DefaultConnection.TestConectivity = MySqlServer.MyConnection.ConectionConectivityEnum.Connected Then
                Me.DialogResult = DialogResult.OK
                ' Hiding rather than closing leaves the boxes readable by CustomShow after
                ' ShowDialog returns.
                Me.Hide()
            Else
                'Make Database User
                'Try Make Database User With Windows
                Dim Cnn As New MySqlServer.MyConnection(CompuresBox.Text, ServersBox.Text, "master", CInt(ConnectionTimeOutTxt.EditValue), True, False, False, 30, 0)
                ' A master connection with the fifth argument set True is used to create the
                ' program's database user; the target database is then tested again with the
                ' normal arguments.
                BelroroSqlSetting.MakeDatabaseUser(Cnn, False, True)
                Dim DefaultConnection2 As New MySqlServer.MyConnection(CompuresBox.Text, ServersBox.Text, DatabasesBox.Text, CInt(ConnectionTimeOutTxt.EditValue), False, False, False, 30, 0)
                If DefaultConnection2.TestConectivity = MySqlServer.MyConnection.ConectionConectivityEnum.Connected Then
                    Me.DialogResult = DialogResult.OK
                    Me.Hide()
                Else
                    ' These credentials are set on the class, not this instance: sa only makes the
                    ' program's login, then the program's own credentials come back.
                    Dim UserName As String = MySqlServer.MyConnection.R_ConnectionUserName, UserPass As String = MySqlServer.MyConnection.R_ConnectionUserPass
                    MySqlServer.MyConnection.R_ConnectionUserName = "sa"
                    MySqlServer.MyConnection.R_ConnectionUserPass = My.Settings.Sa_SqlUserPass
                    Dim Cnn2 As New MySqlServer.MyConnection(CompuresBox.Text, ServersBox.Text, "master", CInt(ConnectionTimeOutTxt.EditValue), False, False, False, 30, 0)
                    BelroroSqlSetting.MakeDatabaseUser(Cnn2, False, True)
                    MySqlServer.MyConnection.R_ConnectionUserName = UserName
                    MySqlServer.MyConnection.R_ConnectionUserPass = UserPass
                    Dim DefaultConnection3 As New MySqlServer.MyConnection(CompuresBox.Text, ServersBox.Text, DatabasesBox.Text, CInt(ConnectionTimeOutTxt.EditValue), False, False, False, 30, 0)
                    If DefaultConnection3.TestConectivity = MySqlServer.MyConnection.ConectionConectivityEnum.Connected Then
                        Me.DialogResult = DialogResult.OK
                        Me.Hide()
                    Else
                        ' All three attempts failed, so the dialog stays open and the user can
                        ' change the values.
                        MyMsg.MyErrorMsgBox(My.Resources.ErrMSGNoAvailableConnection, Nothing, "")
                    End If
                End If
            End If
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, PublicFunctions.EmailErrMsg(ex, MethodBase.GetCurrentMethod(), ""))
        End Try

    End Sub
    ''' <summary>
    ''' A new form instance is shown, and Me serves only as the owner of the wait cursor. The method
    ''' returns CurrentConnection unchanged on cancel, Nothing on an exception, and otherwise the
    ''' newly chosen connection.
    ''' </summary>
    Public Function CustomShow(ByVal CurrentConnection As MySqlServer.MyConnection) As MySqlServer.MyConnection
        Dim Form As New ServerSelectForm
        Dim Cursor As New MouseCursor(Me, Nothing)
        Try
            Form.FillRecentBox()
            If CurrentConnection IsNot Nothing Then
                ' The current connection appears in the form "computer\server".
                Form.OldServerNameBox.Text = CurrentConnection.ComputerName & "\" & CurrentConnection.ServerName
                Form.OldDatabaseNameBox.Text = CurrentConnection.DatabaseName

            End If
            Form.ShowDialog()
            If Not Form.DialogResult = Windows.Forms.DialogResult.OK Then
                Form.Close()
                Return CurrentConnection
            Else
                ' The connection is rebuilt from the hidden form's boxes before Finally disposes
                ' the form.
                Dim ThisConnection As New MySqlServer.MyConnection(Form.CompuresBox.Text, Form.ServersBox.Text, Form.DatabasesBox.Text, CInt(Form.ConnectionTimeOutTxt.EditValue), False, False, False, 30, 0)
                Dim ThisConnectionString As String = ThisConnection.CnnStringDisplay.ToLower
                ' An existing entry with the same display text, compared case-insensitively, is
                ' removed so the chosen connection appears only once, at index 0.
                For Each ThisItem As MyObjects.ComboItem In Form.RecentConfigBox.Items
                    If ThisItem.DisplayText.ToLower = ThisConnectionString Then
                        Form.RecentConfigBox.Items.Remove(ThisItem)
                        Exit For
                    End If

                Next
                Form.RecentConfigBox.Items.Insert(0, New MyObjects.ComboItem(Nothing, ThisConnection.CnnStringDisplay))
                ' Saving renumbers entries by position, so the just-used connection is stored as
                ' cnnstring00.
                Form.SaveAllRecent()
                Return ThisConnection
            End If

        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, PublicFunctions.EmailErrMsg(ex, MethodBase.GetCurrentMethod(), ""))
            Return Nothing
        Finally
            Cursor.Release()
            Form.Dispose()
        End Try
    End Function
    Private Sub SaveAllRecent()
        Dim AllLines() As String = MySetting.GetAllLocalSettingLines
        ' Lines that are kept are compacted to the front. For example, [a, cnn00, b, cnn01]
        ' becomes [a, b, _, _] with RemovedCount 2 and is then trimmed to two entries.
        Dim NewArray(AllLines.Length - 1) As String
        Dim RemovedCount As Integer
        For i = 0 To AllLines.Length - 1
            If Not AllLines(i).ToLower.StartsWith("0*/cnnstring") Then
                NewArray(i - RemovedCount) = AllLines(i)
            Else
                RemovedCount += 1
            End If
        Next
        Array.Resize(NewArray, NewArray.Length - RemovedCount)
        Dim LastCount As Integer = NewArray.Length
        Array.Resize(NewArray, NewArray.Length + RecentConfigBox.Items.Count)
        For i = 0 To RecentConfigBox.Items.Count - 1
            NewArray(LastCount) = ("0*/cnnstring" & Format(i, "00") & "/*") & RecentConfigBox.Items.Item(i).DisplayText
            LastCount += 1
        Next
        MySetting.SaveAllLocalSettingLines(NewArray)
    End Sub
    Private Sub RemoveFromListBtn_Click(sender As Object, e As EventArgs) Handles RemoveFromListBtn.Click
        Try
            If RecentConfigBox.SelectedIndex >= 0 Then
                Dim Item As MyObjects.ComboItem = RecentConfigBox.SelectedItem
                ' The cnnstring00 entry, the top of the list after each save, cannot be removed.
                If Item.Value = "cnnstring00" Then
                    MyMsg.MyErrorMsgBox(My.Resources.ErrMsgDefaultConnectionStrCantRemove, Nothing, "")
                    Return
                End If
                ' The stored setting is deleted by the item's Value key before the item leaves the
                ' list.
                MySetting.FileDeleteSetting(Item.Value, MySetting.SettingType.AppSettings)
                RecentConfigBox.Items.Remove(RecentConfigBox.SelectedItem)
            End If
        Catch ex As Exception
            MyMsg.MyErrorMsgBox(ex, "", False, PublicFunctions.EmailErrMsg(ex, MethodBase.GetCurrentMethod(), ""))
        End Try
    End Sub
    Private Sub RecentConfigBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles RecentConfigBox.KeyPress, CompuresBox.KeyPress, ServersBox.KeyPress, DatabasesBox.KeyPress
        If e.KeyChar = vbCr Then
            ' Enter in any of these boxes moves focus on to the next control.
            myTools.VisualTools.NextFocus(Me, sender)
        End If
    End Sub

    Private Sub RecentConfigBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RecentConfigBox.SelectedIndexChanged
        Try
            If RecentConfigBox.SelectedIndex >= 0 Then
                Dim Item As MyObjects.ComboItem = RecentConfigBox.SelectedItem
                ' The stored display text is parsed back into a connection, and its parts refill
                ' the boxes. A parse failure is swallowed and leaves the boxes as they were.
                Dim RecentConnection As New MySqlServer.MyConnection(Item.DisplayText, False, False, False, 30, 0)
                ConnectionTimeOutTxt.EditValue = RecentConnection.ConnectionTimeOut
                CompuresBox.Text = RecentConnection.ComputerName
                ServersBox.Text = RecentConnection.ServerName
                DatabasesBox.Text = RecentConnection.DatabaseName
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ServersBox_TextChanged(sender As Object, e As EventArgs) Handles ServersBox.TextChanged
        ' Changing the server resets whatever the database box holds in Tag.
        DatabasesBox.Tag = Nothing
    End Sub

    Private Sub DatabasesBox_DropDown(sender As Object, e As EventArgs) Handles DatabasesBox.DropDown
        Dim CompName As String
        Dim SerName As String
        ' "PC1\SQLEXPRESS" yields computer "PC1" and server "SQLEXPRESS". Without a backslash, the
        ' computer is "" and the whole text is the server name. The computer box is not consulted
        ' here.
        If ServersBox.Text.Trim.Contains("\") Then
            SerName = ServersBox.Text.Split("\")(1)
            CompName = ServersBox.Text.Split("\")(0)
        Else
            SerName = ServersBox.Text
            CompName = ""
        End If

        SqlEnginesInfo.FillDatabases(CompName.Trim, SerName.Trim, DatabasesBox, True)
    End Sub


    Public Shared Function UserMakesNewConnection() As MySqlServer.MyConnection
        ' Opens the dialog with no current connection, so a cancel returns Nothing.
        Return ServerSelectForm.CustomShow(Nothing)
    End Function

    Private Sub DatabasesBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DatabasesBox.SelectedIndexChanged

    End Sub

    Private Sub ServersBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ServersBox.SelectedIndexChanged

    End Sub
End Class
