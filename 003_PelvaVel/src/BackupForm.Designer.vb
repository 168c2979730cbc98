<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BackupForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BackupForm))
        Me.CompressChk = New System.Windows.Forms.CheckBox()
        Me.FilenameBox = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.OperationStatus = New System.Windows.Forms.Label()
        Me.PathBox2 = New DevExpress.XtraEditors.ButtonEdit()
        Me.PathBox = New DevExpress.XtraEditors.ButtonEdit()
        Me.BackUpBTN = New DevExpress.XtraEditors.SimpleButton()
        Me.CloseBTN = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.OperationStatusLay = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BackupRestorLBL = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FormCustomiser1 = New PelvaVel.FormCustomiser()
        CType(Me.FilenameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.PathBox2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PathBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationStatusLay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackupRestorLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CompressChk
        '
        Me.CompressChk.Location = New System.Drawing.Point(299, 104)
        Me.CompressChk.Name = "CompressChk"
        Me.CompressChk.Size = New System.Drawing.Size(217, 25)
        Me.CompressChk.TabIndex = 17
        Me.CompressChk.Text = "فشرده سازی فعال"
        Me.CompressChk.UseVisualStyleBackColor = True
        '
        'FilenameBox
        '
        Me.FilenameBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilenameBox.EnterMoveNextControl = True
        Me.FilenameBox.Location = New System.Drawing.Point(520, 104)
        Me.FilenameBox.Name = "FilenameBox"
        Me.FilenameBox.Properties.AutoHeight = False
        Me.FilenameBox.Size = New System.Drawing.Size(181, 42)
        Me.FilenameBox.StyleController = Me.LayoutControl1
        Me.FilenameBox.TabIndex = 2
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.OperationStatus)
        Me.LayoutControl1.Controls.Add(Me.CompressChk)
        Me.LayoutControl1.Controls.Add(Me.FilenameBox)
        Me.LayoutControl1.Controls.Add(Me.PathBox2)
        Me.LayoutControl1.Controls.Add(Me.PathBox)
        Me.LayoutControl1.Controls.Add(Me.BackUpBTN)
        Me.LayoutControl1.Controls.Add(Me.CloseBTN)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(690, 243, 812, 500))
        Me.LayoutControl1.OptionsView.RightToLeftMirroringApplied = True
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(879, 166)
        Me.LayoutControl1.TabIndex = 1
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'OperationStatus
        '
        Me.OperationStatus.BackColor = System.Drawing.Color.White
        Me.OperationStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OperationStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.OperationStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OperationStatus.Location = New System.Drawing.Point(299, 150)
        Me.OperationStatus.Name = "OperationStatus"
        Me.OperationStatus.Size = New System.Drawing.Size(291, 25)
        Me.OperationStatus.TabIndex = 10
        Me.OperationStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PathBox2
        '
        Me.PathBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathBox2.EditValue = ""
        Me.PathBox2.EnterMoveNextControl = True
        Me.PathBox2.Location = New System.Drawing.Point(33, 58)
        Me.PathBox2.Name = "PathBox2"
        EditorButtonImageOptions1.EnableTransparency = False
        Me.PathBox2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, True, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.PathBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathBox2.Size = New System.Drawing.Size(668, 42)
        Me.PathBox2.StyleController = Me.LayoutControl1
        Me.PathBox2.TabIndex = 1
        '
        'PathBox
        '
        Me.PathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathBox.EditValue = ""
        Me.PathBox.EnterMoveNextControl = True
        Me.PathBox.Location = New System.Drawing.Point(33, 12)
        Me.PathBox.Name = "PathBox"
        EditorButtonImageOptions2.EnableTransparency = False
        Me.PathBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, True, True, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.PathBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PathBox.Size = New System.Drawing.Size(668, 42)
        Me.PathBox.StyleController = Me.LayoutControl1
        Me.PathBox.TabIndex = 0
        '
        'BackUpBTN
        '
        Me.BackUpBTN.Location = New System.Drawing.Point(159, 104)
        Me.BackUpBTN.Name = "BackUpBTN"
        Me.BackUpBTN.Size = New System.Drawing.Size(136, 57)
        Me.BackUpBTN.StyleController = Me.LayoutControl1
        Me.BackUpBTN.TabIndex = 18
        Me.BackUpBTN.Text = "شروع"
        '
        'CloseBTN
        '
        Me.CloseBTN.Location = New System.Drawing.Point(33, 104)
        Me.CloseBTN.Name = "CloseBTN"
        Me.CloseBTN.Size = New System.Drawing.Size(122, 57)
        Me.CloseBTN.StyleController = Me.LayoutControl1
        Me.CloseBTN.TabIndex = 19
        Me.CloseBTN.Text = "بازگشت"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.OperationStatusLay, Me.BackupRestorLBL, Me.LayoutControlItem5, Me.LayoutControlItem6})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(858, 187)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.PathBox
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(838, 46)
        Me.LayoutControlItem1.Text = "مسیر فایل ذخیره اول"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(163, 17)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.PathBox2
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 46)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(838, 46)
        Me.LayoutControlItem2.Text = "مسیر فایل ذخیره دوم"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(163, 17)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.FilenameBox
        Me.LayoutControlItem3.Location = New System.Drawing.Point(487, 92)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(351, 46)
        Me.LayoutControlItem3.Text = "نام فایل ذخیره"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(163, 17)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.CompressChk
        Me.LayoutControlItem4.Location = New System.Drawing.Point(266, 92)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(221, 46)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'OperationStatusLay
        '
        Me.OperationStatusLay.Control = Me.OperationStatus
        Me.OperationStatusLay.Location = New System.Drawing.Point(266, 138)
        Me.OperationStatusLay.Name = "OperationStatusLay"
        Me.OperationStatusLay.Size = New System.Drawing.Size(295, 29)
        Me.OperationStatusLay.TextSize = New System.Drawing.Size(0, 0)
        Me.OperationStatusLay.TextVisible = False
        Me.OperationStatusLay.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'BackupRestorLBL
        '
        Me.BackupRestorLBL.AllowHotTrack = False
        Me.BackupRestorLBL.AppearanceItemCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BackupRestorLBL.AppearanceItemCaption.Options.UseBackColor = True
        Me.BackupRestorLBL.AppearanceItemCaption.Options.UseTextOptions = True
        Me.BackupRestorLBL.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BackupRestorLBL.Location = New System.Drawing.Point(561, 138)
        Me.BackupRestorLBL.MaxSize = New System.Drawing.Size(277, 21)
        Me.BackupRestorLBL.MinSize = New System.Drawing.Size(277, 21)
        Me.BackupRestorLBL.Name = "BackupRestorLBL"
        Me.BackupRestorLBL.Size = New System.Drawing.Size(277, 29)
        Me.BackupRestorLBL.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.BackupRestorLBL.Text = "عملیات درحال انجام است ..."
        Me.BackupRestorLBL.TextSize = New System.Drawing.Size(163, 17)
        Me.BackupRestorLBL.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.BackUpBTN
        Me.LayoutControlItem5.Location = New System.Drawing.Point(126, 92)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 61)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(45, 61)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(140, 75)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.CloseBTN
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 92)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(0, 61)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(60, 61)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(126, 75)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'FormCustomiser1
        '
        Me.FormCustomiser1.MainForm = Me
        '
        'BackupForm
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(879, 166)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BackupForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ساخت پشتیبان اطلاعات"
        CType(Me.FilenameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.PathBox2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PathBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationStatusLay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackupRestorLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PathBox As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents FilenameBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FormCustomiser1 As PelvaVel.FormCustomiser
    Friend WithEvents PathBox2 As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents CompressChk As System.Windows.Forms.CheckBox
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BackUpBTN As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CloseBTN As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents OperationStatus As System.Windows.Forms.Label
    Friend WithEvents OperationStatusLay As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BackupRestorLBL As DevExpress.XtraLayout.SimpleLabelItem
End Class
