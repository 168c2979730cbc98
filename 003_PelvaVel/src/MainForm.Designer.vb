<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ServerSelectIMG = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AttachDetachIMG = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RestoreIMG = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BelroroUserLoginPic = New System.Windows.Forms.PictureBox()
        Me.TestPic = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PackageIMG = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DatabaseSelectionWizardBTN = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.VersionLBL = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CurrentBelroroDbLBL = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FormCustomiser1 = New PelvaVel.FormCustomiser(Me.components)
        CType(Me.ServerSelectIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AttachDetachIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RestoreIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BelroroUserLoginPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TestPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PackageIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseSelectionWizardBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ServerSelectIMG
        '
        Me.ServerSelectIMG.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ServerSelectIMG, "ServerSelectIMG")
        Me.ServerSelectIMG.Name = "ServerSelectIMG"
        Me.ServerSelectIMG.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'AttachDetachIMG
        '
        Me.AttachDetachIMG.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.AttachDetachIMG, "AttachDetachIMG")
        Me.AttachDetachIMG.Name = "AttachDetachIMG"
        Me.AttachDetachIMG.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'RestoreIMG
        '
        Me.RestoreIMG.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.RestoreIMG, "RestoreIMG")
        Me.RestoreIMG.Name = "RestoreIMG"
        Me.RestoreIMG.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'BelroroUserLoginPic
        '
        Me.BelroroUserLoginPic.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BelroroUserLoginPic, "BelroroUserLoginPic")
        Me.BelroroUserLoginPic.Name = "BelroroUserLoginPic"
        Me.BelroroUserLoginPic.TabStop = False
        '
        'TestPic
        '
        Me.TestPic.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TestPic, "TestPic")
        Me.TestPic.Name = "TestPic"
        Me.TestPic.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'PackageIMG
        '
        Me.PackageIMG.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PackageIMG, "PackageIMG")
        Me.PackageIMG.Name = "PackageIMG"
        Me.PackageIMG.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'DatabaseSelectionWizardBTN
        '
        Me.DatabaseSelectionWizardBTN.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.DatabaseSelectionWizardBTN, "DatabaseSelectionWizardBTN")
        Me.DatabaseSelectionWizardBTN.Name = "DatabaseSelectionWizardBTN"
        Me.DatabaseSelectionWizardBTN.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.VersionLBL, Me.ToolStripStatusLabel2, Me.CurrentBelroroDbLBL})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.SizingGrip = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.SandyBrown
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'VersionLBL
        '
        Me.VersionLBL.BackColor = System.Drawing.Color.PeachPuff
        Me.VersionLBL.Name = "VersionLBL"
        resources.ApplyResources(Me.VersionLBL, "VersionLBL")
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.SandyBrown
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'CurrentBelroroDbLBL
        '
        Me.CurrentBelroroDbLBL.BackColor = System.Drawing.Color.PeachPuff
        Me.CurrentBelroroDbLBL.Name = "CurrentBelroroDbLBL"
        resources.ApplyResources(Me.CurrentBelroroDbLBL, "CurrentBelroroDbLBL")
        '
        'FormCustomiser1
        '
        Me.FormCustomiser1.MainForm = Me
        '
        'MainForm
        '
        Me.Appearance.BackColor = CType(resources.GetObject("MainForm.Appearance.BackColor"), System.Drawing.Color)
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.DatabaseSelectionWizardBTN)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PackageIMG)
        Me.Controls.Add(Me.TestPic)
        Me.Controls.Add(Me.BelroroUserLoginPic)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RestoreIMG)
        Me.Controls.Add(Me.AttachDetachIMG)
        Me.Controls.Add(Me.ServerSelectIMG)
        Me.Controls.Add(Me.Label8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.LookAndFeel.SkinName = "Office 2013 Light Gray"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainForm"
        Me.TopMost = True
        CType(Me.ServerSelectIMG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AttachDetachIMG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RestoreIMG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BelroroUserLoginPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TestPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PackageIMG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseSelectionWizardBTN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FormCustomiser1 As FormCustomiser
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ServerSelectIMG As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents AttachDetachIMG As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents RestoreIMG As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents BelroroUserLoginPic As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TestPic As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents PackageIMG As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label8 As Label
    Friend WithEvents DatabaseSelectionWizardBTN As PictureBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents VersionLBL As ToolStripStatusLabel
    Friend WithEvents CurrentBelroroDbLBL As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
End Class
