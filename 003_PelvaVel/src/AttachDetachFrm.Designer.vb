<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttachDetachFrm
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
        Me.ServerSelectionTab = New System.Windows.Forms.TabControl()
        Me.AttachDBPage = New System.Windows.Forms.TabPage()
        Me.DataPathTxt = New DevExpress.XtraEditors.ButtonEdit()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.AttachServerNameBox = New System.Windows.Forms.ComboBox()
        Me.AttachBtn = New System.Windows.Forms.Button()
        Me.AttachDatabaseTxt = New DevExpress.XtraEditors.TextEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DetachPage = New System.Windows.Forms.TabPage()
        Me.DetachPathTxt = New DevExpress.XtraEditors.ButtonEdit()
        Me.DetachDBNameBox = New System.Windows.Forms.ComboBox()
        Me.DetachServerBox = New System.Windows.Forms.ComboBox()
        Me.DetachBtn = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ServerSelectionTab.SuspendLayout
        Me.AttachDBPage.SuspendLayout
        CType(Me.DataPathTxt.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.AttachDatabaseTxt.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        Me.DetachPage.SuspendLayout
        CType(Me.DetachPathTxt.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'FormCustomiser1
        '
        Me.FormCustomiser1.MainForm = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ServerSelectionTab
        '
        Me.ServerSelectionTab.Controls.Add(Me.AttachDBPage)
        Me.ServerSelectionTab.Controls.Add(Me.DetachPage)
        Me.ServerSelectionTab.Location = New System.Drawing.Point(5, 7)
        Me.ServerSelectionTab.Name = "ServerSelectionTab"
        Me.ServerSelectionTab.RightToLeftLayout = true
        Me.ServerSelectionTab.SelectedIndex = 0
        Me.ServerSelectionTab.Size = New System.Drawing.Size(400, 228)
        Me.ServerSelectionTab.TabIndex = 1
        '
        'AttachDBPage
        '
        Me.AttachDBPage.Controls.Add(Me.DataPathTxt)
        Me.AttachDBPage.Controls.Add(Me.Label32)
        Me.AttachDBPage.Controls.Add(Me.AttachServerNameBox)
        Me.AttachDBPage.Controls.Add(Me.AttachBtn)
        Me.AttachDBPage.Controls.Add(Me.AttachDatabaseTxt)
        Me.AttachDBPage.Controls.Add(Me.Label7)
        Me.AttachDBPage.Controls.Add(Me.Label8)
        Me.AttachDBPage.Controls.Add(Me.Label9)
        Me.AttachDBPage.Location = New System.Drawing.Point(4, 22)
        Me.AttachDBPage.Name = "AttachDBPage"
        Me.AttachDBPage.Padding = New System.Windows.Forms.Padding(3)
        Me.AttachDBPage.Size = New System.Drawing.Size(392, 202)
        Me.AttachDBPage.TabIndex = 1
        Me.AttachDBPage.Text = "اتصال دیتابیس"
        Me.AttachDBPage.UseVisualStyleBackColor = true
        '
        'DataPathTxt
        '
        Me.DataPathTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.DataPathTxt.EnterMoveNextControl = true
        Me.DataPathTxt.Location = New System.Drawing.Point(11, 102)
        Me.DataPathTxt.Name = "DataPathTxt"
        Me.DataPathTxt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, true, true, true, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing)})
        Me.DataPathTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DataPathTxt.Size = New System.Drawing.Size(256, 20)
        Me.DataPathTxt.TabIndex = 0
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label32.Location = New System.Drawing.Point(93, 21)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(278, 51)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "برای استفاده از فایل دوره جدید و یا ارتباط با برنامه مهر دیگر از این قسمت استفاده می نمایید . برای این عمل بایستی اطلاعات زیر را تکمیل و سپس دکمه اتصال را فشار دهید"
        '
        'AttachServerNameBox
        '
        Me.AttachServerNameBox.FormattingEnabled = true
        Me.AttachServerNameBox.Location = New System.Drawing.Point(152, 125)
        Me.AttachServerNameBox.Name = "AttachServerNameBox"
        Me.AttachServerNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AttachServerNameBox.Size = New System.Drawing.Size(115, 21)
        Me.AttachServerNameBox.TabIndex = 1
        '
        'AttachBtn
        '
        Me.AttachBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.AttachBtn.Location = New System.Drawing.Point(11, 166)
        Me.AttachBtn.Name = "AttachBtn"
        Me.AttachBtn.Size = New System.Drawing.Size(102, 23)
        Me.AttachBtn.TabIndex = 3
        Me.AttachBtn.Text = "اتصال دیتا بیس"
        Me.AttachBtn.UseVisualStyleBackColor = true
        '
        'AttachDatabaseTxt
        '
        Me.AttachDatabaseTxt.Location = New System.Drawing.Point(11, 128)
        Me.AttachDatabaseTxt.Name = "AttachDatabaseTxt"
        Me.AttachDatabaseTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AttachDatabaseTxt.Size = New System.Drawing.Size(78, 20)
        Me.AttachDatabaseTxt.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(314, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "اسم سرور"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(95, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "اسم دوره"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(273, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "مسیر فایل دیتا بیس"
        '
        'DetachPage
        '
        Me.DetachPage.Controls.Add(Me.DetachPathTxt)
        Me.DetachPage.Controls.Add(Me.DetachDBNameBox)
        Me.DetachPage.Controls.Add(Me.DetachServerBox)
        Me.DetachPage.Controls.Add(Me.DetachBtn)
        Me.DetachPage.Controls.Add(Me.Label29)
        Me.DetachPage.Controls.Add(Me.Label30)
        Me.DetachPage.Controls.Add(Me.Label34)
        Me.DetachPage.Controls.Add(Me.Label31)
        Me.DetachPage.Location = New System.Drawing.Point(4, 22)
        Me.DetachPage.Name = "DetachPage"
        Me.DetachPage.Padding = New System.Windows.Forms.Padding(3)
        Me.DetachPage.Size = New System.Drawing.Size(392, 202)
        Me.DetachPage.TabIndex = 4
        Me.DetachPage.Text = "جداکردن"
        Me.DetachPage.UseVisualStyleBackColor = true
        '
        'DetachPathTxt
        '
        Me.DetachPathTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.DetachPathTxt.EnterMoveNextControl = true
        Me.DetachPathTxt.Location = New System.Drawing.Point(17, 52)
        Me.DetachPathTxt.Name = "DetachPathTxt"
        Me.DetachPathTxt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "?", -1, true, true, false, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing)})
        Me.DetachPathTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DetachPathTxt.Size = New System.Drawing.Size(256, 20)
        Me.DetachPathTxt.TabIndex = 14
        '
        'DetachDBNameBox
        '
        Me.DetachDBNameBox.FormattingEnabled = true
        Me.DetachDBNameBox.Location = New System.Drawing.Point(101, 121)
        Me.DetachDBNameBox.Name = "DetachDBNameBox"
        Me.DetachDBNameBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DetachDBNameBox.Size = New System.Drawing.Size(172, 21)
        Me.DetachDBNameBox.TabIndex = 2
        '
        'DetachServerBox
        '
        Me.DetachServerBox.FormattingEnabled = true
        Me.DetachServerBox.Location = New System.Drawing.Point(101, 85)
        Me.DetachServerBox.Name = "DetachServerBox"
        Me.DetachServerBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DetachServerBox.Size = New System.Drawing.Size(172, 21)
        Me.DetachServerBox.TabIndex = 1
        '
        'DetachBtn
        '
        Me.DetachBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.DetachBtn.Location = New System.Drawing.Point(17, 161)
        Me.DetachBtn.Name = "DetachBtn"
        Me.DetachBtn.Size = New System.Drawing.Size(102, 23)
        Me.DetachBtn.TabIndex = 3
        Me.DetachBtn.Text = "جداکردن دیتابیس"
        Me.DetachBtn.UseVisualStyleBackColor = true
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = true
        Me.Label29.Location = New System.Drawing.Point(320, 88)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(57, 13)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = "اسم سرور"
        '
        'Label30
        '
        Me.Label30.AutoSize = true
        Me.Label30.Location = New System.Drawing.Point(320, 124)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 13)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "اسم دوره"
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = true
        Me.Label34.Location = New System.Drawing.Point(177, 36)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(200, 13)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "دکمه ؟ را فشار دهید تا مسیر فایل را ببینید"
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = true
        Me.Label31.Location = New System.Drawing.Point(279, 52)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 13)
        Me.Label31.TabIndex = 13
        Me.Label31.Text = "مسیر فایل دیتا بیس"
        '
        'AttachDetachFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 241)
        Me.Controls.Add(Me.ServerSelectionTab)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "AttachDetachFrm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "اتصال / انفصال"
        Me.TopMost = true
        Me.ServerSelectionTab.ResumeLayout(false)
        Me.AttachDBPage.ResumeLayout(false)
        Me.AttachDBPage.PerformLayout
        CType(Me.DataPathTxt.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.AttachDatabaseTxt.Properties,System.ComponentModel.ISupportInitialize).EndInit
        Me.DetachPage.ResumeLayout(false)
        Me.DetachPage.PerformLayout
        CType(Me.DetachPathTxt.Properties,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents FormCustomiser1 As PelvaVel.FormCustomiser
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ServerSelectionTab As TabControl
    Friend WithEvents AttachDBPage As TabPage
    Friend WithEvents Label32 As Label
    Friend WithEvents AttachServerNameBox As ComboBox
    Friend WithEvents AttachBtn As Button
    Friend WithEvents AttachDatabaseTxt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents DetachPage As TabPage
    Friend WithEvents DetachDBNameBox As ComboBox
    Friend WithEvents DetachServerBox As ComboBox
    Friend WithEvents DetachBtn As Button
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents DataPathTxt As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents DetachPathTxt As DevExpress.XtraEditors.ButtonEdit
End Class
