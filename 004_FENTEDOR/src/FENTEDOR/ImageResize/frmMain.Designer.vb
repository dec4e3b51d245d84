Namespace FENTEDOR.ImageResize
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.popPup = New FENTEDOR.BaseTools.Popup()
    Me.btnMode = New System.Windows.Forms.Button()
    Me.lstMode = New System.Windows.Forms.ListBox()
    Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
    Me.cmsResize = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.X16ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X24ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X32ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X48ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X64ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X72ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X80ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X96ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X128ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X256ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.X512ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.mstLicenser = New FENTEDOR.BaseTools.Licenser(Me.components)
    Me.cmsConvert = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
    Me.BufferedPanel1 = New FENTEDOR.ImageResize.BufferedPanel()
    Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.chkAspectRatio = New System.Windows.Forms.CheckBox()
    Me.chkCompress = New System.Windows.Forms.CheckBox()
    Me.txtCompress = New FENTEDOR.ImageResize.FlatTextBox()
    Me.tblResize = New System.Windows.Forms.TableLayoutPanel()
    Me.txtWidth = New FENTEDOR.ImageResize.FlatTextBox()
    Me.lblW = New System.Windows.Forms.Label()
    Me.lblH = New System.Windows.Forms.Label()
    Me.lblP = New System.Windows.Forms.Label()
    Me.txtHeight = New FENTEDOR.ImageResize.FlatTextBox()
    Me.txtPercentage = New FENTEDOR.ImageResize.FlatTextBox()
    Me.prgProgress = New FENTEDOR.ImageResize.FlatProgressBarControl()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.Panel3 = New System.Windows.Forms.Panel()
    Me.btnRemove = New System.Windows.Forms.Button()
    Me.btnSelectBack = New System.Windows.Forms.Button()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.btnTransparent = New System.Windows.Forms.Button()
    Me.btnColor = New System.Windows.Forms.Button()
    Me.pbPreview = New System.Windows.Forms.PictureBox()
    Me.tblConvert = New System.Windows.Forms.TableLayoutPanel()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.btnConvert = New System.Windows.Forms.Button()
    Me.btnCancelConvert = New System.Windows.Forms.Button()
    Me.btnExt = New System.Windows.Forms.Button()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.prgConvert = New FENTEDOR.ImageResize.FlatProgressBarControl()
    Me.lblStatus = New System.Windows.Forms.Label()
    Me.tblHeader = New System.Windows.Forms.TableLayoutPanel()
    Me.pbLogo = New System.Windows.Forms.PictureBox()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.lblTitle = New System.Windows.Forms.Label()
    Me.cmsResize.SuspendLayout()
    Me.cmsConvert.SuspendLayout()
    Me.BufferedPanel1.SuspendLayout()
    Me.tblMain.SuspendLayout()
    Me.tblResize.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.Panel3.SuspendLayout()
    CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tblConvert.SuspendLayout()
    Me.Panel2.SuspendLayout()
    Me.tblHeader.SuspendLayout()
    CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'popPup
    '
    Me.popPup.AnimationSpeed = 0
    Me.popPup.AutoClose = True
    Me.popPup.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
    Me.popPup.IsVisible = False
    Me.popPup.MinWidth = -1
    Me.popPup.Parent = Me.btnMode
    Me.popPup.ShowShadow = False
    Me.popPup.UserControl = Me.lstMode
    '
    'btnMode
    '
    Me.btnMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnMode.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnMode.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnMode.FlatAppearance.BorderSize = 0
    Me.btnMode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnMode.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMode.Image = Global.My.Resources.Resources.angle_down_small_small_1x
    Me.btnMode.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnMode.Location = New System.Drawing.Point(113, 8)
    Me.btnMode.Name = "btnMode"
    Me.btnMode.Size = New System.Drawing.Size(375, 24)
    Me.btnMode.TabIndex = 1
    Me.btnMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnMode.UseVisualStyleBackColor = False
    '
    'lstMode
    '
    Me.lstMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
    Me.lstMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lstMode.Font = New System.Drawing.Font("Segoe UI", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstMode.ForeColor = System.Drawing.Color.White
    Me.lstMode.FormattingEnabled = True
    Me.lstMode.IntegralHeight = False
    Me.lstMode.ItemHeight = 17
    Me.lstMode.Items.AddRange(New Object() {"None", "Percentage", "Small (480p)", "Medium (720p)", "Large (1080p)", "Custom", "Icon", "Fixed width", "Fixed height", "Largest side", "Insta Fit"})
    Me.lstMode.Location = New System.Drawing.Point(48, 86)
    Me.lstMode.Name = "lstMode"
    Me.lstMode.Size = New System.Drawing.Size(325, 194)
    Me.lstMode.TabIndex = 3
    '
    'cmsResize
    '
    Me.cmsResize.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.cmsResize.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.X16ToolStripMenuItem, Me.X24ToolStripMenuItem, Me.X32ToolStripMenuItem, Me.X48ToolStripMenuItem, Me.X64ToolStripMenuItem, Me.X72ToolStripMenuItem, Me.X80ToolStripMenuItem, Me.X96ToolStripMenuItem, Me.X128ToolStripMenuItem, Me.X256ToolStripMenuItem, Me.X512ToolStripMenuItem})
    Me.cmsResize.Name = "cmsMenu"
    Me.cmsResize.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.cmsResize.Size = New System.Drawing.Size(117, 246)
    '
    'X16ToolStripMenuItem
    '
    Me.X16ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X16ToolStripMenuItem.Name = "X16ToolStripMenuItem"
    Me.X16ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X16ToolStripMenuItem.Text = "16 x 16"
    '
    'X24ToolStripMenuItem
    '
    Me.X24ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X24ToolStripMenuItem.Name = "X24ToolStripMenuItem"
    Me.X24ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X24ToolStripMenuItem.Text = "24 x 24"
    '
    'X32ToolStripMenuItem
    '
    Me.X32ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X32ToolStripMenuItem.Name = "X32ToolStripMenuItem"
    Me.X32ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X32ToolStripMenuItem.Text = "32 x 32"
    '
    'X48ToolStripMenuItem
    '
    Me.X48ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X48ToolStripMenuItem.Name = "X48ToolStripMenuItem"
    Me.X48ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X48ToolStripMenuItem.Text = "48 x 48"
    '
    'X64ToolStripMenuItem
    '
    Me.X64ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X64ToolStripMenuItem.Name = "X64ToolStripMenuItem"
    Me.X64ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X64ToolStripMenuItem.Text = "64 x 64"
    '
    'X72ToolStripMenuItem
    '
    Me.X72ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X72ToolStripMenuItem.Name = "X72ToolStripMenuItem"
    Me.X72ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X72ToolStripMenuItem.Text = "72 x 72"
    '
    'X80ToolStripMenuItem
    '
    Me.X80ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X80ToolStripMenuItem.Name = "X80ToolStripMenuItem"
    Me.X80ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X80ToolStripMenuItem.Text = "80 x 80"
    '
    'X96ToolStripMenuItem
    '
    Me.X96ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X96ToolStripMenuItem.Name = "X96ToolStripMenuItem"
    Me.X96ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X96ToolStripMenuItem.Text = "96 x 96"
    '
    'X128ToolStripMenuItem
    '
    Me.X128ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X128ToolStripMenuItem.Name = "X128ToolStripMenuItem"
    Me.X128ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X128ToolStripMenuItem.Text = "128 x 128"
    '
    'X256ToolStripMenuItem
    '
    Me.X256ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X256ToolStripMenuItem.Name = "X256ToolStripMenuItem"
    Me.X256ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X256ToolStripMenuItem.Text = "256 x 256"
    '
    'X512ToolStripMenuItem
    '
    Me.X512ToolStripMenuItem.ForeColor = System.Drawing.Color.White
    Me.X512ToolStripMenuItem.Name = "X512ToolStripMenuItem"
    Me.X512ToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.X512ToolStripMenuItem.Text = "512 x 512"
    '
    'mstLicenser
    '
    Me.mstLicenser.Brand = FENTEDOR.BaseTools.LicenseCodes.Brands.PridaNo
    Me.mstLicenser.CopyRightFrom = 2014
    Me.mstLicenser.CopyRightTo = 2024
    Me.mstLicenser.EndApp = False
    Me.mstLicenser.ExecutableName = "FenraVel"
    Me.mstLicenser.Icon = CType(resources.GetObject("mstLicenser.Icon"), System.Drawing.Icon)
    Me.mstLicenser.IconSource = FENTEDOR.BaseTools.LicenseCodes.IconCollection.Custom
    Me.mstLicenser.LicenseExtension = ".fenravel"
    Me.mstLicenser.MainForm = Nothing
    Me.mstLicenser.ShowActivate = False
    Me.mstLicenser.SoftwareLogo = Global.My.Resources.Resources.logo
    Me.mstLicenser.WhatsNew = resources.GetString("mstLicenser.WhatsNew")
    '
    'cmsConvert
    '
    Me.cmsConvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.cmsConvert.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
    Me.cmsConvert.Name = "cmsMenu"
    Me.cmsConvert.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.cmsConvert.Size = New System.Drawing.Size(106, 114)
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.White
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem1.Text = ".jpg"
    '
    'ToolStripMenuItem2
    '
    Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.White
    Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
    Me.ToolStripMenuItem2.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem2.Text = ".png"
    '
    'ToolStripMenuItem3
    '
    Me.ToolStripMenuItem3.ForeColor = System.Drawing.Color.White
    Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
    Me.ToolStripMenuItem3.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem3.Text = ".bmp"
    '
    'ToolStripMenuItem4
    '
    Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.White
    Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
    Me.ToolStripMenuItem4.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem4.Text = ".tiff"
    '
    'ToolStripMenuItem5
    '
    Me.ToolStripMenuItem5.ForeColor = System.Drawing.Color.White
    Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
    Me.ToolStripMenuItem5.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem5.Text = ".ico"
    '
    'BufferedPanel1
    '
    Me.BufferedPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(229, Byte), Integer))
    Me.BufferedPanel1.BorderSize = 1
    Me.BufferedPanel1.Controls.Add(Me.tblMain)
    Me.BufferedPanel1.Controls.Add(Me.tblConvert)
    Me.BufferedPanel1.Controls.Add(Me.tblHeader)
    Me.BufferedPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.BufferedPanel1.Location = New System.Drawing.Point(0, 0)
    Me.BufferedPanel1.Name = "BufferedPanel1"
    Me.BufferedPanel1.Padding = New System.Windows.Forms.Padding(2)
    Me.BufferedPanel1.Size = New System.Drawing.Size(500, 285)
    Me.BufferedPanel1.TabIndex = 6
    '
    'tblMain
    '
    Me.tblMain.ColumnCount = 2
    Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
    Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblMain.Controls.Add(Me.Label1, 0, 0)
    Me.tblMain.Controls.Add(Me.btnMode, 1, 0)
    Me.tblMain.Controls.Add(Me.chkAspectRatio, 0, 2)
    Me.tblMain.Controls.Add(Me.chkCompress, 0, 3)
    Me.tblMain.Controls.Add(Me.txtCompress, 1, 3)
    Me.tblMain.Controls.Add(Me.tblResize, 1, 1)
    Me.tblMain.Controls.Add(Me.prgProgress, 1, 6)
    Me.tblMain.Controls.Add(Me.Panel1, 1, 7)
    Me.tblMain.Controls.Add(Me.Panel3, 1, 4)
    Me.tblMain.Controls.Add(Me.pbPreview, 1, 5)
    Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tblMain.Location = New System.Drawing.Point(2, 32)
    Me.tblMain.Name = "tblMain"
    Me.tblMain.Padding = New System.Windows.Forms.Padding(5)
    Me.tblMain.RowCount = 8
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
    Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tblMain.Size = New System.Drawing.Size(496, 251)
    Me.tblMain.TabIndex = 2
    '
    'Label1
    '
    Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label1.Location = New System.Drawing.Point(8, 7)
    Me.Label1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(99, 25)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Mode"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'chkAspectRatio
    '
    Me.tblMain.SetColumnSpan(Me.chkAspectRatio, 2)
    Me.chkAspectRatio.Dock = System.Windows.Forms.DockStyle.Left
    Me.chkAspectRatio.Location = New System.Drawing.Point(8, 74)
    Me.chkAspectRatio.Name = "chkAspectRatio"
    Me.chkAspectRatio.Size = New System.Drawing.Size(200, 24)
    Me.chkAspectRatio.TabIndex = 3
    Me.chkAspectRatio.Text = "Keep aspect ratio"
    Me.chkAspectRatio.UseVisualStyleBackColor = True
    '
    'chkCompress
    '
    Me.chkCompress.Dock = System.Windows.Forms.DockStyle.Fill
    Me.chkCompress.Location = New System.Drawing.Point(8, 104)
    Me.chkCompress.Name = "chkCompress"
    Me.chkCompress.Size = New System.Drawing.Size(99, 24)
    Me.chkCompress.TabIndex = 4
    Me.chkCompress.Text = "Compress"
    Me.chkCompress.UseVisualStyleBackColor = True
    '
    'txtCompress
    '
    Me.txtCompress.Alignment = System.Windows.Forms.HorizontalAlignment.Left
    Me.txtCompress.AllowNegativeValues = True
    Me.txtCompress.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    Me.txtCompress.AutoSelectParameters = False
    Me.txtCompress.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.txtCompress.BorderColor = System.Drawing.Color.Black
    Me.txtCompress.Content = ""
    Me.txtCompress.FocusedColor = System.Drawing.Color.Tomato
    Me.txtCompress.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCompress.ForeColor = System.Drawing.Color.White
    Me.txtCompress.HelpIcon = System.Windows.Forms.ToolTipIcon.None
    Me.txtCompress.IsInteger = True
    Me.txtCompress.Location = New System.Drawing.Point(113, 104)
    Me.txtCompress.Maximum = 100.0R
    Me.txtCompress.Minimum = 0.0R
    Me.txtCompress.MinimumSize = New System.Drawing.Size(10, 25)
    Me.txtCompress.Name = "txtCompress"
    Me.txtCompress.NullText = "Percentage"
    Me.txtCompress.Offset = New System.Drawing.Point(0, 0)
    Me.txtCompress.Radius = 1
    Me.txtCompress.ReadOnly = False
    Me.txtCompress.Size = New System.Drawing.Size(97, 25)
    Me.txtCompress.Step = 1.0!
    Me.txtCompress.TabIndex = 5
    Me.txtCompress.Text = "0"
    Me.txtCompress.Title = ""
    Me.txtCompress.VariableType = FENTEDOR.ImageResize.FlatTextBox.VariableTypes.CurlyBrackets
    '
    'tblResize
    '
    Me.tblResize.ColumnCount = 7
    Me.tblResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tblResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
    Me.tblResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tblResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
    Me.tblResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tblResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
    Me.tblResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblResize.Controls.Add(Me.txtWidth, 1, 0)
    Me.tblResize.Controls.Add(Me.lblW, 0, 0)
    Me.tblResize.Controls.Add(Me.lblH, 2, 0)
    Me.tblResize.Controls.Add(Me.lblP, 4, 0)
    Me.tblResize.Controls.Add(Me.txtHeight, 3, 0)
    Me.tblResize.Controls.Add(Me.txtPercentage, 5, 0)
    Me.tblResize.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tblResize.Location = New System.Drawing.Point(113, 38)
    Me.tblResize.Name = "tblResize"
    Me.tblResize.RowCount = 1
    Me.tblResize.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblResize.Size = New System.Drawing.Size(375, 30)
    Me.tblResize.TabIndex = 6
    '
    'txtWidth
    '
    Me.txtWidth.Alignment = System.Windows.Forms.HorizontalAlignment.Left
    Me.txtWidth.AllowNegativeValues = True
    Me.txtWidth.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    Me.txtWidth.AutoSelectParameters = False
    Me.txtWidth.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.txtWidth.BorderColor = System.Drawing.Color.Black
    Me.txtWidth.Content = ""
    Me.txtWidth.FocusedColor = System.Drawing.Color.Tomato
    Me.txtWidth.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtWidth.ForeColor = System.Drawing.Color.White
    Me.txtWidth.HelpIcon = System.Windows.Forms.ToolTipIcon.None
    Me.txtWidth.IsInteger = True
    Me.txtWidth.Location = New System.Drawing.Point(43, 3)
    Me.txtWidth.Maximum = 100.0R
    Me.txtWidth.Minimum = 0.0R
    Me.txtWidth.MinimumSize = New System.Drawing.Size(10, 25)
    Me.txtWidth.Name = "txtWidth"
    Me.txtWidth.NullText = "Percentage"
    Me.txtWidth.Offset = New System.Drawing.Point(0, 0)
    Me.txtWidth.Radius = 1
    Me.txtWidth.ReadOnly = False
    Me.txtWidth.Size = New System.Drawing.Size(54, 25)
    Me.txtWidth.Step = 1.0!
    Me.txtWidth.TabIndex = 7
    Me.txtWidth.Text = "0"
    Me.txtWidth.Title = ""
    Me.txtWidth.VariableType = FENTEDOR.ImageResize.FlatTextBox.VariableTypes.CurlyBrackets
    '
    'lblW
    '
    Me.lblW.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblW.Location = New System.Drawing.Point(3, 3)
    Me.lblW.Margin = New System.Windows.Forms.Padding(3)
    Me.lblW.Name = "lblW"
    Me.lblW.Size = New System.Drawing.Size(34, 24)
    Me.lblW.TabIndex = 0
    Me.lblW.Text = "Width"
    Me.lblW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblH
    '
    Me.lblH.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblH.Location = New System.Drawing.Point(103, 3)
    Me.lblH.Margin = New System.Windows.Forms.Padding(3)
    Me.lblH.Name = "lblH"
    Me.lblH.Size = New System.Drawing.Size(34, 24)
    Me.lblH.TabIndex = 0
    Me.lblH.Text = "Height"
    Me.lblH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblP
    '
    Me.lblP.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblP.Location = New System.Drawing.Point(203, 3)
    Me.lblP.Margin = New System.Windows.Forms.Padding(3)
    Me.lblP.Name = "lblP"
    Me.lblP.Size = New System.Drawing.Size(34, 24)
    Me.lblP.TabIndex = 0
    Me.lblP.Text = "%"
    Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtHeight
    '
    Me.txtHeight.Alignment = System.Windows.Forms.HorizontalAlignment.Left
    Me.txtHeight.AllowNegativeValues = True
    Me.txtHeight.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    Me.txtHeight.AutoSelectParameters = False
    Me.txtHeight.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.txtHeight.BorderColor = System.Drawing.Color.Black
    Me.txtHeight.Content = ""
    Me.txtHeight.FocusedColor = System.Drawing.Color.Tomato
    Me.txtHeight.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtHeight.ForeColor = System.Drawing.Color.White
    Me.txtHeight.HelpIcon = System.Windows.Forms.ToolTipIcon.None
    Me.txtHeight.IsInteger = True
    Me.txtHeight.Location = New System.Drawing.Point(143, 3)
    Me.txtHeight.Maximum = 100.0R
    Me.txtHeight.Minimum = 0.0R
    Me.txtHeight.MinimumSize = New System.Drawing.Size(10, 25)
    Me.txtHeight.Name = "txtHeight"
    Me.txtHeight.NullText = "Percentage"
    Me.txtHeight.Offset = New System.Drawing.Point(0, 0)
    Me.txtHeight.Radius = 1
    Me.txtHeight.ReadOnly = False
    Me.txtHeight.Size = New System.Drawing.Size(54, 25)
    Me.txtHeight.Step = 1.0!
    Me.txtHeight.TabIndex = 7
    Me.txtHeight.Text = "0"
    Me.txtHeight.Title = ""
    Me.txtHeight.VariableType = FENTEDOR.ImageResize.FlatTextBox.VariableTypes.CurlyBrackets
    '
    'txtPercentage
    '
    Me.txtPercentage.Alignment = System.Windows.Forms.HorizontalAlignment.Left
    Me.txtPercentage.AllowNegativeValues = True
    Me.txtPercentage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    Me.txtPercentage.AutoSelectParameters = False
    Me.txtPercentage.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.txtPercentage.BorderColor = System.Drawing.Color.Black
    Me.txtPercentage.Content = ""
    Me.txtPercentage.FocusedColor = System.Drawing.Color.Tomato
    Me.txtPercentage.Font = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPercentage.ForeColor = System.Drawing.Color.White
    Me.txtPercentage.HelpIcon = System.Windows.Forms.ToolTipIcon.None
    Me.txtPercentage.IsInteger = True
    Me.txtPercentage.Location = New System.Drawing.Point(243, 3)
    Me.txtPercentage.Maximum = 100.0R
    Me.txtPercentage.Minimum = 0.0R
    Me.txtPercentage.MinimumSize = New System.Drawing.Size(10, 25)
    Me.txtPercentage.Name = "txtPercentage"
    Me.txtPercentage.NullText = "Percentage"
    Me.txtPercentage.Offset = New System.Drawing.Point(0, 0)
    Me.txtPercentage.Radius = 1
    Me.txtPercentage.ReadOnly = False
    Me.txtPercentage.Size = New System.Drawing.Size(54, 25)
    Me.txtPercentage.Step = 1.0!
    Me.txtPercentage.TabIndex = 7
    Me.txtPercentage.Text = "0"
    Me.txtPercentage.Title = ""
    Me.txtPercentage.VariableType = FENTEDOR.ImageResize.FlatTextBox.VariableTypes.CurlyBrackets
    '
    'prgProgress
    '
    Me.prgProgress.BackgroundImage = CType(resources.GetObject("prgProgress.BackgroundImage"), System.Drawing.Image)
    Me.prgProgress.Content = ""
    Me.prgProgress.Dock = System.Windows.Forms.DockStyle.Fill
    Me.prgProgress.HelpIcon = System.Windows.Forms.ToolTipIcon.None
    Me.prgProgress.Location = New System.Drawing.Point(112, 183)
    Me.prgProgress.Margin = New System.Windows.Forms.Padding(2)
    Me.prgProgress.Name = "prgProgress"
    Me.prgProgress.ProgressBackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.prgProgress.ProgressBarColor = System.Drawing.Color.SteelBlue
    Me.prgProgress.Radius = 5
    Me.prgProgress.ShowText = True
    Me.prgProgress.Size = New System.Drawing.Size(377, 21)
    Me.prgProgress.TabIndex = 7
    Me.prgProgress.Title = ""
    Me.prgProgress.UseDefaultStyle = True
    Me.prgProgress.Value = 0
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.btnOK)
    Me.Panel1.Controls.Add(Me.btnCancel)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(113, 209)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(375, 34)
    Me.Panel1.TabIndex = 8
    '
    'btnOK
    '
    Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnOK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnOK.FlatAppearance.BorderSize = 0
    Me.btnOK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnOK.Location = New System.Drawing.Point(167, 5)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(101, 24)
    Me.btnOK.TabIndex = 2
    Me.btnOK.Text = "Upload"
    Me.btnOK.UseVisualStyleBackColor = False
    '
    'btnCancel
    '
    Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnCancel.FlatAppearance.BorderSize = 0
    Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnCancel.Location = New System.Drawing.Point(274, 5)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(101, 24)
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = False
    '
    'Panel3
    '
    Me.Panel3.Controls.Add(Me.btnRemove)
    Me.Panel3.Controls.Add(Me.btnSelectBack)
    Me.Panel3.Controls.Add(Me.Label3)
    Me.Panel3.Controls.Add(Me.btnTransparent)
    Me.Panel3.Controls.Add(Me.btnColor)
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel3.Location = New System.Drawing.Point(113, 134)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(375, 24)
    Me.Panel3.TabIndex = 9
    '
    'btnRemove
    '
    Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnRemove.Dock = System.Windows.Forms.DockStyle.Left
    Me.btnRemove.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnRemove.FlatAppearance.BorderSize = 0
    Me.btnRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnRemove.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnRemove.ForeColor = System.Drawing.Color.Tomato
    Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnRemove.Location = New System.Drawing.Point(293, 0)
    Me.btnRemove.Name = "btnRemove"
    Me.btnRemove.Size = New System.Drawing.Size(23, 24)
    Me.btnRemove.TabIndex = 6
    Me.btnRemove.Text = "x"
    Me.btnRemove.UseVisualStyleBackColor = False
    '
    'btnSelectBack
    '
    Me.btnSelectBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnSelectBack.Dock = System.Windows.Forms.DockStyle.Left
    Me.btnSelectBack.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnSelectBack.FlatAppearance.BorderSize = 0
    Me.btnSelectBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnSelectBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSelectBack.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSelectBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnSelectBack.Location = New System.Drawing.Point(164, 0)
    Me.btnSelectBack.Name = "btnSelectBack"
    Me.btnSelectBack.Size = New System.Drawing.Size(129, 24)
    Me.btnSelectBack.TabIndex = 5
    Me.btnSelectBack.Text = "Background"
    Me.btnSelectBack.UseVisualStyleBackColor = False
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
    Me.Label3.Location = New System.Drawing.Point(154, 0)
    Me.Label3.MinimumSize = New System.Drawing.Size(2, 24)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(10, 24)
    Me.Label3.TabIndex = 4
    Me.Label3.Text = " "
    '
    'btnTransparent
    '
    Me.btnTransparent.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnTransparent.Dock = System.Windows.Forms.DockStyle.Left
    Me.btnTransparent.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnTransparent.FlatAppearance.BorderSize = 0
    Me.btnTransparent.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnTransparent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnTransparent.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnTransparent.ForeColor = System.Drawing.Color.Tomato
    Me.btnTransparent.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnTransparent.Location = New System.Drawing.Point(131, 0)
    Me.btnTransparent.Name = "btnTransparent"
    Me.btnTransparent.Size = New System.Drawing.Size(23, 24)
    Me.btnTransparent.TabIndex = 7
    Me.btnTransparent.Text = "x"
    Me.btnTransparent.UseVisualStyleBackColor = False
    '
    'btnColor
    '
    Me.btnColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnColor.Dock = System.Windows.Forms.DockStyle.Left
    Me.btnColor.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnColor.FlatAppearance.BorderSize = 0
    Me.btnColor.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnColor.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnColor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnColor.Location = New System.Drawing.Point(0, 0)
    Me.btnColor.Name = "btnColor"
    Me.btnColor.Size = New System.Drawing.Size(131, 24)
    Me.btnColor.TabIndex = 3
    Me.btnColor.Text = "Filling color"
    Me.btnColor.UseVisualStyleBackColor = False
    '
    'pbPreview
    '
    Me.pbPreview.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pbPreview.Location = New System.Drawing.Point(113, 164)
    Me.pbPreview.Name = "pbPreview"
    Me.pbPreview.Size = New System.Drawing.Size(375, 14)
    Me.pbPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pbPreview.TabIndex = 10
    Me.pbPreview.TabStop = False
    '
    'tblConvert
    '
    Me.tblConvert.ColumnCount = 2
    Me.tblConvert.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
    Me.tblConvert.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblConvert.Controls.Add(Me.Panel2, 1, 3)
    Me.tblConvert.Controls.Add(Me.btnExt, 1, 0)
    Me.tblConvert.Controls.Add(Me.Label2, 0, 0)
    Me.tblConvert.Controls.Add(Me.prgConvert, 1, 2)
    Me.tblConvert.Controls.Add(Me.lblStatus, 1, 1)
    Me.tblConvert.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tblConvert.Location = New System.Drawing.Point(2, 32)
    Me.tblConvert.Name = "tblConvert"
    Me.tblConvert.Padding = New System.Windows.Forms.Padding(5)
    Me.tblConvert.RowCount = 4
    Me.tblConvert.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.tblConvert.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblConvert.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
    Me.tblConvert.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tblConvert.Size = New System.Drawing.Size(496, 251)
    Me.tblConvert.TabIndex = 5
    '
    'Panel2
    '
    Me.Panel2.Controls.Add(Me.btnConvert)
    Me.Panel2.Controls.Add(Me.btnCancelConvert)
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel2.Location = New System.Drawing.Point(108, 209)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(380, 34)
    Me.Panel2.TabIndex = 9
    '
    'btnConvert
    '
    Me.btnConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnConvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnConvert.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnConvert.FlatAppearance.BorderSize = 0
    Me.btnConvert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnConvert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnConvert.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnConvert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnConvert.Location = New System.Drawing.Point(169, 5)
    Me.btnConvert.Name = "btnConvert"
    Me.btnConvert.Size = New System.Drawing.Size(101, 24)
    Me.btnConvert.TabIndex = 2
    Me.btnConvert.Text = "Convert"
    Me.btnConvert.UseVisualStyleBackColor = False
    '
    'btnCancelConvert
    '
    Me.btnCancelConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancelConvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnCancelConvert.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnCancelConvert.FlatAppearance.BorderSize = 0
    Me.btnCancelConvert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnCancelConvert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCancelConvert.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancelConvert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnCancelConvert.Location = New System.Drawing.Point(276, 5)
    Me.btnCancelConvert.Name = "btnCancelConvert"
    Me.btnCancelConvert.Size = New System.Drawing.Size(101, 24)
    Me.btnCancelConvert.TabIndex = 2
    Me.btnCancelConvert.Text = "Cancel"
    Me.btnCancelConvert.UseVisualStyleBackColor = False
    '
    'btnExt
    '
    Me.btnExt.BackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.btnExt.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnExt.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btnExt.FlatAppearance.BorderSize = 0
    Me.btnExt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.btnExt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnExt.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnExt.Image = Global.My.Resources.Resources.angle_down_small_small_1x
    Me.btnExt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnExt.Location = New System.Drawing.Point(108, 8)
    Me.btnExt.Name = "btnExt"
    Me.btnExt.Size = New System.Drawing.Size(380, 24)
    Me.btnExt.TabIndex = 10
    Me.btnExt.Text = ".jpg"
    Me.btnExt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnExt.UseVisualStyleBackColor = False
    '
    'Label2
    '
    Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label2.Location = New System.Drawing.Point(8, 8)
    Me.Label2.Margin = New System.Windows.Forms.Padding(3)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(94, 24)
    Me.Label2.TabIndex = 11
    Me.Label2.Text = "Output"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'prgConvert
    '
    Me.prgConvert.BackgroundImage = CType(resources.GetObject("prgConvert.BackgroundImage"), System.Drawing.Image)
    Me.prgConvert.Content = ""
    Me.prgConvert.Dock = System.Windows.Forms.DockStyle.Fill
    Me.prgConvert.HelpIcon = System.Windows.Forms.ToolTipIcon.None
    Me.prgConvert.Location = New System.Drawing.Point(107, 183)
    Me.prgConvert.Margin = New System.Windows.Forms.Padding(2)
    Me.prgConvert.Name = "prgConvert"
    Me.prgConvert.ProgressBackColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
    Me.prgConvert.ProgressBarColor = System.Drawing.Color.SteelBlue
    Me.prgConvert.Radius = 5
    Me.prgConvert.ShowText = True
    Me.prgConvert.Size = New System.Drawing.Size(382, 21)
    Me.prgConvert.TabIndex = 12
    Me.prgConvert.Title = ""
    Me.prgConvert.UseDefaultStyle = True
    Me.prgConvert.Value = 0
    '
    'lblStatus
    '
    Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblStatus.Location = New System.Drawing.Point(108, 38)
    Me.lblStatus.Margin = New System.Windows.Forms.Padding(3)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(380, 140)
    Me.lblStatus.TabIndex = 13
    Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'tblHeader
    '
    Me.tblHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(69, Byte), Integer))
    Me.tblHeader.ColumnCount = 3
    Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.tblHeader.Controls.Add(Me.pbLogo, 0, 0)
    Me.tblHeader.Controls.Add(Me.btnClose, 2, 0)
    Me.tblHeader.Controls.Add(Me.lblTitle, 1, 0)
    Me.tblHeader.Dock = System.Windows.Forms.DockStyle.Top
    Me.tblHeader.Location = New System.Drawing.Point(2, 2)
    Me.tblHeader.Name = "tblHeader"
    Me.tblHeader.RowCount = 1
    Me.tblHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tblHeader.Size = New System.Drawing.Size(496, 30)
    Me.tblHeader.TabIndex = 1
    '
    'pbLogo
    '
    Me.pbLogo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pbLogo.Image = Global.My.Resources.Resources.logo
    Me.pbLogo.Location = New System.Drawing.Point(3, 3)
    Me.pbLogo.Name = "pbLogo"
    Me.pbLogo.Size = New System.Drawing.Size(24, 24)
    Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me.pbLogo.TabIndex = 0
    Me.pbLogo.TabStop = False
    '
    'btnClose
    '
    Me.btnClose.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnClose.FlatAppearance.BorderSize = 0
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnClose.Image = Global.My.Resources.Resources.delete
    Me.btnClose.Location = New System.Drawing.Point(469, 3)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(24, 24)
    Me.btnClose.TabIndex = 1
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'lblTitle
    '
    Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblTitle.ForeColor = System.Drawing.Color.White
    Me.lblTitle.Location = New System.Drawing.Point(33, 3)
    Me.lblTitle.Margin = New System.Windows.Forms.Padding(3)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(430, 24)
    Me.lblTitle.TabIndex = 2
    Me.lblTitle.Text = "Image resizer"
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(500, 285)
    Me.Controls.Add(Me.BufferedPanel1)
    Me.Controls.Add(Me.lstMode)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ForeColor = System.Drawing.Color.White
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "frmMain"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Image resizer"
    Me.cmsResize.ResumeLayout(False)
    Me.cmsConvert.ResumeLayout(False)
    Me.BufferedPanel1.ResumeLayout(False)
    Me.tblMain.ResumeLayout(False)
    Me.tblResize.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.Panel3.ResumeLayout(False)
    Me.Panel3.PerformLayout()
    CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tblConvert.ResumeLayout(False)
    Me.Panel2.ResumeLayout(False)
    Me.tblHeader.ResumeLayout(False)
    CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents btnMode As System.Windows.Forms.Button
  Friend WithEvents popPup As BaseTools.Popup
  Friend WithEvents chkAspectRatio As System.Windows.Forms.CheckBox
  Friend WithEvents lstMode As System.Windows.Forms.ListBox
  Friend WithEvents chkCompress As System.Windows.Forms.CheckBox
  Friend WithEvents txtCompress As FlatTextBox
  Friend WithEvents tblResize As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents txtWidth As FlatTextBox
  Friend WithEvents lblW As System.Windows.Forms.Label
  Friend WithEvents lblH As System.Windows.Forms.Label
  Friend WithEvents lblP As System.Windows.Forms.Label
  Friend WithEvents txtHeight As FlatTextBox
  Friend WithEvents txtPercentage As FlatTextBox
  Friend WithEvents prgProgress As FlatProgressBarControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
  Friend WithEvents cmsResize As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents X16ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X24ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X32ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X48ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X64ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X72ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X80ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X96ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X128ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X256ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents X512ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mstLicenser As BaseTools.Licenser
    Friend WithEvents tblConvert As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnCancelConvert As System.Windows.Forms.Button
    Friend WithEvents btnExt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents prgConvert As FlatProgressBarControl
    Friend WithEvents cmsConvert As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents lblStatus As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents btnColor As Button
    Friend WithEvents btnSelectBack As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents btnRemove As Button
    Friend WithEvents pbPreview As PictureBox
    Friend WithEvents btnTransparent As Button
    Friend WithEvents BufferedPanel1 As BufferedPanel
End Class
End Namespace
