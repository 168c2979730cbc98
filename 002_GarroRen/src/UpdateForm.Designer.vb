<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateForm
    Inherits DevExpress.XtraEditors.XtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateForm))
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage1 = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.ErrorMsgMemo = New DevExpress.XtraEditors.MemoEdit()
        Me.CurrentBelroroDbLBL = New DevExpress.XtraEditors.LabelControl()
        Me.lblDbName = New DevExpress.XtraEditors.LabelControl()
        Me.lblServerName = New DevExpress.XtraEditors.LabelControl()
        Me.lblIPAdress = New DevExpress.XtraEditors.LabelControl()
        Me.lblDataBaseVer = New DevExpress.XtraEditors.LabelControl()
        Me.VersionLBL = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ErrorMsgLayout = New DevExpress.XtraLayout.LayoutControlItem()
        Me.wpCreateBackUp = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.PathBox = New DevExpress.XtraEditors.ButtonEdit()
        Me.FilenameBox = New DevExpress.XtraEditors.TextEdit()
        Me.btnCreateBackup = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.CompletionWizardPage1 = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.Errormemo = New DevExpress.XtraEditors.MemoEdit()
        Me.Finishlbl = New DevExpress.XtraEditors.LabelControl()
        Me.wpDownloadUpdateFile = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.UpdatePrsb = New System.Windows.Forms.ProgressBar()
        Me.UpdateProgressLBL = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(Global.WaitForm1), True, True)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.WelcomeWizardPage1.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.ErrorMsgMemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorMsgLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpCreateBackUp.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.PathBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilenameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CompletionWizardPage1.SuspendLayout()
        CType(Me.Errormemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpDownloadUpdateFile.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.CancelText = "بستن"
        Me.WizardControl1.Controls.Add(Me.WelcomeWizardPage1)
        Me.WizardControl1.Controls.Add(Me.wpCreateBackUp)
        Me.WizardControl1.Controls.Add(Me.CompletionWizardPage1)
        Me.WizardControl1.Controls.Add(Me.wpDownloadUpdateFile)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.FinishText = "پایان"
        Me.WizardControl1.Location = New System.Drawing.Point(0, 0)
        Me.WizardControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.WizardControl1.MinimumSize = New System.Drawing.Size(117, 123)
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.NextText = "&بعدی >"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage1, Me.wpCreateBackUp, Me.wpDownloadUpdateFile, Me.CompletionWizardPage1})
        Me.WizardControl1.PreviousText = "< &قبلی"
        Me.WizardControl1.Size = New System.Drawing.Size(790, 532)
        Me.WizardControl1.Text = "بروز رسانی نرم افزار حسابداری مهر"
        Me.WizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'WelcomeWizardPage1
        '
        Me.WelcomeWizardPage1.Controls.Add(Me.LayoutControl1)
        Me.WelcomeWizardPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.WelcomeWizardPage1.Name = "WelcomeWizardPage1"
        Me.WelcomeWizardPage1.Size = New System.Drawing.Size(730, 326)
        Me.WelcomeWizardPage1.Text = "به پنجره اتوماتیک بروز رسانی نرم افزار خوش آمدید"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.ErrorMsgMemo)
        Me.LayoutControl1.Controls.Add(Me.CurrentBelroroDbLBL)
        Me.LayoutControl1.Controls.Add(Me.lblDbName)
        Me.LayoutControl1.Controls.Add(Me.lblServerName)
        Me.LayoutControl1.Controls.Add(Me.lblIPAdress)
        Me.LayoutControl1.Controls.Add(Me.lblDataBaseVer)
        Me.LayoutControl1.Controls.Add(Me.VersionLBL)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsView.RightToLeftMirroringApplied = True
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(730, 326)
        Me.LayoutControl1.TabIndex = 7
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'ErrorMsgMemo
        '
        Me.ErrorMsgMemo.Location = New System.Drawing.Point(12, 117)
        Me.ErrorMsgMemo.Name = "ErrorMsgMemo"
        Me.ErrorMsgMemo.Properties.Appearance.ForeColor = System.Drawing.Color.Red
        Me.ErrorMsgMemo.Properties.Appearance.Options.UseForeColor = True
        Me.ErrorMsgMemo.Size = New System.Drawing.Size(706, 176)
        Me.ErrorMsgMemo.StyleController = Me.LayoutControl1
        Me.ErrorMsgMemo.TabIndex = 7
        Me.ErrorMsgMemo.Visible = False
        '
        'CurrentBelroroDbLBL
        '
        Me.CurrentBelroroDbLBL.Location = New System.Drawing.Point(12, 297)
        Me.CurrentBelroroDbLBL.Name = "CurrentBelroroDbLBL"
        Me.CurrentBelroroDbLBL.Size = New System.Drawing.Size(84, 17)
        Me.CurrentBelroroDbLBL.StyleController = Me.LayoutControl1
        Me.CurrentBelroroDbLBL.TabIndex = 2
        Me.CurrentBelroroDbLBL.Text = "LabelControl1"
        '
        'lblDbName
        '
        Me.lblDbName.Location = New System.Drawing.Point(634, 96)
        Me.lblDbName.Name = "lblDbName"
        Me.lblDbName.Size = New System.Drawing.Size(84, 17)
        Me.lblDbName.StyleController = Me.LayoutControl1
        Me.lblDbName.TabIndex = 6
        Me.lblDbName.Text = "LabelControl1"
        '
        'lblServerName
        '
        Me.lblServerName.Location = New System.Drawing.Point(634, 75)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.Size = New System.Drawing.Size(84, 17)
        Me.lblServerName.StyleController = Me.LayoutControl1
        Me.lblServerName.TabIndex = 5
        Me.lblServerName.Text = "LabelControl1"
        '
        'lblIPAdress
        '
        Me.lblIPAdress.Location = New System.Drawing.Point(634, 54)
        Me.lblIPAdress.Name = "lblIPAdress"
        Me.lblIPAdress.Size = New System.Drawing.Size(84, 17)
        Me.lblIPAdress.StyleController = Me.LayoutControl1
        Me.lblIPAdress.TabIndex = 4
        Me.lblIPAdress.Text = "LabelControl1"
        '
        'lblDataBaseVer
        '
        Me.lblDataBaseVer.Location = New System.Drawing.Point(634, 33)
        Me.lblDataBaseVer.Name = "lblDataBaseVer"
        Me.lblDataBaseVer.Size = New System.Drawing.Size(84, 17)
        Me.lblDataBaseVer.StyleController = Me.LayoutControl1
        Me.lblDataBaseVer.TabIndex = 3
        Me.lblDataBaseVer.Text = "LabelControl1"
        '
        'VersionLBL
        '
        Me.VersionLBL.Location = New System.Drawing.Point(634, 12)
        Me.VersionLBL.Name = "VersionLBL"
        Me.VersionLBL.Size = New System.Drawing.Size(84, 17)
        Me.VersionLBL.StyleController = Me.LayoutControl1
        Me.VersionLBL.TabIndex = 1
        Me.VersionLBL.Text = "LabelControl1"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.ErrorMsgLayout})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(730, 326)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.VersionLBL
        Me.LayoutControlItem1.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.lblDataBaseVer
        Me.LayoutControlItem2.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 21)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.lblIPAdress
        Me.LayoutControlItem3.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 42)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.lblServerName
        Me.LayoutControlItem4.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 63)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.lblDbName
        Me.LayoutControlItem5.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 84)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.CurrentBelroroDbLBL
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 285)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'ErrorMsgLayout
        '
        Me.ErrorMsgLayout.Control = Me.ErrorMsgMemo
        Me.ErrorMsgLayout.Location = New System.Drawing.Point(0, 105)
        Me.ErrorMsgLayout.Name = "ErrorMsgLayout"
        Me.ErrorMsgLayout.Size = New System.Drawing.Size(710, 180)
        Me.ErrorMsgLayout.TextSize = New System.Drawing.Size(0, 0)
        Me.ErrorMsgLayout.TextVisible = False
        '
        'wpCreateBackUp
        '
        Me.wpCreateBackUp.AllowNext = False
        Me.wpCreateBackUp.Controls.Add(Me.LayoutControl2)
        Me.wpCreateBackUp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.wpCreateBackUp.Name = "wpCreateBackUp"
        Me.wpCreateBackUp.Size = New System.Drawing.Size(730, 326)
        Me.wpCreateBackUp.Text = "ایجاد فایل پشتیبان"
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.PathBox)
        Me.LayoutControl2.Controls.Add(Me.FilenameBox)
        Me.LayoutControl2.Controls.Add(Me.btnCreateBackup)
        Me.LayoutControl2.Controls.Add(Me.LabelControl1)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsView.RightToLeftMirroringApplied = True
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.LayoutControl2.Size = New System.Drawing.Size(730, 326)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'PathBox
        '
        Me.PathBox.Location = New System.Drawing.Point(12, 63)
        Me.PathBox.Name = "PathBox"
        Me.PathBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.PathBox.Size = New System.Drawing.Size(604, 26)
        Me.PathBox.StyleController = Me.LayoutControl2
        Me.PathBox.TabIndex = 8
        '
        'FilenameBox
        '
        Me.FilenameBox.Location = New System.Drawing.Point(12, 33)
        Me.FilenameBox.Name = "FilenameBox"
        Me.FilenameBox.Size = New System.Drawing.Size(604, 26)
        Me.FilenameBox.StyleController = Me.LayoutControl2
        Me.FilenameBox.TabIndex = 7
        '
        'btnCreateBackup
        '
        Me.btnCreateBackup.ImageOptions.Image = CType(resources.GetObject("btnCreateBackup.ImageOptions.Image"), System.Drawing.Image)
        Me.btnCreateBackup.Location = New System.Drawing.Point(12, 262)
        Me.btnCreateBackup.Name = "btnCreateBackup"
        Me.btnCreateBackup.Size = New System.Drawing.Size(706, 52)
        Me.btnCreateBackup.StyleController = Me.LayoutControl2
        Me.btnCreateBackup.TabIndex = 5
        Me.btnCreateBackup.Text = "ایجاد فایل پشتیبان"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(107, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(611, 17)
        Me.LabelControl1.StyleController = Me.LayoutControl2
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "به منظور جلوگیری از خطاهای غیر قابل پیش بینی ، لطفا قبل از رفتن به مرحله بعد فای" &
    "ل پشتیبان تهیه نمایید"
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.EmptySpaceItem2})
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(730, 326)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.LabelControl1
        Me.LayoutControlItem7.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.btnCreateBackup
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 250)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(710, 56)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.FilenameBox
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 21)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(710, 30)
        Me.LayoutControlItem10.Text = "نام فایل ذخیره"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(99, 17)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.PathBox
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 51)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(710, 30)
        Me.LayoutControlItem11.Text = "مسیر فایل ذخیره"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(99, 17)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 81)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(710, 169)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'CompletionWizardPage1
        '
        Me.CompletionWizardPage1.Controls.Add(Me.Errormemo)
        Me.CompletionWizardPage1.Controls.Add(Me.Finishlbl)
        Me.CompletionWizardPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CompletionWizardPage1.Name = "CompletionWizardPage1"
        Me.CompletionWizardPage1.Size = New System.Drawing.Size(730, 326)
        '
        'Errormemo
        '
        Me.Errormemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Errormemo.Location = New System.Drawing.Point(0, 0)
        Me.Errormemo.Name = "Errormemo"
        Me.Errormemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Errormemo.Size = New System.Drawing.Size(730, 326)
        Me.Errormemo.TabIndex = 1
        '
        'Finishlbl
        '
        Me.Finishlbl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.Finishlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.Finishlbl.Location = New System.Drawing.Point(0, 0)
        Me.Finishlbl.Name = "Finishlbl"
        Me.Finishlbl.Size = New System.Drawing.Size(730, 0)
        Me.Finishlbl.TabIndex = 0
        '
        'wpDownloadUpdateFile
        '
        Me.wpDownloadUpdateFile.Controls.Add(Me.LayoutControl3)
        Me.wpDownloadUpdateFile.Name = "wpDownloadUpdateFile"
        Me.wpDownloadUpdateFile.Size = New System.Drawing.Size(730, 326)
        Me.wpDownloadUpdateFile.Text = "دانلود فایل بروز رسانی"
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.UpdatePrsb)
        Me.LayoutControl3.Controls.Add(Me.UpdateProgressLBL)
        Me.LayoutControl3.Controls.Add(Me.Label2)
        Me.LayoutControl3.Controls.Add(Me.Label1)
        Me.LayoutControl3.Controls.Add(Me.ProgressBar1)
        Me.LayoutControl3.Controls.Add(Me.lblStatus)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsView.RightToLeftMirroringApplied = True
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        Me.LayoutControl3.Size = New System.Drawing.Size(730, 326)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'UpdatePrsb
        '
        Me.UpdatePrsb.Location = New System.Drawing.Point(12, 128)
        Me.UpdatePrsb.Name = "UpdatePrsb"
        Me.UpdatePrsb.Size = New System.Drawing.Size(706, 30)
        Me.UpdatePrsb.TabIndex = 10
        '
        'UpdateProgressLBL
        '
        Me.UpdateProgressLBL.Location = New System.Drawing.Point(12, 162)
        Me.UpdateProgressLBL.Name = "UpdateProgressLBL"
        Me.UpdateProgressLBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UpdateProgressLBL.Size = New System.Drawing.Size(706, 30)
        Me.UpdateProgressLBL.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(367, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(351, 36)
        Me.Label2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(351, 36)
        Me.Label1.TabIndex = 2
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 33)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(706, 30)
        Me.ProgressBar1.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(588, 12)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(130, 17)
        Me.lblStatus.StyleController = Me.LayoutControl3
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "دانلود فایل بروز رسانی"
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem13, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlItem14, Me.EmptySpaceItem3, Me.LayoutControlItem9, Me.LayoutControlItem17, Me.SimpleLabelItem1})
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(730, 326)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.lblStatus
        Me.LayoutControlItem13.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(710, 21)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.ProgressBar1
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 21)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(710, 34)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.Label1
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 55)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(355, 40)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.Label2
        Me.LayoutControlItem14.Location = New System.Drawing.Point(355, 55)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(355, 40)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 184)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(710, 122)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.UpdateProgressLBL
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 150)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(710, 34)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.UpdatePrsb
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 116)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(710, 34)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'SimpleLabelItem1
        '
        Me.SimpleLabelItem1.AllowHotTrack = False
        Me.SimpleLabelItem1.Location = New System.Drawing.Point(0, 95)
        Me.SimpleLabelItem1.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem1.Size = New System.Drawing.Size(710, 21)
        Me.SimpleLabelItem1.Text = "بروز رسانی بانک اطلاعاتی"
        Me.SimpleLabelItem1.TextSize = New System.Drawing.Size(152, 17)
        '
        'FolderBrowserDialog1
        '
        '
        'SplashScreenManager1
        '
        Me.SplashScreenManager1.ClosingDelay = 500
        '
        'BackgroundWorker1
        '
        '
        'UpdateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(790, 532)
        Me.Controls.Add(Me.WizardControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "گروه نرم افزاری مـهـر"
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.WelcomeWizardPage1.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.ErrorMsgMemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorMsgLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpCreateBackUp.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.PathBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilenameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CompletionWizardPage1.ResumeLayout(False)
        CType(Me.Errormemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpDownloadUpdateFile.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents WelcomeWizardPage1 As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents wpCreateBackUp As DevExpress.XtraWizard.WizardPage
    Friend WithEvents CompletionWizardPage1 As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents VersionLBL As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CurrentBelroroDbLBL As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDataBaseVer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDbName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblServerName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIPAdress As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents wpDownloadUpdateFile As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents btnCreateBackup As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents FilenameBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PathBox As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents lblStatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents UpdateProgressLBL As System.Windows.Forms.Label
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UpdatePrsb As System.Windows.Forms.ProgressBar
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents Errormemo As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Finishlbl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ErrorMsgMemo As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents ErrorMsgLayout As DevExpress.XtraLayout.LayoutControlItem
End Class
