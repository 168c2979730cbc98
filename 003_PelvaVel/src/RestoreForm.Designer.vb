<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RestoreForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BackupPathTxt = New System.Windows.Forms.TextBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.RestoreBtn = New System.Windows.Forms.Button()
        Me.StatusLBL = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Backup file"
        '
        'BackupPathTxt
        '
        Me.BackupPathTxt.Location = New System.Drawing.Point(84, 12)
        Me.BackupPathTxt.Name = "BackupPathTxt"
        Me.BackupPathTxt.Size = New System.Drawing.Size(240, 21)
        Me.BackupPathTxt.TabIndex = 1
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Location = New System.Drawing.Point(330, 11)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(35, 23)
        Me.BrowseBtn.TabIndex = 2
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'RestoreBtn
        '
        Me.RestoreBtn.Location = New System.Drawing.Point(265, 48)
        Me.RestoreBtn.Name = "RestoreBtn"
        Me.RestoreBtn.Size = New System.Drawing.Size(100, 23)
        Me.RestoreBtn.TabIndex = 3
        Me.RestoreBtn.Text = "Restore"
        Me.RestoreBtn.UseVisualStyleBackColor = True
        '
        'StatusLBL
        '
        Me.StatusLBL.Location = New System.Drawing.Point(12, 53)
        Me.StatusLBL.Name = "StatusLBL"
        Me.StatusLBL.Size = New System.Drawing.Size(247, 13)
        Me.StatusLBL.TabIndex = 4
        '
        'RestoreForm
        '
        Me.AcceptButton = Me.RestoreBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 83)
        Me.Controls.Add(Me.StatusLBL)
        Me.Controls.Add(Me.RestoreBtn)
        Me.Controls.Add(Me.BrowseBtn)
        Me.Controls.Add(Me.BackupPathTxt)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RestoreForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restore database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label1 As Label
    Friend WithEvents BackupPathTxt As TextBox
    Friend WithEvents BrowseBtn As Button
    Friend WithEvents RestoreBtn As Button
    Friend WithEvents StatusLBL As Label
End Class
