<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewDatabaseForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewDatabaseForm))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.FormCustomiser1 = New PelvaVel.FormCustomiser(Me.components)
        Me.DatabaseNameBox = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ServerNameBox = New DevExpress.XtraEditors.TextEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.OldDatabaseNameBox = New DevExpress.XtraEditors.TextEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BackupPath = New DevExpress.XtraEditors.ButtonEdit()
        CType(Me.DatabaseNameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerNameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OldDatabaseNameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackupPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(12, 195)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 9
        Me.CancelBtn.Text = "انصراف"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(12, 166)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 8
        Me.OkBtn.Text = "شروع"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'FormCustomiser1
        '
        Me.FormCustomiser1.MainForm = Me
        '
        'DatabaseNameBox
        '
        Me.DatabaseNameBox.Location = New System.Drawing.Point(157, 76)
        Me.DatabaseNameBox.Name = "DatabaseNameBox"
        Me.DatabaseNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseNameBox.Size = New System.Drawing.Size(108, 20)
        Me.DatabaseNameBox.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(271, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "اسم دوره جدید"
        '
        'ServerNameBox
        '
        Me.ServerNameBox.EnterMoveNextControl = True
        Me.ServerNameBox.Location = New System.Drawing.Point(91, 12)
        Me.ServerNameBox.Name = "ServerNameBox"
        Me.ServerNameBox.Properties.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ServerNameBox.Properties.Appearance.Options.UseBackColor = True
        Me.ServerNameBox.Properties.Appearance.Options.UseTextOptions = True
        Me.ServerNameBox.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ServerNameBox.Properties.AppearanceFocused.Options.UseTextOptions = True
        Me.ServerNameBox.Properties.AppearanceFocused.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ServerNameBox.Properties.ReadOnly = True
        Me.ServerNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ServerNameBox.Size = New System.Drawing.Size(175, 20)
        Me.ServerNameBox.TabIndex = 20
        Me.ServerNameBox.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(310, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "سرور"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(316, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "دوره"
        '
        'OldDatabaseNameBox
        '
        Me.OldDatabaseNameBox.EnterMoveNextControl = True
        Me.OldDatabaseNameBox.Location = New System.Drawing.Point(158, 38)
        Me.OldDatabaseNameBox.Name = "OldDatabaseNameBox"
        Me.OldDatabaseNameBox.Properties.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OldDatabaseNameBox.Properties.Appearance.Options.UseBackColor = True
        Me.OldDatabaseNameBox.Properties.Appearance.Options.UseTextOptions = True
        Me.OldDatabaseNameBox.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OldDatabaseNameBox.Properties.AppearanceFocused.Options.UseTextOptions = True
        Me.OldDatabaseNameBox.Properties.AppearanceFocused.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OldDatabaseNameBox.Properties.ReadOnly = True
        Me.OldDatabaseNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OldDatabaseNameBox.Size = New System.Drawing.Size(108, 20)
        Me.OldDatabaseNameBox.TabIndex = 19
        Me.OldDatabaseNameBox.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(156, 118)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(191, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "مسیرفایل پشتیبان مربوط به دوره گذشته"
        '
        'BackupPath
        '
        Me.BackupPath.EditValue = ""
        Me.BackupPath.EnterMoveNextControl = True
        Me.BackupPath.Location = New System.Drawing.Point(12, 137)
        Me.BackupPath.Name = "BackupPath"
        Me.BackupPath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, True, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing)})
        Me.BackupPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BackupPath.Size = New System.Drawing.Size(333, 20)
        Me.BackupPath.TabIndex = 21
        '
        'NewDatabaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(355, 226)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.BackupPath)
        Me.Controls.Add(Me.ServerNameBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.OldDatabaseNameBox)
        Me.Controls.Add(Me.DatabaseNameBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewDatabaseForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "انتقال حساب ها"
        CType(Me.DatabaseNameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerNameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OldDatabaseNameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackupPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents FormCustomiser1 As FormCustomiser
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents OkBtn As Button
    Friend WithEvents CancelBtn As Button
    Friend WithEvents DatabaseNameBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents ServerNameBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents OldDatabaseNameBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label7 As Label
    Friend WithEvents BackupPath As DevExpress.XtraEditors.ButtonEdit
End Class
