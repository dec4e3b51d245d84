<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutputOptions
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOutputOptions))
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.cmsMenuSettings = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DefaultFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.DateParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullDateyyyyMMddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.YearyyyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YearyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MonthMMMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonthMMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.DaydddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.HourHHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinutemmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondssToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OriginalNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OriginalExtensionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DashToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnderlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileIndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.WidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LockedLayoutControl1 = New FENTEDOR.ImageResize.LockedLayoutControl()
        Me.txtFormat = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaminOptions = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.btnAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRemove = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnDefault = New DevExpress.XtraEditors.SimpleButton()
        Me.btnBack = New DevExpress.XtraEditors.SimpleButton()
        Me.lstPaths = New DevExpress.XtraEditors.ListBoxControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.cmsMenuSettings.SuspendLayout()
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LockedLayoutControl1.SuspendLayout()
        CType(Me.txtFormat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaminOptions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstPaths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmsMenuSettings
        '
        Me.cmsMenuSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefaultFormatToolStripMenuItem, Me.ToolStripMenuItem9, Me.DateParametersToolStripMenuItem, Me.TimeParametersToolStripMenuItem, Me.ToolStripMenuItem1, Me.OriginalNameToolStripMenuItem, Me.OriginalExtensionToolStripMenuItem, Me.ToolStripMenuItem2, Me.DashToolStripMenuItem, Me.SpaceToolStripMenuItem, Me.UnderlineToolStripMenuItem, Me.ToolStripMenuItem3, Me.FileIndexToolStripMenuItem, Me.ImageSizeToolStripMenuItem})
        Me.cmsMenuSettings.Name = "cmsMenuSettings"
        Me.cmsMenuSettings.Size = New System.Drawing.Size(171, 248)
        '
        'DefaultFormatToolStripMenuItem
        '
        Me.DefaultFormatToolStripMenuItem.Name = "DefaultFormatToolStripMenuItem"
        Me.DefaultFormatToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DefaultFormatToolStripMenuItem.Text = "Default Format"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(167, 6)
        '
        'DateParametersToolStripMenuItem
        '
        Me.DateParametersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FullDateyyyyMMddToolStripMenuItem, Me.FullDateToolStripMenuItem, Me.ToolStripMenuItem5, Me.YearyyyyToolStripMenuItem, Me.YearyyToolStripMenuItem, Me.ToolStripMenuItem6, Me.MonthMMMToolStripMenuItem, Me.MonthMMToolStripMenuItem, Me.ToolStripMenuItem7, Me.DaydddToolStripMenuItem, Me.DatddToolStripMenuItem})
        Me.DateParametersToolStripMenuItem.Image = CType(resources.GetObject("DateParametersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DateParametersToolStripMenuItem.Name = "DateParametersToolStripMenuItem"
        Me.DateParametersToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DateParametersToolStripMenuItem.Text = "Date Parameters"
        '
        'FullDateyyyyMMddToolStripMenuItem
        '
        Me.FullDateyyyyMMddToolStripMenuItem.Image = CType(resources.GetObject("FullDateyyyyMMddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FullDateyyyyMMddToolStripMenuItem.Name = "FullDateyyyyMMddToolStripMenuItem"
        Me.FullDateyyyyMMddToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FullDateyyyyMMddToolStripMenuItem.Text = "Full Date (yyyyMMdd)"
        '
        'FullDateToolStripMenuItem
        '
        Me.FullDateToolStripMenuItem.Image = CType(resources.GetObject("FullDateToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FullDateToolStripMenuItem.Name = "FullDateToolStripMenuItem"
        Me.FullDateToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FullDateToolStripMenuItem.Text = "Full Date"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(188, 6)
        '
        'YearyyyyToolStripMenuItem
        '
        Me.YearyyyyToolStripMenuItem.Image = CType(resources.GetObject("YearyyyyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.YearyyyyToolStripMenuItem.Name = "YearyyyyToolStripMenuItem"
        Me.YearyyyyToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.YearyyyyToolStripMenuItem.Text = "Year (yyyy)"
        '
        'YearyyToolStripMenuItem
        '
        Me.YearyyToolStripMenuItem.Image = CType(resources.GetObject("YearyyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.YearyyToolStripMenuItem.Name = "YearyyToolStripMenuItem"
        Me.YearyyToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.YearyyToolStripMenuItem.Text = "Year (yy)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(188, 6)
        '
        'MonthMMMToolStripMenuItem
        '
        Me.MonthMMMToolStripMenuItem.Image = CType(resources.GetObject("MonthMMMToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MonthMMMToolStripMenuItem.Name = "MonthMMMToolStripMenuItem"
        Me.MonthMMMToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MonthMMMToolStripMenuItem.Text = "Month (MMM)"
        '
        'MonthMMToolStripMenuItem
        '
        Me.MonthMMToolStripMenuItem.Image = CType(resources.GetObject("MonthMMToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MonthMMToolStripMenuItem.Name = "MonthMMToolStripMenuItem"
        Me.MonthMMToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MonthMMToolStripMenuItem.Text = "Month (MM)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(188, 6)
        '
        'DaydddToolStripMenuItem
        '
        Me.DaydddToolStripMenuItem.Image = CType(resources.GetObject("DaydddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DaydddToolStripMenuItem.Name = "DaydddToolStripMenuItem"
        Me.DaydddToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.DaydddToolStripMenuItem.Text = "Day (ddd)"
        '
        'DatddToolStripMenuItem
        '
        Me.DatddToolStripMenuItem.Image = CType(resources.GetObject("DatddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatddToolStripMenuItem.Name = "DatddToolStripMenuItem"
        Me.DatddToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.DatddToolStripMenuItem.Text = "Day (dd)"
        '
        'TimeParametersToolStripMenuItem
        '
        Me.TimeParametersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FillTimeToolStripMenuItem, Me.ToolStripMenuItem8, Me.HourHHToolStripMenuItem, Me.MinutemmToolStripMenuItem, Me.SecondssToolStripMenuItem})
        Me.TimeParametersToolStripMenuItem.Image = CType(resources.GetObject("TimeParametersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TimeParametersToolStripMenuItem.Name = "TimeParametersToolStripMenuItem"
        Me.TimeParametersToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TimeParametersToolStripMenuItem.Text = "Time Parameters"
        '
        'FillTimeToolStripMenuItem
        '
        Me.FillTimeToolStripMenuItem.Name = "FillTimeToolStripMenuItem"
        Me.FillTimeToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.FillTimeToolStripMenuItem.Text = "Fill Time"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(142, 6)
        '
        'HourHHToolStripMenuItem
        '
        Me.HourHHToolStripMenuItem.Name = "HourHHToolStripMenuItem"
        Me.HourHHToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.HourHHToolStripMenuItem.Text = "Hour (HH)"
        '
        'MinutemmToolStripMenuItem
        '
        Me.MinutemmToolStripMenuItem.Name = "MinutemmToolStripMenuItem"
        Me.MinutemmToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.MinutemmToolStripMenuItem.Text = "Minute (mm)"
        '
        'SecondssToolStripMenuItem
        '
        Me.SecondssToolStripMenuItem.Name = "SecondssToolStripMenuItem"
        Me.SecondssToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.SecondssToolStripMenuItem.Text = "Second (ss)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(167, 6)
        '
        'OriginalNameToolStripMenuItem
        '
        Me.OriginalNameToolStripMenuItem.Image = CType(resources.GetObject("OriginalNameToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OriginalNameToolStripMenuItem.Name = "OriginalNameToolStripMenuItem"
        Me.OriginalNameToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OriginalNameToolStripMenuItem.Text = "Original Name"
        '
        'OriginalExtensionToolStripMenuItem
        '
        Me.OriginalExtensionToolStripMenuItem.Image = CType(resources.GetObject("OriginalExtensionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OriginalExtensionToolStripMenuItem.Name = "OriginalExtensionToolStripMenuItem"
        Me.OriginalExtensionToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OriginalExtensionToolStripMenuItem.Text = "Original Extension"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(167, 6)
        '
        'DashToolStripMenuItem
        '
        Me.DashToolStripMenuItem.Image = CType(resources.GetObject("DashToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DashToolStripMenuItem.Name = "DashToolStripMenuItem"
        Me.DashToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DashToolStripMenuItem.Text = "Dash (-)"
        '
        'SpaceToolStripMenuItem
        '
        Me.SpaceToolStripMenuItem.Name = "SpaceToolStripMenuItem"
        Me.SpaceToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SpaceToolStripMenuItem.Text = "Space ( )"
        '
        'UnderlineToolStripMenuItem
        '
        Me.UnderlineToolStripMenuItem.Image = CType(resources.GetObject("UnderlineToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnderlineToolStripMenuItem.Name = "UnderlineToolStripMenuItem"
        Me.UnderlineToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.UnderlineToolStripMenuItem.Text = "Underline (_)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(167, 6)
        '
        'FileIndexToolStripMenuItem
        '
        Me.FileIndexToolStripMenuItem.Image = CType(resources.GetObject("FileIndexToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FileIndexToolStripMenuItem.Name = "FileIndexToolStripMenuItem"
        Me.FileIndexToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.FileIndexToolStripMenuItem.Text = "File Index"
        '
        'ImageSizeToolStripMenuItem
        '
        Me.ImageSizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FullSizeToolStripMenuItem, Me.ToolStripMenuItem4, Me.WidthToolStripMenuItem, Me.HeightToolStripMenuItem})
        Me.ImageSizeToolStripMenuItem.Image = CType(resources.GetObject("ImageSizeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImageSizeToolStripMenuItem.Name = "ImageSizeToolStripMenuItem"
        Me.ImageSizeToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ImageSizeToolStripMenuItem.Text = "Image Size"
        '
        'FullSizeToolStripMenuItem
        '
        Me.FullSizeToolStripMenuItem.Image = CType(resources.GetObject("FullSizeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FullSizeToolStripMenuItem.Name = "FullSizeToolStripMenuItem"
        Me.FullSizeToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.FullSizeToolStripMenuItem.Text = "Full Size"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(133, 6)
        '
        'WidthToolStripMenuItem
        '
        Me.WidthToolStripMenuItem.Image = CType(resources.GetObject("WidthToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WidthToolStripMenuItem.Name = "WidthToolStripMenuItem"
        Me.WidthToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.WidthToolStripMenuItem.Text = "Width"
        '
        'HeightToolStripMenuItem
        '
        Me.HeightToolStripMenuItem.Image = CType(resources.GetObject("HeightToolStripMenuItem.Image"), System.Drawing.Image)
        Me.HeightToolStripMenuItem.Name = "HeightToolStripMenuItem"
        Me.HeightToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.HeightToolStripMenuItem.Text = "Height"
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.txtFormat)
        Me.LockedLayoutControl1.Controls.Add(Me.LabelControl2)
        Me.LockedLayoutControl1.Controls.Add(Me.txtNaminOptions)
        Me.LockedLayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LockedLayoutControl1.Controls.Add(Me.btnAdd)
        Me.LockedLayoutControl1.Controls.Add(Me.btnRemove)
        Me.LockedLayoutControl1.Controls.Add(Me.BtnDefault)
        Me.LockedLayoutControl1.Controls.Add(Me.btnBack)
        Me.LockedLayoutControl1.Controls.Add(Me.lstPaths)
        Me.LockedLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LockedLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LockedLayoutControl1.Name = "LockedLayoutControl1"
        Me.LockedLayoutControl1.Root = Me.Root
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(501, 363)
        Me.LockedLayoutControl1.TabIndex = 1
        Me.LockedLayoutControl1.Text = "LockedLayoutControl1"
        '
        'txtFormat
        '
        Me.txtFormat.Location = New System.Drawing.Point(409, 40)
        Me.txtFormat.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Properties.AutoHeight = False
        ButtonImageOptions1.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        ButtonImageOptions1.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtFormat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 24, True, True, False, ButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtFormat.Properties.Items.AddRange(New Object() {".png", ".tif", ".bmp", ".ico", ".gif", ".jpg", ".svg"})
        Me.txtFormat.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtFormat.Size = New System.Drawing.Size(80, 27)
        Me.txtFormat.StyleController = Me.LockedLayoutControl1
        Me.txtFormat.TabIndex = 14
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl2.LineVisible = True
        Me.LabelControl2.Location = New System.Drawing.Point(12, 71)
        Me.LabelControl2.MinimumSize = New System.Drawing.Size(0, 24)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(477, 24)
        Me.LabelControl2.StyleController = Me.LockedLayoutControl1
        Me.LabelControl2.TabIndex = 10
        Me.LabelControl2.Text = "Insert parameters into field below:"
        '
        'txtNaminOptions
        '
        Me.txtNaminOptions.Location = New System.Drawing.Point(12, 40)
        Me.txtNaminOptions.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtNaminOptions.Name = "txtNaminOptions"
        Me.txtNaminOptions.Properties.AutoHeight = False
        ButtonImageOptions2.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        ButtonImageOptions2.Image = CType(resources.GetObject("ButtonImageOptions2.Image"), System.Drawing.Image)
        ButtonImageOptions2.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.txtNaminOptions.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Parameters", 105, True, True, False, ButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtNaminOptions.Size = New System.Drawing.Size(393, 27)
        Me.txtNaminOptions.StyleController = Me.LockedLayoutControl1
        Me.txtNaminOptions.TabIndex = 13
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.LineVisible = True
        Me.LabelControl1.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl1.MinimumSize = New System.Drawing.Size(0, 24)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(477, 24)
        Me.LabelControl1.StyleController = Me.LockedLayoutControl1
        Me.LabelControl1.TabIndex = 9
        Me.LabelControl1.Text = "Format for extracting file names from original names:"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(142, 326)
        Me.btnAdd.MinimumSize = New System.Drawing.Size(80, 25)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 25)
        Me.btnAdd.StyleController = Me.LockedLayoutControl1
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(226, 326)
        Me.btnRemove.MinimumSize = New System.Drawing.Size(80, 25)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(80, 25)
        Me.btnRemove.StyleController = Me.LockedLayoutControl1
        Me.btnRemove.TabIndex = 7
        Me.btnRemove.Text = "Remove"
        '
        'BtnDefault
        '
        Me.BtnDefault.Location = New System.Drawing.Point(310, 326)
        Me.BtnDefault.MinimumSize = New System.Drawing.Size(95, 25)
        Me.BtnDefault.Name = "BtnDefault"
        Me.BtnDefault.Size = New System.Drawing.Size(95, 25)
        Me.BtnDefault.StyleController = Me.LockedLayoutControl1
        Me.BtnDefault.TabIndex = 6
        Me.BtnDefault.Text = "Set Default"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(409, 326)
        Me.btnBack.MinimumSize = New System.Drawing.Size(80, 25)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 25)
        Me.btnBack.StyleController = Me.LockedLayoutControl1
        Me.btnBack.TabIndex = 5
        Me.btnBack.Text = "Ok"
        '
        'lstPaths
        '
        Me.lstPaths.Location = New System.Drawing.Point(12, 99)
        Me.lstPaths.Name = "lstPaths"
        Me.lstPaths.Size = New System.Drawing.Size(477, 223)
        Me.lstPaths.StyleController = Me.LockedLayoutControl1
        Me.lstPaths.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem9})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(501, 363)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.lstPaths
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 87)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(481, 227)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 314)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(130, 29)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.btnBack
        Me.LayoutControlItem2.Location = New System.Drawing.Point(397, 314)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.BtnDefault
        Me.LayoutControlItem3.Location = New System.Drawing.Point(298, 314)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(99, 29)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(99, 29)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(99, 29)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.btnRemove
        Me.LayoutControlItem4.Location = New System.Drawing.Point(214, 314)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.btnAdd
        Me.LayoutControlItem5.Location = New System.Drawing.Point(130, 314)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.LabelControl1
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(481, 28)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.LabelControl2
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 59)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(481, 28)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.txtNaminOptions
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 28)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(397, 31)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.txtFormat
        Me.LayoutControlItem9.Location = New System.Drawing.Point(397, 28)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(84, 31)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'frmOutputOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(501, 363)
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOutputOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Image(s) Saving Location"
        Me.cmsMenuSettings.ResumeLayout(False)
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LockedLayoutControl1.ResumeLayout(False)
        CType(Me.txtFormat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaminOptions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstPaths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LockedLayoutControl1 As LockedLayoutControl
    Friend WithEvents btnAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnRemove As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnDefault As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnBack As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lstPaths As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtFormat As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtNaminOptions As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmsMenuSettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DateParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OriginalNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OriginalExtensionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DashToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnderlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileIndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullDateyyyyMMddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents YearyyyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YearyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MonthMMMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonthMMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DaydddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FillTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HourHHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinutemmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondssToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
End Class
