<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResizeOptionsUC
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResizeOptionsUC))
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions7 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject25 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject26 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject27 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject28 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions8 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject29 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject30 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject31 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject32 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions9 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject33 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject34 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject35 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject36 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions10 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject37 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject38 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject39 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject40 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions11 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject41 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject42 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject43 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject44 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LockedLayoutControl1 = New FENTEDOR.ImageResize.LockedLayoutControl()
        Me.txtBack = New DevExpress.XtraEditors.ButtonEdit()
        Me.cpBack = New DevExpress.XtraEditors.ColorPickEdit()
        Me.cpPicker = New FENTEDOR.ImageResize.ColorPicker()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSize = New DevExpress.XtraEditors.HyperlinkLabelControl()
        Me.chkRatio = New DevExpress.XtraEditors.CheckEdit()
        Me.txtCompress = New DevExpress.XtraEditors.SpinEdit()
        Me.chkCompression = New DevExpress.XtraEditors.CheckEdit()
        Me.txtIconSize = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtPercent = New DevExpress.XtraEditors.SpinEdit()
        Me.txtHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.txtWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.txtResizeMode = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.itmPercentage = New DevExpress.XtraLayout.LayoutControlItem()
        Me.itmWidth = New DevExpress.XtraLayout.LayoutControlItem()
        Me.itmHeight = New DevExpress.XtraLayout.LayoutControlItem()
        Me.itmIcon = New DevExpress.XtraLayout.LayoutControlItem()
        Me.itmCompressOpt = New DevExpress.XtraLayout.LayoutControlItem()
        Me.itmCompress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LockedLayoutControl1.SuspendLayout()
        CType(Me.txtBack.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cpBack.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRatio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCompression.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIconSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPercent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResizeMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmPercentage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmCompressOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmCompress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.txtBack)
        Me.LockedLayoutControl1.Controls.Add(Me.cpBack)
        Me.LockedLayoutControl1.Controls.Add(Me.cpPicker)
        Me.LockedLayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LockedLayoutControl1.Controls.Add(Me.lblSize)
        Me.LockedLayoutControl1.Controls.Add(Me.chkRatio)
        Me.LockedLayoutControl1.Controls.Add(Me.txtCompress)
        Me.LockedLayoutControl1.Controls.Add(Me.chkCompression)
        Me.LockedLayoutControl1.Controls.Add(Me.txtIconSize)
        Me.LockedLayoutControl1.Controls.Add(Me.txtPercent)
        Me.LockedLayoutControl1.Controls.Add(Me.txtHeight)
        Me.LockedLayoutControl1.Controls.Add(Me.txtWidth)
        Me.LockedLayoutControl1.Controls.Add(Me.txtResizeMode)
        Me.LockedLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LockedLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LockedLayoutControl1.Name = "LockedLayoutControl1"
        Me.LockedLayoutControl1.Root = Me.Root
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(633, 119)
        Me.LockedLayoutControl1.TabIndex = 0
        Me.LockedLayoutControl1.Text = "LockedLayoutControl1"
        '
        'txtBack
        '
        Me.txtBack.Location = New System.Drawing.Point(235, 91)
        Me.txtBack.MaximumSize = New System.Drawing.Size(190, 26)
        Me.txtBack.Name = "txtBack"
        Me.txtBack.Properties.AutoHeight = False
        Me.txtBack.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.txtBack.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 60, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtBack.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtBack.Size = New System.Drawing.Size(190, 26)
        Me.txtBack.StyleController = Me.LockedLayoutControl1
        Me.txtBack.TabIndex = 12
        '
        'cpBack
        '
        Me.cpBack.EditValue = System.Drawing.Color.Transparent
        Me.cpBack.Location = New System.Drawing.Point(102, 91)
        Me.cpBack.MaximumSize = New System.Drawing.Size(100, 26)
        Me.cpBack.Name = "cpBack"
        Me.cpBack.Properties.AllowMouseWheel = False
        Me.cpBack.Properties.AutoHeight = False
        Me.cpBack.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.cpBack.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 16, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close, "", 16, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default]), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Right, "", 16, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.cpBack.Properties.ColorAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.cpBack.Size = New System.Drawing.Size(99, 26)
        Me.cpBack.StyleController = Me.LockedLayoutControl1
        Me.cpBack.TabIndex = 11
        '
        'cpPicker
        '
        Me.cpPicker.AllowDraw = False
        Me.cpPicker.AllowFocus = False
        Me.cpPicker.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cpPicker.Appearance.Options.UseBackColor = True
        Me.cpPicker.ImageOptions.SvgImage = CType(resources.GetObject("cpPicker.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.cpPicker.ImageOptions.SvgImageSize = New System.Drawing.Size(20, 20)
        Me.cpPicker.Location = New System.Drawing.Point(204, 90)
        Me.cpPicker.MaximumSize = New System.Drawing.Size(28, 28)
        Me.cpPicker.MinimumSize = New System.Drawing.Size(28, 28)
        Me.cpPicker.Name = "cpPicker"
        Me.cpPicker.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.cpPicker.SelectedColor = System.Drawing.Color.Empty
        Me.cpPicker.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.cpPicker.Size = New System.Drawing.Size(28, 28)
        Me.cpPicker.StyleController = Me.LockedLayoutControl1
        Me.cpPicker.TabIndex = 2
        Me.cpPicker.Zoom = 4
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(153, 38)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(478, 13)
        Me.LabelControl1.StyleController = Me.LockedLayoutControl1
        Me.LabelControl1.TabIndex = 10
        Me.LabelControl1.Text = "Currently can process 206 files with total 1520.35MB size. Please wait."
        '
        'lblSize
        '
        Me.lblSize.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblSize.Location = New System.Drawing.Point(441, 9)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(67, 13)
        Me.lblSize.StyleController = Me.LockedLayoutControl1
        Me.lblSize.TabIndex = 9
        Me.lblSize.Text = "Original image"
        '
        'chkRatio
        '
        Me.chkRatio.Location = New System.Drawing.Point(2, 35)
        Me.chkRatio.Name = "chkRatio"
        Me.chkRatio.Properties.AllowFocused = False
        Me.chkRatio.Properties.Caption = "Maintain aspect ratio"
        Me.chkRatio.Size = New System.Drawing.Size(147, 20)
        Me.chkRatio.StyleController = Me.LockedLayoutControl1
        Me.chkRatio.TabIndex = 6
        '
        'txtCompress
        '
        Me.txtCompress.EditValue = New Decimal(New Integer() {75, 0, 0, 0})
        Me.txtCompress.Location = New System.Drawing.Point(103, 61)
        Me.txtCompress.MaximumSize = New System.Drawing.Size(61, 26)
        Me.txtCompress.MinimumSize = New System.Drawing.Size(61, 26)
        Me.txtCompress.Name = "txtCompress"
        Me.txtCompress.Properties.AllowMouseWheel = False
        Me.txtCompress.Properties.AutoHeight = False
        Me.txtCompress.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, EditorButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtCompress.Properties.IsFloatValue = False
        Me.txtCompress.Properties.MaskSettings.Set("MaskType", "Numeric")
        Me.txtCompress.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtCompress.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCompress.Size = New System.Drawing.Size(61, 26)
        Me.txtCompress.StyleController = Me.LockedLayoutControl1
        Me.txtCompress.TabIndex = 8
        '
        'chkCompression
        '
        Me.chkCompression.Location = New System.Drawing.Point(2, 64)
        Me.chkCompression.Name = "chkCompression"
        Me.chkCompression.Properties.AllowFocused = False
        Me.chkCompression.Properties.Caption = "Compression"
        Me.chkCompression.Size = New System.Drawing.Size(97, 20)
        Me.chkCompression.StyleController = Me.LockedLayoutControl1
        Me.chkCompression.TabIndex = 7
        '
        'txtIconSize
        '
        Me.txtIconSize.EditValue = "64 x 64"
        Me.txtIconSize.Location = New System.Drawing.Point(540, 2)
        Me.txtIconSize.MinimumSize = New System.Drawing.Size(90, 26)
        Me.txtIconSize.Name = "txtIconSize"
        Me.txtIconSize.Properties.AllowFocused = False
        Me.txtIconSize.Properties.AllowMouseWheel = False
        Me.txtIconSize.Properties.AutoHeight = False
        EditorButtonImageOptions7.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions7.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtIconSize.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions7, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject25, SerializableAppearanceObject26, SerializableAppearanceObject27, SerializableAppearanceObject28, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtIconSize.Properties.Items.AddRange(New Object() {"16 x 16", "24 x 24", "32 x 32", "48 x 48", "64 x 64", "72 x 72", "80 x 80", "96 x 96", "128 x 128", "256 x 256", "512 x 512"})
        Me.txtIconSize.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.txtIconSize.Size = New System.Drawing.Size(91, 27)
        Me.txtIconSize.StyleController = Me.LockedLayoutControl1
        Me.txtIconSize.TabIndex = 5
        '
        'txtPercent
        '
        Me.txtPercent.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtPercent.Location = New System.Drawing.Point(203, 2)
        Me.txtPercent.MinimumSize = New System.Drawing.Size(61, 26)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Properties.AllowMouseWheel = False
        Me.txtPercent.Properties.AutoHeight = False
        Me.txtPercent.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, EditorButtonImageOptions8, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject29, SerializableAppearanceObject30, SerializableAppearanceObject31, SerializableAppearanceObject32, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtPercent.Properties.IsFloatValue = False
        Me.txtPercent.Properties.MaskSettings.Set("MaskType", "Numeric")
        Me.txtPercent.Properties.MaxValue = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtPercent.Properties.MinValue = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtPercent.Size = New System.Drawing.Size(69, 27)
        Me.txtPercent.StyleController = Me.LockedLayoutControl1
        Me.txtPercent.TabIndex = 2
        '
        'txtHeight
        '
        Me.txtHeight.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHeight.Location = New System.Drawing.Point(376, 2)
        Me.txtHeight.MinimumSize = New System.Drawing.Size(61, 26)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Properties.AllowMouseWheel = False
        Me.txtHeight.Properties.AutoHeight = False
        Me.txtHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, EditorButtonImageOptions9, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject33, SerializableAppearanceObject34, SerializableAppearanceObject35, SerializableAppearanceObject36, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtHeight.Properties.IsFloatValue = False
        Me.txtHeight.Properties.MaskSettings.Set("MaskType", "Numeric")
        Me.txtHeight.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtHeight.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHeight.Properties.UseMaskAsDisplayFormat = True
        Me.txtHeight.Size = New System.Drawing.Size(61, 27)
        Me.txtHeight.StyleController = Me.LockedLayoutControl1
        Me.txtHeight.TabIndex = 4
        '
        'txtWidth
        '
        Me.txtWidth.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtWidth.Location = New System.Drawing.Point(295, 2)
        Me.txtWidth.MinimumSize = New System.Drawing.Size(61, 26)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Properties.AllowMouseWheel = False
        Me.txtWidth.Properties.AutoHeight = False
        Me.txtWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, EditorButtonImageOptions10, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject37, SerializableAppearanceObject38, SerializableAppearanceObject39, SerializableAppearanceObject40, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtWidth.Properties.IsFloatValue = False
        Me.txtWidth.Properties.MaskSettings.Set("MaskType", "Numeric")
        Me.txtWidth.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtWidth.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtWidth.Properties.UseMaskAsDisplayFormat = True
        Me.txtWidth.Size = New System.Drawing.Size(61, 27)
        Me.txtWidth.StyleController = Me.LockedLayoutControl1
        Me.txtWidth.TabIndex = 3
        '
        'txtResizeMode
        '
        Me.txtResizeMode.EditValue = 0L
        Me.txtResizeMode.Location = New System.Drawing.Point(2, 2)
        Me.txtResizeMode.MinimumSize = New System.Drawing.Size(150, 26)
        Me.txtResizeMode.Name = "txtResizeMode"
        Me.txtResizeMode.Properties.AllowFocused = False
        Me.txtResizeMode.Properties.AllowMouseWheel = False
        Me.txtResizeMode.Properties.AutoHeight = False
        EditorButtonImageOptions11.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions11.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtResizeMode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions11, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject41, SerializableAppearanceObject42, SerializableAppearanceObject43, SerializableAppearanceObject44, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtResizeMode.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("None", CType(0L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Percentage", CType(1L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Small (480p)", CType(2L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Medium (720p)", CType(3L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Large (1080p)", CType(4L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Custom", CType(5L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Icon", CType(6L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fixed width", CType(7L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fixed height", CType(8L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Largest side", CType(9L, Object), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Insta Fit", CType(10L, Object), -1)})
        Me.txtResizeMode.Size = New System.Drawing.Size(151, 27)
        Me.txtResizeMode.StyleController = Me.LockedLayoutControl1
        Me.txtResizeMode.TabIndex = 0
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.itmPercentage, Me.itmWidth, Me.itmHeight, Me.itmIcon, Me.itmCompressOpt, Me.itmCompress, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem7, Me.LayoutControlItem6, Me.EmptySpaceItem3, Me.LayoutControlItem5})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(633, 119)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtResizeMode
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(155, 31)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(155, 31)
        Me.LayoutControlItem1.Name = "layoutRotate"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(155, 31)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'itmPercentage
        '
        Me.itmPercentage.Control = Me.txtPercent
        Me.itmPercentage.Location = New System.Drawing.Point(155, 0)
        Me.itmPercentage.MaxSize = New System.Drawing.Size(119, 31)
        Me.itmPercentage.MinSize = New System.Drawing.Size(119, 31)
        Me.itmPercentage.Name = "itmPercentage"
        Me.itmPercentage.Size = New System.Drawing.Size(119, 31)
        Me.itmPercentage.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.itmPercentage.Text = "Percent:"
        Me.itmPercentage.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.itmPercentage.TextSize = New System.Drawing.Size(41, 13)
        Me.itmPercentage.TextToControlDistance = 5
        '
        'itmWidth
        '
        Me.itmWidth.Control = Me.txtWidth
        Me.itmWidth.Location = New System.Drawing.Point(274, 0)
        Me.itmWidth.MaxSize = New System.Drawing.Size(84, 31)
        Me.itmWidth.MinSize = New System.Drawing.Size(84, 31)
        Me.itmWidth.Name = "itmWidth"
        Me.itmWidth.Size = New System.Drawing.Size(84, 31)
        Me.itmWidth.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.itmWidth.Text = "W:"
        Me.itmWidth.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.itmWidth.TextSize = New System.Drawing.Size(14, 13)
        Me.itmWidth.TextToControlDistance = 5
        '
        'itmHeight
        '
        Me.itmHeight.Control = Me.txtHeight
        Me.itmHeight.Location = New System.Drawing.Point(358, 0)
        Me.itmHeight.MaxSize = New System.Drawing.Size(81, 31)
        Me.itmHeight.MinSize = New System.Drawing.Size(81, 31)
        Me.itmHeight.Name = "itmHeight"
        Me.itmHeight.Size = New System.Drawing.Size(81, 31)
        Me.itmHeight.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.itmHeight.Text = "H:"
        Me.itmHeight.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.itmHeight.TextSize = New System.Drawing.Size(11, 13)
        Me.itmHeight.TextToControlDistance = 5
        '
        'itmIcon
        '
        Me.itmIcon.Control = Me.txtIconSize
        Me.itmIcon.Location = New System.Drawing.Point(510, 0)
        Me.itmIcon.MaxSize = New System.Drawing.Size(123, 31)
        Me.itmIcon.MinSize = New System.Drawing.Size(123, 31)
        Me.itmIcon.Name = "itmIcon"
        Me.itmIcon.Size = New System.Drawing.Size(123, 31)
        Me.itmIcon.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.itmIcon.Text = "Icon:"
        Me.itmIcon.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.itmIcon.TextSize = New System.Drawing.Size(23, 13)
        Me.itmIcon.TextToControlDistance = 5
        '
        'itmCompressOpt
        '
        Me.itmCompressOpt.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.itmCompressOpt.Control = Me.chkCompression
        Me.itmCompressOpt.Location = New System.Drawing.Point(0, 59)
        Me.itmCompressOpt.MaxSize = New System.Drawing.Size(101, 30)
        Me.itmCompressOpt.MinSize = New System.Drawing.Size(101, 30)
        Me.itmCompressOpt.Name = "itmCompressOpt"
        Me.itmCompressOpt.Size = New System.Drawing.Size(101, 30)
        Me.itmCompressOpt.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.itmCompressOpt.TextSize = New System.Drawing.Size(0, 0)
        Me.itmCompressOpt.TextVisible = False
        '
        'itmCompress
        '
        Me.itmCompress.Control = Me.txtCompress
        Me.itmCompress.Location = New System.Drawing.Point(101, 59)
        Me.itmCompress.MaxSize = New System.Drawing.Size(65, 30)
        Me.itmCompress.MinSize = New System.Drawing.Size(65, 30)
        Me.itmCompress.Name = "itmCompress"
        Me.itmCompress.Size = New System.Drawing.Size(65, 30)
        Me.itmCompress.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.itmCompress.Text = "%"
        Me.itmCompress.TextLocation = DevExpress.Utils.Locations.Right
        Me.itmCompress.TextSize = New System.Drawing.Size(0, 0)
        Me.itmCompress.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(429, 59)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(204, 60)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem2.Control = Me.chkRatio
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 31)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(94, 28)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(151, 28)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem3.Control = Me.lblSize
        Me.LayoutControlItem3.Location = New System.Drawing.Point(439, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(71, 31)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem4.Control = Me.LabelControl1
        Me.LayoutControlItem4.Location = New System.Drawing.Point(151, 31)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(482, 28)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.cpBack
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 89)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(203, 30)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(203, 30)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(203, 30)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.Text = "Background (Only for custom mode)"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(88, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.cpPicker
        Me.LayoutControlItem6.Location = New System.Drawing.Point(203, 89)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.LayoutControlItem6.Size = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(166, 59)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(263, 30)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtBack
        Me.LayoutControlItem5.Location = New System.Drawing.Point(233, 89)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(196, 30)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(196, 30)
        Me.LayoutControlItem5.Name = "lytBackground"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(196, 30)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'ResizeOptionsUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.Name = "ResizeOptionsUC"
        Me.Size = New System.Drawing.Size(633, 119)
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LockedLayoutControl1.ResumeLayout(False)
        CType(Me.txtBack.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cpBack.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRatio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCompression.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIconSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPercent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResizeMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmPercentage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmCompressOpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmCompress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LockedLayoutControl1 As LockedLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtPercent As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkCompression As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtCompress As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtWidth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtResizeMode As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents itmPercentage As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents itmWidth As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents itmHeight As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtIconSize As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents itmIcon As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents itmCompressOpt As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents itmCompress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkRatio As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lblSize As DevExpress.XtraEditors.HyperlinkLabelControl
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cpPicker As FENTEDOR.ImageResize.ColorPicker
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cpBack As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents txtBack As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem

End Class
