Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Public Class WizardCopyFile
    Dim UpdateFilesPath As String = Application.StartupPath & "\Update_Files"
    Dim IsSuccess As Boolean = False
    Dim ErrDataStr As String = ""
    Private Sub WizardCopyFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim Parts() As String = Microsoft.VisualBasic.Command().Split("$"c)
            ' The command line is split on "$": the first part must parse as a Boolean and the
            ' second is earlier error text. If the first is missing or no Boolean, the error is
            ' swallowed and IsSuccess stays False, so the error page is shown.
            IsSuccess = CBool(Parts(0))
            ErrDataStr = Parts(1)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub CopyFile()
        Dim FilesToCopy() As String = {}
        Dim message As String = ""
        Dim Counter As Integer
        Dim CounterError As Integer
        ' A missing update folder is an error of the update, shown on the error page below.
        Try
            FilesToCopy = IO.Directory.GetFiles(UpdateFilesPath + "\BelroroFiles")
        Catch exp As Exception
            message = exp.Message + Environment.NewLine + Environment.NewLine
            CounterError = CounterError + 1
        End Try
        FilesProgressBar.Maximum = FilesToCopy.Count
        FilesProgressBar.Minimum = 0
        For Each sourceFile As String In FilesToCopy
            ' Maps the update file to the installed file, e.g.
            ' StartupPath\Update_Files\BelroroFiles\a.dll becomes StartupPath\a.dll.
            Dim oldpath = Replace(sourceFile, UpdateFilesPath + "\BelroroFiles", Application.StartupPath)
            Try
                lblFileProgress.Text = Replace(sourceFile, UpdateFilesPath & "\BelroroFiles\", "")
                ' Paints the file name and the bar, and lets the window answer, between files.
                Application.DoEvents()
                Threading.Thread.Sleep(300)

                ' The update file is opened first, so one that can't be read leaves the installed
                ' file in place.
                Using Source As FileStream = File.OpenRead(sourceFile)
                    If File.Exists(oldpath) = True Then
                        File.Delete(oldpath)
                    End If
                    File.Copy(sourceFile, oldpath, True)
                End Using
            Catch exp As Exception
                message = message + String.Format("File copy error File Name:{0}  Msg:{1}", Replace(sourceFile, UpdateFilesPath + "\BelroroFiles\", ""), exp.Message) + Environment.NewLine + Environment.NewLine
                CounterError = CounterError + 1
            Finally
                ' Failed files are counted too, so the bar always reaches Maximum.
                Counter = Counter + 1
                FilesProgressBar.Value = Counter
            End Try
        Next
        ' The success page requires both no copy failures and a True startup flag.
        If CounterError = 0 And IsSuccess = True Then
            CompletionWizardPage1.Text = My.Resources.SuccecfulAction
            Errormemo.Visible = False
            WizardControl1.SetNextPage()
        Else
            WizardControl1.SetNextPage()
            CompletionWizardPage1.Text = My.Resources.UpdateOperationErr
            Errormemo.Visible = True
            Errormemo.Text = ErrDataStr & Environment.NewLine & message
        End If

    End Sub
    Private Sub WizardCopyFile_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The copy runs on the UI thread, so pending paint messages are processed first to draw
        ' the form.
        Application.DoEvents()
        System.Threading.Thread.Sleep(1000)
        CopyFile()
    End Sub
    Public Sub WizardControl1_FinishClick() Handles WizardControl1.FinishClick
        Close()
    End Sub
    Public Sub WizardControl1_CancelClick() Handles WizardControl1.CancelClick
        Close()
    End Sub
End Class
