<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RestoreOptionFrm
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
        Me.FormCustomiser1 = New PelvaVel.FormCustomiser(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.RestoreTab = New System.Windows.Forms.TabControl()
        Me.BasicTab = New System.Windows.Forms.TabPage()
        Me.OldServerNameBox = New DevExpress.XtraEditors.TextEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OldDatabaseNameBox = New DevExpress.XtraEditors.TextEdit()
        Me.AdvTab = New System.Windows.Forms.TabPage()
        Me.RestoreServerBox = New System.Windows.Forms.ComboBox()
        Me.RestoreDatabaseTxt = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RestoreBtn = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RestoreTab.SuspendLayout()
        Me.BasicTab.SuspendLayout()
        CType(Me.OldServerNameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OldDatabaseNameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormCustomiser1
        '
        Me.FormCustomiser1.MainForm = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'RestoreTab
        '
        Me.RestoreTab.Controls.Add(Me.BasicTab)
        Me.RestoreTab.Controls.Add(Me.AdvTab)
        Me.RestoreTab.Location = New System.Drawing.Point(12, 35)
        Me.RestoreTab.Name = "RestoreTab"
        Me.RestoreTab.RightToLeftLayout = True
        Me.RestoreTab.SelectedIndex = 0
        Me.RestoreTab.Size = New System.Drawing.Size(353, 163)
        Me.RestoreTab.TabIndex = 2
        '
        'BasicTab
        '
        Me.BasicTab.Controls.Add(Me.OldServerNameBox)
        Me.BasicTab.Controls.Add(Me.Label5)
        Me.BasicTab.Controls.Add(Me.Label4)
        Me.BasicTab.Controls.Add(Me.OldDatabaseNameBox)
        Me.BasicTab.Location = New System.Drawing.Point(4, 22)
        Me.BasicTab.Name = "BasicTab"
        Me.BasicTab.Padding = New System.Windows.Forms.Padding(3)
        Me.BasicTab.Size = New System.Drawing.Size(345, 137)
        Me.BasicTab.TabIndex = 2
        Me.BasicTab.Text = "بازیابی"
        Me.BasicTab.UseVisualStyleBackColor = True
        '
        'OldServerNameBox
        '
        Me.OldServerNameBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OldServerNameBox.EnterMoveNextControl = True
        Me.OldServerNameBox.Location = New System.Drawing.Point(76, 35)
        Me.OldServerNameBox.Name = "OldServerNameBox"
        Me.OldServerNameBox.Properties.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OldServerNameBox.Properties.Appearance.Options.UseBackColor = True
        Me.OldServerNameBox.Properties.Appearance.Options.UseTextOptions = True
        Me.OldServerNameBox.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OldServerNameBox.Properties.AppearanceFocused.Options.UseTextOptions = True
        Me.OldServerNameBox.Properties.AppearanceFocused.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OldServerNameBox.Properties.ReadOnly = True
        Me.OldServerNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OldServerNameBox.Size = New System.Drawing.Size(175, 20)
        Me.OldServerNameBox.TabIndex = 13
        Me.OldServerNameBox.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(268, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "سرور"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(268, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "دوره"
        '
        'OldDatabaseNameBox
        '
        Me.OldDatabaseNameBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OldDatabaseNameBox.EnterMoveNextControl = True
        Me.OldDatabaseNameBox.Location = New System.Drawing.Point(143, 84)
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
        Me.OldDatabaseNameBox.TabIndex = 12
        Me.OldDatabaseNameBox.TabStop = False
        '
        'AdvTab
        '
        Me.AdvTab.Controls.Add(Me.RestoreServerBox)
        Me.AdvTab.Controls.Add(Me.RestoreDatabaseTxt)
        Me.AdvTab.Controls.Add(Me.Label10)
        Me.AdvTab.Controls.Add(Me.Label11)
        Me.AdvTab.Location = New System.Drawing.Point(4, 22)
        Me.AdvTab.Name = "AdvTab"
        Me.AdvTab.Padding = New System.Windows.Forms.Padding(3)
        Me.AdvTab.Size = New System.Drawing.Size(345, 137)
        Me.AdvTab.TabIndex = 3
        Me.AdvTab.Text = "پیشرفته"
        Me.AdvTab.UseVisualStyleBackColor = True
        '
        'RestoreServerBox
        '
        Me.RestoreServerBox.FormattingEnabled = True
        Me.RestoreServerBox.Location = New System.Drawing.Point(38, 40)
        Me.RestoreServerBox.Name = "RestoreServerBox"
        Me.RestoreServerBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RestoreServerBox.Size = New System.Drawing.Size(172, 21)
        Me.RestoreServerBox.TabIndex = 13
        '
        'RestoreDatabaseTxt
        '
        Me.RestoreDatabaseTxt.FormattingEnabled = True
        Me.RestoreDatabaseTxt.Location = New System.Drawing.Point(38, 88)
        Me.RestoreDatabaseTxt.Name = "RestoreDatabaseTxt"
        Me.RestoreDatabaseTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RestoreDatabaseTxt.Size = New System.Drawing.Size(172, 21)
        Me.RestoreDatabaseTxt.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(237, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "نام سرور دیتابیس"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(272, 91)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "نام دوره"
        '
        'RestoreBtn
        '
        Me.RestoreBtn.Location = New System.Drawing.Point(16, 214)
        Me.RestoreBtn.Name = "RestoreBtn"
        Me.RestoreBtn.Size = New System.Drawing.Size(128, 23)
        Me.RestoreBtn.TabIndex = 2
        Me.RestoreBtn.Text = "بازیابی اطلاعات"
        Me.RestoreBtn.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(77, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(287, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "باز یابی اطلاعات فقط از طریق کامپیوتر مرکزی صورت می پذیرد"
        '
        'RestoreOptionFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 245)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.RestoreTab)
        Me.Controls.Add(Me.RestoreBtn)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RestoreOptionFrm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "بازیابی اطلاعات"
        Me.TopMost = True
        Me.RestoreTab.ResumeLayout(False)
        Me.BasicTab.ResumeLayout(False)
        Me.BasicTab.PerformLayout()
        CType(Me.OldServerNameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OldDatabaseNameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvTab.ResumeLayout(False)
        Me.AdvTab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FormCustomiser1 As PelvaVel.FormCustomiser
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents RestoreTab As TabControl
    Friend WithEvents BasicTab As TabPage
    Friend WithEvents RestoreBtn As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents AdvTab As TabPage
    Friend WithEvents RestoreServerBox As ComboBox
    Friend WithEvents RestoreDatabaseTxt As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents OldServerNameBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents OldDatabaseNameBox As DevExpress.XtraEditors.TextEdit
End Class
