<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PackageUpdatesform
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
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PackageUpdatesform))
        Me.PackagePath = New DevExpress.XtraEditors.ButtonEdit()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SqlQtyLbl = New System.Windows.Forms.Label()
        Me.SqlUpdateChk = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GridLayQtyLbl = New System.Windows.Forms.Label()
        Me.GridLayChk = New System.Windows.Forms.CheckBox()
        Me.GridLayImg = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PrintLayQtyLbl = New System.Windows.Forms.Label()
        Me.PrintLayChk = New System.Windows.Forms.CheckBox()
        Me.PrintLayImg = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FilterQtyLbl = New System.Windows.Forms.Label()
        Me.FilterChk = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.SqlUpdateDesciptionTxt = New System.Windows.Forms.TextBox()
        Me.PrintRepOpt = New System.Windows.Forms.RadioButton()
        Me.PrintNewOpt = New System.Windows.Forms.RadioButton()
        Me.PrintAddOpt = New System.Windows.Forms.RadioButton()
        Me.LayAddOpt = New System.Windows.Forms.RadioButton()
        Me.LayNewOpt = New System.Windows.Forms.RadioButton()
        Me.LayRepOpt = New System.Windows.Forms.RadioButton()
        Me.FilterRepOpt = New System.Windows.Forms.RadioButton()
        Me.FilterNewOpt = New System.Windows.Forms.RadioButton()
        Me.FilterAddOpt = New System.Windows.Forms.RadioButton()
        Me.LayCommentBox = New System.Windows.Forms.TextBox()
        Me.PrintCommentBox = New System.Windows.Forms.TextBox()
        Me.FilterCommentBox = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FormCustomiser1 = New FormCustomiser()
        CType(Me.PackagePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLayImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintLayImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PackagePath
        '
        Me.PackagePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PackagePath.EditValue = ""
        Me.PackagePath.EnterMoveNextControl = True
        Me.PackagePath.Location = New System.Drawing.Point(7, 12)
        Me.PackagePath.Name = "PackagePath"
        EditorButtonImageOptions1.EnableTransparency = False
        Me.PackagePath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(1, DevExpress.XtraEditors.Controls.ButtonPredefines), "", -1, True, True, True, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.PackagePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PackagePath.Size = New System.Drawing.Size(430, 22)
        Me.PackagePath.TabIndex = 0
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(324, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "تعداد بسته های دیتابیس"
        '
        'SqlQtyLbl
        '
        Me.SqlQtyLbl.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.SqlQtyLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SqlQtyLbl.Location = New System.Drawing.Point(268, 45)
        Me.SqlQtyLbl.Name = "SqlQtyLbl"
        Me.SqlQtyLbl.Size = New System.Drawing.Size(39, 16)
        Me.SqlQtyLbl.TabIndex = 3
        Me.SqlQtyLbl.Text = "0"
        Me.SqlQtyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SqlUpdateChk
        '
        Me.SqlUpdateChk.AutoSize = True
        Me.SqlUpdateChk.Location = New System.Drawing.Point(171, 41)
        Me.SqlUpdateChk.Name = "SqlUpdateChk"
        Me.SqlUpdateChk.Size = New System.Drawing.Size(78, 21)
        Me.SqlUpdateChk.TabIndex = 1
        Me.SqlUpdateChk.Text = "اجراشود"
        Me.SqlUpdateChk.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(339, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "تعداد  طرح حای جدول "
        '
        'GridLayQtyLbl
        '
        Me.GridLayQtyLbl.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.GridLayQtyLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridLayQtyLbl.Location = New System.Drawing.Point(281, 113)
        Me.GridLayQtyLbl.Name = "GridLayQtyLbl"
        Me.GridLayQtyLbl.Size = New System.Drawing.Size(39, 16)
        Me.GridLayQtyLbl.TabIndex = 3
        Me.GridLayQtyLbl.Text = "0"
        Me.GridLayQtyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GridLayChk
        '
        Me.GridLayChk.AutoSize = True
        Me.GridLayChk.Location = New System.Drawing.Point(171, 114)
        Me.GridLayChk.Name = "GridLayChk"
        Me.GridLayChk.Size = New System.Drawing.Size(78, 21)
        Me.GridLayChk.TabIndex = 2
        Me.GridLayChk.Text = "اجراشود"
        Me.GridLayChk.UseVisualStyleBackColor = True
        '
        'GridLayImg
        '
        Me.GridLayImg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridLayImg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridLayImg.Image = CType(resources.GetObject("GridLayImg.Image"), System.Drawing.Image)
        Me.GridLayImg.Location = New System.Drawing.Point(21, 113)
        Me.GridLayImg.Name = "GridLayImg"
        Me.GridLayImg.Size = New System.Drawing.Size(98, 98)
        Me.GridLayImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.GridLayImg.TabIndex = 5
        Me.GridLayImg.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(343, 217)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "تعداد  طرح حای چاپی "
        '
        'PrintLayQtyLbl
        '
        Me.PrintLayQtyLbl.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.PrintLayQtyLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PrintLayQtyLbl.Location = New System.Drawing.Point(282, 217)
        Me.PrintLayQtyLbl.Name = "PrintLayQtyLbl"
        Me.PrintLayQtyLbl.Size = New System.Drawing.Size(39, 16)
        Me.PrintLayQtyLbl.TabIndex = 3
        Me.PrintLayQtyLbl.Text = "0"
        Me.PrintLayQtyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrintLayChk
        '
        Me.PrintLayChk.AutoSize = True
        Me.PrintLayChk.Location = New System.Drawing.Point(171, 218)
        Me.PrintLayChk.Name = "PrintLayChk"
        Me.PrintLayChk.Size = New System.Drawing.Size(78, 21)
        Me.PrintLayChk.TabIndex = 4
        Me.PrintLayChk.Text = "اجراشود"
        Me.PrintLayChk.UseVisualStyleBackColor = True
        '
        'PrintLayImg
        '
        Me.PrintLayImg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrintLayImg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PrintLayImg.Image = CType(resources.GetObject("PrintLayImg.Image"), System.Drawing.Image)
        Me.PrintLayImg.Location = New System.Drawing.Point(21, 217)
        Me.PrintLayImg.Name = "PrintLayImg"
        Me.PrintLayImg.Size = New System.Drawing.Size(98, 98)
        Me.PrintLayImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PrintLayImg.TabIndex = 5
        Me.PrintLayImg.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(387, 322)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 17)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "تعداد  فیلترها"
        '
        'FilterQtyLbl
        '
        Me.FilterQtyLbl.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.FilterQtyLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FilterQtyLbl.Location = New System.Drawing.Point(301, 322)
        Me.FilterQtyLbl.Name = "FilterQtyLbl"
        Me.FilterQtyLbl.Size = New System.Drawing.Size(39, 16)
        Me.FilterQtyLbl.TabIndex = 3
        Me.FilterQtyLbl.Text = "0"
        Me.FilterQtyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilterChk
        '
        Me.FilterChk.AutoSize = True
        Me.FilterChk.Location = New System.Drawing.Point(186, 321)
        Me.FilterChk.Name = "FilterChk"
        Me.FilterChk.Size = New System.Drawing.Size(78, 21)
        Me.FilterChk.TabIndex = 6
        Me.FilterChk.Text = "اجراشود"
        Me.FilterChk.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(443, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 17)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "مسیر"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(21, 393)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 9
        Me.CancelBtn.Text = "انصراف"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(21, 364)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 8
        Me.OkBtn.Text = "اجرا"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'SqlUpdateDesciptionTxt
        '
        Me.SqlUpdateDesciptionTxt.Location = New System.Drawing.Point(21, 65)
        Me.SqlUpdateDesciptionTxt.Multiline = True
        Me.SqlUpdateDesciptionTxt.Name = "SqlUpdateDesciptionTxt"
        Me.SqlUpdateDesciptionTxt.ReadOnly = True
        Me.SqlUpdateDesciptionTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SqlUpdateDesciptionTxt.Size = New System.Drawing.Size(456, 42)
        Me.SqlUpdateDesciptionTxt.TabIndex = 8
        Me.SqlUpdateDesciptionTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrintRepOpt
        '
        Me.PrintRepOpt.AutoSize = True
        Me.PrintRepOpt.Location = New System.Drawing.Point(3, 3)
        Me.PrintRepOpt.Name = "PrintRepOpt"
        Me.PrintRepOpt.Size = New System.Drawing.Size(105, 21)
        Me.PrintRepOpt.TabIndex = 2
        Me.PrintRepOpt.Text = "جایگزین شود"
        Me.PrintRepOpt.UseVisualStyleBackColor = True
        '
        'PrintNewOpt
        '
        Me.PrintNewOpt.AutoSize = True
        Me.PrintNewOpt.Location = New System.Drawing.Point(126, 3)
        Me.PrintNewOpt.Name = "PrintNewOpt"
        Me.PrintNewOpt.Size = New System.Drawing.Size(117, 21)
        Me.PrintNewOpt.TabIndex = 1
        Me.PrintNewOpt.Text = "فقط  طرح جدید"
        Me.PrintNewOpt.UseVisualStyleBackColor = True
        '
        'PrintAddOpt
        '
        Me.PrintAddOpt.AutoSize = True
        Me.PrintAddOpt.Checked = True
        Me.PrintAddOpt.Location = New System.Drawing.Point(252, 3)
        Me.PrintAddOpt.Name = "PrintAddOpt"
        Me.PrintAddOpt.Size = New System.Drawing.Size(92, 21)
        Me.PrintAddOpt.TabIndex = 0
        Me.PrintAddOpt.TabStop = True
        Me.PrintAddOpt.Text = "اضافه شود"
        Me.PrintAddOpt.UseVisualStyleBackColor = True
        '
        'LayAddOpt
        '
        Me.LayAddOpt.AutoSize = True
        Me.LayAddOpt.Checked = True
        Me.LayAddOpt.Location = New System.Drawing.Point(252, 3)
        Me.LayAddOpt.Name = "LayAddOpt"
        Me.LayAddOpt.Size = New System.Drawing.Size(92, 21)
        Me.LayAddOpt.TabIndex = 0
        Me.LayAddOpt.TabStop = True
        Me.LayAddOpt.Text = "اضافه شود"
        Me.LayAddOpt.UseVisualStyleBackColor = True
        '
        'LayNewOpt
        '
        Me.LayNewOpt.AutoSize = True
        Me.LayNewOpt.Location = New System.Drawing.Point(126, 2)
        Me.LayNewOpt.Name = "LayNewOpt"
        Me.LayNewOpt.Size = New System.Drawing.Size(117, 21)
        Me.LayNewOpt.TabIndex = 1
        Me.LayNewOpt.Text = "فقط  طرح جدید"
        Me.LayNewOpt.UseVisualStyleBackColor = True
        '
        'LayRepOpt
        '
        Me.LayRepOpt.AutoSize = True
        Me.LayRepOpt.Location = New System.Drawing.Point(3, 3)
        Me.LayRepOpt.Name = "LayRepOpt"
        Me.LayRepOpt.Size = New System.Drawing.Size(105, 21)
        Me.LayRepOpt.TabIndex = 2
        Me.LayRepOpt.Text = "جایگزین شود"
        Me.LayRepOpt.UseVisualStyleBackColor = True
        '
        'FilterRepOpt
        '
        Me.FilterRepOpt.AutoSize = True
        Me.FilterRepOpt.Location = New System.Drawing.Point(3, 3)
        Me.FilterRepOpt.Name = "FilterRepOpt"
        Me.FilterRepOpt.Size = New System.Drawing.Size(105, 21)
        Me.FilterRepOpt.TabIndex = 2
        Me.FilterRepOpt.Text = "جایگزین شود"
        Me.FilterRepOpt.UseVisualStyleBackColor = True
        '
        'FilterNewOpt
        '
        Me.FilterNewOpt.AutoSize = True
        Me.FilterNewOpt.Location = New System.Drawing.Point(129, 3)
        Me.FilterNewOpt.Name = "FilterNewOpt"
        Me.FilterNewOpt.Size = New System.Drawing.Size(117, 21)
        Me.FilterNewOpt.TabIndex = 1
        Me.FilterNewOpt.Text = "فقط  طرح جدید"
        Me.FilterNewOpt.UseVisualStyleBackColor = True
        '
        'FilterAddOpt
        '
        Me.FilterAddOpt.AutoSize = True
        Me.FilterAddOpt.Checked = True
        Me.FilterAddOpt.Location = New System.Drawing.Point(252, 3)
        Me.FilterAddOpt.Name = "FilterAddOpt"
        Me.FilterAddOpt.Size = New System.Drawing.Size(92, 21)
        Me.FilterAddOpt.TabIndex = 0
        Me.FilterAddOpt.TabStop = True
        Me.FilterAddOpt.Text = "اضافه شود"
        Me.FilterAddOpt.UseVisualStyleBackColor = True
        '
        'LayCommentBox
        '
        Me.LayCommentBox.Location = New System.Drawing.Point(125, 169)
        Me.LayCommentBox.Multiline = True
        Me.LayCommentBox.Name = "LayCommentBox"
        Me.LayCommentBox.ReadOnly = True
        Me.LayCommentBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.LayCommentBox.Size = New System.Drawing.Size(352, 42)
        Me.LayCommentBox.TabIndex = 14
        Me.LayCommentBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrintCommentBox
        '
        Me.PrintCommentBox.Location = New System.Drawing.Point(125, 273)
        Me.PrintCommentBox.Multiline = True
        Me.PrintCommentBox.Name = "PrintCommentBox"
        Me.PrintCommentBox.ReadOnly = True
        Me.PrintCommentBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.PrintCommentBox.Size = New System.Drawing.Size(352, 42)
        Me.PrintCommentBox.TabIndex = 14
        Me.PrintCommentBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FilterCommentBox
        '
        Me.FilterCommentBox.Location = New System.Drawing.Point(125, 374)
        Me.FilterCommentBox.Multiline = True
        Me.FilterCommentBox.Name = "FilterCommentBox"
        Me.FilterCommentBox.ReadOnly = True
        Me.FilterCommentBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.FilterCommentBox.Size = New System.Drawing.Size(352, 42)
        Me.FilterCommentBox.TabIndex = 14
        Me.FilterCommentBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LayAddOpt)
        Me.Panel1.Controls.Add(Me.LayRepOpt)
        Me.Panel1.Controls.Add(Me.LayNewOpt)
        Me.Panel1.Location = New System.Drawing.Point(125, 137)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(352, 26)
        Me.Panel1.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PrintNewOpt)
        Me.Panel2.Controls.Add(Me.PrintRepOpt)
        Me.Panel2.Controls.Add(Me.PrintAddOpt)
        Me.Panel2.Location = New System.Drawing.Point(125, 241)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(352, 29)
        Me.Panel2.TabIndex = 5
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.FilterNewOpt)
        Me.Panel3.Controls.Add(Me.FilterRepOpt)
        Me.Panel3.Controls.Add(Me.FilterAddOpt)
        Me.Panel3.Location = New System.Drawing.Point(125, 345)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(352, 27)
        Me.Panel3.TabIndex = 7
        '
        'FormCustomiser1
        '
        Me.FormCustomiser1.MainForm = Me
        '
        'PackageUpdatesform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(489, 425)
        Me.Controls.Add(Me.FilterCommentBox)
        Me.Controls.Add(Me.PrintCommentBox)
        Me.Controls.Add(Me.LayCommentBox)
        Me.Controls.Add(Me.SqlUpdateDesciptionTxt)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.PrintLayImg)
        Me.Controls.Add(Me.FilterChk)
        Me.Controls.Add(Me.PrintLayChk)
        Me.Controls.Add(Me.GridLayImg)
        Me.Controls.Add(Me.FilterQtyLbl)
        Me.Controls.Add(Me.GridLayChk)
        Me.Controls.Add(Me.PrintLayQtyLbl)
        Me.Controls.Add(Me.SqlUpdateChk)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GridLayQtyLbl)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.SqlQtyLbl)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PackagePath)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PackageUpdatesform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "بارگذاری"
        CType(Me.PackagePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLayImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintLayImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents FormCustomiser1 As FormCustomiser
    Friend WithEvents PackagePath As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents SqlUpdateChk As CheckBox
    Friend WithEvents SqlQtyLbl As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents GridLayImg As PictureBox
    Friend WithEvents GridLayChk As CheckBox
    Friend WithEvents GridLayQtyLbl As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents PrintLayImg As PictureBox
    Friend WithEvents FilterChk As CheckBox
    Friend WithEvents PrintLayChk As CheckBox
    Friend WithEvents FilterQtyLbl As Label
    Friend WithEvents PrintLayQtyLbl As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents OkBtn As Button
    Friend WithEvents CancelBtn As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents SqlUpdateDesciptionTxt As TextBox
    Friend WithEvents LayAddOpt As RadioButton
    Friend WithEvents LayNewOpt As RadioButton
    Friend WithEvents LayRepOpt As RadioButton
    Friend WithEvents FilterAddOpt As RadioButton
    Friend WithEvents FilterNewOpt As RadioButton
    Friend WithEvents PrintAddOpt As RadioButton
    Friend WithEvents FilterRepOpt As RadioButton
    Friend WithEvents PrintNewOpt As RadioButton
    Friend WithEvents PrintRepOpt As RadioButton
    Friend WithEvents FilterCommentBox As TextBox
    Friend WithEvents PrintCommentBox As TextBox
    Friend WithEvents LayCommentBox As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
End Class
