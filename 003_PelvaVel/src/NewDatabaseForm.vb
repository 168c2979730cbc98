' Creates a new database on the server of an existing connection, fills it from a backup file, and
' then saves it as the first stored connection. CustomShow builds a fresh dialog from the given
' connection and returns whether the dialog ended with OK. The OK handler runs its steps in a
' fixed order: copy and attach an empty template database under the chosen name, restore the
' backup into it, run update scripts from a DataTransfer folder, and rewrite the local connection
' settings. CurrentCnn and CurrentDataPath are the shared state. CurrentCnn is switched to the new
' database before the scripts run, so the later steps work on it and not on the original database.
Imports DevExpress.Utils

Public Class NewDatabaseForm

    ''' <summary>
    ''' Starts as the connection passed to CustomShow and is replaced by the new database's
    ''' connection once the restore succeeds.
    ''' </summary>
    Dim CurrentCnn As MySqlServer.MyConnection
    ''' <summary>
    ''' Folder of the source connection's physical file, always ending in a backslash so file names
    ''' can be appended directly.
    ''' </summary>
    Private CurrentDataPath As String

    ''' <summary>
    ''' Works on a new instance rather than Me, so each call gets fresh controls. Any exception
    ''' while filling in or showing the dialog is reported and gives False.
    ''' </summary>
    Public Function CustomShow(Cnn As MySqlServer.MyConnection, OwnerForm As Form) As Boolean
        Dim newForm As New NewDatabaseForm
        Try
            newForm.CurrentCnn = Cnn
            newForm.CurrentDataPath = IO.Path.GetDirectoryName(Cnn.PhyisicalName)
            ' Keeps the later concatenations valid, e.g. "D:\Data" becomes "D:\Data\".
            If Not newForm.CurrentDataPath.EndsWith("\") Then newForm.CurrentDataPath &= "\"
            newForm.OldDatabaseNameBox.EditValue = Cnn.DatabaseName
            newForm.ServerNameBox.EditValue = Cnn.ServerName
            newForm.BackupPath.EditValue = MySetting.RegGetSetting("BackUpPath", "c:\", MySetting.SettingType.Default, Nothing)
            newForm.ShowDialog(OwnerForm)
            Return newForm.DialogResult = DialogResult.OK
        Catch ex As Exception
            Call MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodInfo.GetCurrentMethod, ""))
            newForm.Close()
            Return False
        Finally
            ' Left undisposed, the owned dialog fails in Mono's finalizer at exit and the process hangs.
            newForm.Dispose()
        End Try
    End Function

    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        ' Released in the outer Finally, so every Exit Sub and every caught exception still
        ' restores the cursor.
        Dim Cur As New MouseCursor(Nothing, Nothing)
        Try
            Try
                ' A missing backup file or a blank name only moves the focus and leaves the dialog
                ' open, with no message.
                If Not IO.File.Exists(BackupPath.EditValue) Then
                    BackupPath.Focus()
                    Exit Sub
                End If
                If DatabaseNameBox.EditValue Is Nothing OrElse DatabaseNameBox.EditValue.ToString.Trim = "" Then
                    DatabaseNameBox.Focus()
                    Exit Sub
                End If
                DatabaseNameBox.EditValue = DatabaseNameBox.EditValue.ToString.Trim
                ' Throws on cancel or on a name clash; the Catch below reports it and the dialog
                ' stays open.
                AttachNewDataBase()

                Dim newCnn = New MySqlServer.MyConnection(Me.CurrentCnn.ComputerName,
                                                          Me.CurrentCnn.ServerName,
                                                          DatabaseNameBox.EditValue,
                                                          60,
                                                          True,
                                                          True,
                                                          True,
                                                          1000,
                                                          0)
                Dim res As New BelroroRestore(newCnn)
                Dim BackupFile = CStr(BackupPath.EditValue)

                'handle zip folder
                Dim isZiped = BackupFile.Substring(BackupFile.Length - 8, 8) = My.Settings.BackupFileExtentionZiped
                ' isZiped compares the last eight characters with the configured zipped extension;
                ' eight is the length of a double extension such as .mbk.bak from the picker
                ' filter. A False result from Restore ends the handler before the scripts and
                ' settings steps.
                If Not res.Restore(BackupFile, isZiped) Then Exit Sub
                ' Must come before RunScripts and MakeDefCnn, which both read CurrentCnn; without
                ' it the scripts would run against the original database.
                Me.CurrentCnn = newCnn
                RunScripts()
                ' MakeDefCnn catches its own errors, so the success message and OK result still
                ' follow if saving the connection fails.
                Call MakeDefCnn()
                MyMsgBox(My.Resources.SuccecfulAction, MsgBoxStyle.OkOnly, "", Nothing, "")
                Me.DialogResult = vbOK
                Close()
            Catch ex As Exception
                Call MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodInfo.GetCurrentMethod, ""))
            End Try
        Finally
            Cur.Release()
        End Try
    End Sub

    Private Sub RunScripts()
        ' Asks until an existing folder is chosen, and cancelling throws UserCanceledException for
        ' the OK handler's Catch. A chosen path is used as returned, without the trailing
        ' backslash added here.
        Dim DataTransferFolder = Me.CurrentDataPath & "DataTransfer\"
        Do While Not IO.Directory.Exists(DataTransferFolder)
            FolderBrowserDialog1.Description = Me.Text
            If FolderBrowserDialog1.ShowDialog(Me) = vbOK Then
                DataTransferFolder = FolderBrowserDialog1.SelectedPath
            Else
                Throw New MyObjects.UserCanceledException
            End If
        Loop
        Dim updater As New MySqlServer.SQLDataBaseUpdate(CurrentCnn, DataTransferFolder)
        ' A False result from Update becomes an exception, so the OK handler skips the settings
        ' step and the success message.
        If Not updater.Update Then Throw New MyObjects.NullException
    End Sub

    Private Sub AttachNewDataBase()
        ' The template files are looked for in the data folder first, and the user is asked only
        ' when either one is missing.
        Dim dataFile = Me.CurrentDataPath & "emptydata.mdf"
        Dim logFile = Me.CurrentDataPath & "emptydata_log.ldf"
        Do While Not (IO.File.Exists(dataFile) And IO.File.Exists(logFile))
            MyMsgBox(My.Resources.EXCEmptyFileNotFound, MsgBoxStyle.OkOnly, "", Nothing, "")
            OpenFileDialog1.Filter = "Sql database file (*.mdf)|*.mdf"
            OpenFileDialog1.DefaultExt = "mdf"
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.Title = Me.Text
            OpenFileDialog1.FileName = vbNullString
            If OpenFileDialog1.ShowDialog(Me) = vbOK Then
                dataFile = OpenFileDialog1.FileName
                ' The log is expected beside the chosen data file, e.g. "E:\t\empty.mdf" gives
                ' "E:\t\empty_log.ldf"; if it is not there, the loop asks again.
                logFile = dataFile.Remove(dataFile.Length - 4, 4) & "_log.ldf"
            Else
                Throw New MyObjects.UserCanceledException
            End If
        Loop

        ' If either target file already exists, the method stops before anything is copied, so no
        ' existing database file is overwritten.
        If IO.File.Exists(Me.CurrentDataPath & "mehrdata_" & DatabaseNameBox.EditValue & ".mdf") Or
            IO.File.Exists(Me.CurrentDataPath & "mehrdata_" & DatabaseNameBox.EditValue & "_log.ldf") Then
            MyErrorMsgBox(My.Resources.EXCFileWithThisDatabaseNameExist, Nothing, "")
            DatabaseNameBox.Focus()
            Throw New MyObjects.NullException
        End If

        ' The copies always go to the data folder as mehrdata_<name>, wherever the template came
        ' from, and only the .mdf path is passed to AttachDB.
        IO.File.Copy(dataFile, Me.CurrentDataPath & "mehrdata_" & DatabaseNameBox.EditValue & ".mdf")
        IO.File.Copy(logFile, Me.CurrentDataPath & "mehrdata_" & DatabaseNameBox.EditValue & "_log.ldf")
        BelroroSqlSetting.AttachDB(Me.CurrentCnn.ServerName, DatabaseNameBox.EditValue, Me.CurrentDataPath & "mehrdata_" & DatabaseNameBox.EditValue & ".mdf")
    End Sub

    ''' <summary>
    ''' Stores the new database as connection 00 in the local settings and moves the existing
    ''' connection entries after it. Nothing is written if the connectivity test fails.
    ''' </summary>
    Sub MakeDefCnn()

        Try
            Dim NewCnn = New MySqlServer.MyConnection(Me.CurrentCnn.ComputerName,
                                                      Me.CurrentCnn.ServerName,
                                                      DatabaseNameBox.EditValue,
                                                      Me.CurrentCnn.ConnectionTimeOut,
                                                      False,
                                                      False,
                                                      False,
                                                      30,
                                                      0)

            If NewCnn.TestConectivity <> MySqlServer.MyConnection.ConectionConectivityEnum.Success Then
                MyErrorMsgBox(My.Resources.EXCNewConnectionHasProblem, Nothing, "")
                Exit Sub
            End If

            Dim newConString = NewCnn.CnnStringDisplay
            Dim current = MySetting.GetAllLocalSettingLines

            'Save Connections
            Dim myConnections As New Collection
            myConnections.Add(newConString)
            For Each line In current
                If Not line.ToLower.StartsWith("0*/cnnstring") Then Continue For
                myConnections.Add(line.Remove(0, "0*/cnnstring00/*".Length))
            Next

            'add other settings
            Dim myNewSettings(current.Length - 1) As String

            Dim deletedLines As Integer
            ' Non-connection lines are packed to the front: i - deletedLines is each line's new
            ' index, and the first Resize trims the unused tail.
            For i = 0 To current.Length - 1
                If current(i).ToLower.StartsWith("0*/cnnstring") Then
                    deletedLines += 1
                Else
                    myNewSettings(i - deletedLines) = current(i)
                End If
            Next

            Array.Resize(myNewSettings, myNewSettings.Length - deletedLines)
            Dim index = myNewSettings.Length
            Array.Resize(myNewSettings, myNewSettings.Length + myConnections.Count)

            For i = 0 To myConnections.Count - 1
                myNewSettings(index) = "0*/cnnstring" & Format(i, "00") & "/*" & CStr(myConnections(i + 1))
                index += 1
            Next

            Call MySetting.SaveAllLocalSettingLines(myNewSettings)
        Catch ex As Exception
            Call MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodInfo.GetCurrentMethod, ""))
        End Try
    End Sub

    Private Sub BackupPath_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles BackupPath.ButtonClick
        Try
            ' The box holds a folder at first and the chosen backup file later.
            If BackupPath.Text <> "" Then OpenFileDialog1.InitialDirectory = If(IO.File.Exists(BackupPath.Text), IO.Path.GetDirectoryName(BackupPath.Text), BackupPath.Text)
            ' The filter admits only the two double extensions; their eight-character length
            ' matches the zipped check in the OK handler.
            OpenFileDialog1.Filter = "Bakup file (mbk.bak,hbk.bak)|*.mbk.bak;*.hbk.bak"
            OpenFileDialog1.DefaultExt = "mbk.bak"
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.Title = Me.Text

            If OpenFileDialog1.ShowDialog(Me) = vbOK Then
                BackupPath.Text = OpenFileDialog1.FileName
            End If
        Catch ex As Exception
            Call MyErrorMsgBox(ex, "", False, EmailErrMsg(ex, System.Reflection.MethodInfo.GetCurrentMethod, ""))
        End Try
    End Sub

    Private Sub BackupPath_EditValueChanged(sender As Object, e As EventArgs) Handles BackupPath.EditValueChanged

    End Sub
End Class
