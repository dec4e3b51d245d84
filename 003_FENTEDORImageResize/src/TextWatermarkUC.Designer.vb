<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextWatermarkUC
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SimpleButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextWatermarkUC))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SimpleButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SimpleButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SimpleButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SimpleButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SimpleButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LockedLayoutControl1 = New FENTEDOR.ImageResize.LockedLayoutControl()
        Me.txtPadding = New FENTEDOR.BaseTools.PaddingEditor()
        Me.chkTextWatermark = New DevExpress.XtraEditors.CheckEdit()
        Me.txtTextBackColorPicker = New FENTEDOR.ImageResize.ColorPicker()
        Me.txtFontColorPicker = New FENTEDOR.ImageResize.ColorPicker()
        Me.txtTextAlignment = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.txtBackColorOpacity = New DevExpress.XtraEditors.SpinEdit()
        Me.txtTextOpacity = New DevExpress.XtraEditors.SpinEdit()
        Me.txtTextBackColor = New DevExpress.XtraEditors.ColorPickEdit()
        Me.chkTextBackColor = New DevExpress.XtraEditors.CheckEdit()
        Me.txtFontColor = New DevExpress.XtraEditors.ColorPickEdit()
        Me.txtFontStyle = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtFontSize = New DevExpress.XtraEditors.SpinEdit()
        Me.txtFont = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtText = New DevExpress.XtraEditors.TextEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LockedLayoutControl1.SuspendLayout()
        CType(Me.txtPadding.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTextWatermark.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTextAlignment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBackColorOpacity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTextOpacity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTextBackColor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTextBackColor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontColor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontStyle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFont.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.txtPadding)
        Me.LockedLayoutControl1.Controls.Add(Me.chkTextWatermark)
        Me.LockedLayoutControl1.Controls.Add(Me.txtTextBackColorPicker)
        Me.LockedLayoutControl1.Controls.Add(Me.txtFontColorPicker)
        Me.LockedLayoutControl1.Controls.Add(Me.txtTextAlignment)
        Me.LockedLayoutControl1.Controls.Add(Me.txtBackColorOpacity)
        Me.LockedLayoutControl1.Controls.Add(Me.txtTextOpacity)
        Me.LockedLayoutControl1.Controls.Add(Me.txtTextBackColor)
        Me.LockedLayoutControl1.Controls.Add(Me.chkTextBackColor)
        Me.LockedLayoutControl1.Controls.Add(Me.txtFontColor)
        Me.LockedLayoutControl1.Controls.Add(Me.txtFontStyle)
        Me.LockedLayoutControl1.Controls.Add(Me.txtFontSize)
        Me.LockedLayoutControl1.Controls.Add(Me.txtFont)
        Me.LockedLayoutControl1.Controls.Add(Me.txtText)
        Me.LockedLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LockedLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LockedLayoutControl1.Name = "LockedLayoutControl1"
        Me.LockedLayoutControl1.Root = Me.Root
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(488, 222)
        Me.LockedLayoutControl1.TabIndex = 0
        Me.LockedLayoutControl1.Text = "LockedLayoutControl1"
        '
        'txtPadding
        '
        Me.txtPadding.EditValue = ""
        Me.txtPadding.Location = New System.Drawing.Point(68, 86)
        Me.txtPadding.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtPadding.Name = "txtPadding"
        Me.txtPadding.ObjectPadding = New System.Windows.Forms.Padding(3)
        Me.txtPadding.Properties.AllowFocused = False
        Me.txtPadding.Properties.AllowMouseWheel = False
        Me.txtPadding.Properties.AutoHeight = False
        SimpleButtonImageOptions1.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        SimpleButtonImageOptions1.Image = CType(resources.GetObject("SimpleButtonImageOptions1.Image"), System.Drawing.Image)
        SimpleButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.txtPadding.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, SimpleButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtPadding.Properties.PopupFormMinSize = New System.Drawing.Size(260, 250)
        Me.txtPadding.Properties.PopupFormSize = New System.Drawing.Size(260, 250)
        Me.txtPadding.Properties.PopupSizeable = False
        Me.txtPadding.Properties.ShowPopupCloseButton = False
        Me.txtPadding.Size = New System.Drawing.Size(418, 24)
        Me.txtPadding.StyleController = Me.LockedLayoutControl1
        Me.txtPadding.TabIndex = 20
        '
        'chkTextWatermark
        '
        Me.chkTextWatermark.Location = New System.Drawing.Point(2, 2)
        Me.chkTextWatermark.Name = "chkTextWatermark"
        Me.chkTextWatermark.Properties.AllowFocused = False
        Me.chkTextWatermark.Properties.Caption = "Εφαρμογή"
        Me.chkTextWatermark.Size = New System.Drawing.Size(484, 20)
        Me.chkTextWatermark.StyleController = Me.LockedLayoutControl1
        Me.chkTextWatermark.TabIndex = 18
        '
        'txtTextBackColorPicker
        '
        Me.txtTextBackColorPicker.AllowDraw = False
        Me.txtTextBackColorPicker.Appearance.Options.UseBackColor = True
        Me.txtTextBackColorPicker.ImageOptions.SvgImage = CType(resources.GetObject("txtTextBackColorPicker.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.txtTextBackColorPicker.ImageOptions.SvgImageSize = New System.Drawing.Size(18, 18)
        Me.txtTextBackColorPicker.Location = New System.Drawing.Point(312, 194)
        Me.txtTextBackColorPicker.MinimumSize = New System.Drawing.Size(28, 26)
        Me.txtTextBackColorPicker.Name = "txtTextBackColorPicker"
        Me.txtTextBackColorPicker.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.txtTextBackColorPicker.SelectedColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.txtTextBackColorPicker.Size = New System.Drawing.Size(58, 26)
        Me.txtTextBackColorPicker.StyleController = Me.LockedLayoutControl1
        Me.txtTextBackColorPicker.TabIndex = 17
        Me.txtTextBackColorPicker.Zoom = 4
        '
        'txtFontColorPicker
        '
        Me.txtFontColorPicker.AllowDraw = False
        Me.txtFontColorPicker.Appearance.Options.UseBackColor = True
        Me.txtFontColorPicker.ImageOptions.SvgImage = Global.ImageResize.Resources.Resources2.color_wheel__1_
        Me.txtFontColorPicker.ImageOptions.SvgImageSize = New System.Drawing.Size(18, 18)
        Me.txtFontColorPicker.Location = New System.Drawing.Point(312, 114)
        Me.txtFontColorPicker.MinimumSize = New System.Drawing.Size(28, 24)
        Me.txtFontColorPicker.Name = "txtFontColorPicker"
        Me.txtFontColorPicker.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.txtFontColorPicker.SelectedColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.txtFontColorPicker.Size = New System.Drawing.Size(58, 24)
        Me.txtFontColorPicker.StyleController = Me.LockedLayoutControl1
        Me.txtFontColorPicker.TabIndex = 17
        Me.txtFontColorPicker.Zoom = 4
        '
        'txtTextAlignment
        '
        Me.txtTextAlignment.Location = New System.Drawing.Point(68, 142)
        Me.txtTextAlignment.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtTextAlignment.Name = "txtTextAlignment"
        Me.txtTextAlignment.Properties.AllowFocused = False
        Me.txtTextAlignment.Properties.AllowMouseWheel = False
        Me.txtTextAlignment.Properties.AutoHeight = False
        SimpleButtonImageOptions2.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        SimpleButtonImageOptions2.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtTextAlignment.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, SimpleButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtTextAlignment.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("TopLeft", CType(0, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("TopCenter", CType(1, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("TopRight", CType(2, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("MiddleLeft", CType(3, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("MiddleCenter", CType(4, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("MiddleRight", CType(5, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("BottomLeft", CType(6, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("BottomCenter", CType(7, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("BottomRight", CType(8, Long), -1)})
        Me.txtTextAlignment.Size = New System.Drawing.Size(418, 24)
        Me.txtTextAlignment.StyleController = Me.LockedLayoutControl1
        Me.txtTextAlignment.TabIndex = 11
        '
        'txtBackColorOpacity
        '
        Me.txtBackColorOpacity.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtBackColorOpacity.Location = New System.Drawing.Point(420, 194)
        Me.txtBackColorOpacity.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtBackColorOpacity.Name = "txtBackColorOpacity"
        Me.txtBackColorOpacity.Properties.AllowMouseWheel = False
        Me.txtBackColorOpacity.Properties.AutoHeight = False
        Me.txtBackColorOpacity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtBackColorOpacity.Properties.IsFloatValue = False
        Me.txtBackColorOpacity.Properties.MaskSettings.Set("mask", "d")
        Me.txtBackColorOpacity.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtBackColorOpacity.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtBackColorOpacity.Size = New System.Drawing.Size(66, 26)
        Me.txtBackColorOpacity.StyleController = Me.LockedLayoutControl1
        Me.txtBackColorOpacity.TabIndex = 9
        '
        'txtTextOpacity
        '
        Me.txtTextOpacity.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtTextOpacity.Location = New System.Drawing.Point(420, 114)
        Me.txtTextOpacity.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtTextOpacity.Name = "txtTextOpacity"
        Me.txtTextOpacity.Properties.AllowMouseWheel = False
        Me.txtTextOpacity.Properties.AutoHeight = False
        Me.txtTextOpacity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTextOpacity.Properties.IsFloatValue = False
        Me.txtTextOpacity.Properties.MaskSettings.Set("mask", "d")
        Me.txtTextOpacity.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtTextOpacity.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtTextOpacity.Size = New System.Drawing.Size(66, 24)
        Me.txtTextOpacity.StyleController = Me.LockedLayoutControl1
        Me.txtTextOpacity.TabIndex = 7
        '
        'txtTextBackColor
        '
        Me.txtTextBackColor.EditValue = System.Drawing.Color.Empty
        Me.txtTextBackColor.Location = New System.Drawing.Point(68, 194)
        Me.txtTextBackColor.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtTextBackColor.Name = "txtTextBackColor"
        Me.txtTextBackColor.Properties.AllowFocused = False
        Me.txtTextBackColor.Properties.AutoHeight = False
        Me.txtTextBackColor.Properties.AutomaticColor = System.Drawing.Color.Black
        SimpleButtonImageOptions3.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        SimpleButtonImageOptions3.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtTextBackColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 16, True, True, False, SimpleButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtTextBackColor.Size = New System.Drawing.Size(240, 26)
        Me.txtTextBackColor.StyleController = Me.LockedLayoutControl1
        Me.txtTextBackColor.TabIndex = 10
        '
        'chkTextBackColor
        '
        Me.chkTextBackColor.Location = New System.Drawing.Point(2, 170)
        Me.chkTextBackColor.Name = "chkTextBackColor"
        Me.chkTextBackColor.Properties.AllowFocused = False
        Me.chkTextBackColor.Properties.Caption = "Εφαρμογή"
        Me.chkTextBackColor.Size = New System.Drawing.Size(484, 20)
        Me.chkTextBackColor.StyleController = Me.LockedLayoutControl1
        Me.chkTextBackColor.TabIndex = 9
        '
        'txtFontColor
        '
        Me.txtFontColor.EditValue = System.Drawing.Color.Empty
        Me.txtFontColor.Location = New System.Drawing.Point(68, 114)
        Me.txtFontColor.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtFontColor.Name = "txtFontColor"
        Me.txtFontColor.Properties.AllowFocused = False
        Me.txtFontColor.Properties.AllowMouseWheel = False
        Me.txtFontColor.Properties.AutoHeight = False
        Me.txtFontColor.Properties.AutomaticColor = System.Drawing.Color.Black
        SimpleButtonImageOptions4.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        SimpleButtonImageOptions4.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtFontColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 16, True, True, False, SimpleButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtFontColor.Size = New System.Drawing.Size(240, 24)
        Me.txtFontColor.StyleController = Me.LockedLayoutControl1
        Me.txtFontColor.TabIndex = 8
        '
        'txtFontStyle
        '
        Me.txtFontStyle.Location = New System.Drawing.Point(255, 56)
        Me.txtFontStyle.MinimumSize = New System.Drawing.Size(84, 24)
        Me.txtFontStyle.Name = "txtFontStyle"
        Me.txtFontStyle.Properties.AllowFocused = False
        Me.txtFontStyle.Properties.AllowMouseWheel = False
        Me.txtFontStyle.Properties.AutoHeight = False
        SimpleButtonImageOptions5.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        SimpleButtonImageOptions5.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtFontStyle.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 16, True, True, False, SimpleButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtFontStyle.Properties.Items.AddRange(New Object() {"Regular", "Bold", "Italic", "Bold,Italic", "Underline", "Strikeout"})
        Me.txtFontStyle.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtFontStyle.Size = New System.Drawing.Size(115, 26)
        Me.txtFontStyle.StyleController = Me.LockedLayoutControl1
        Me.txtFontStyle.TabIndex = 7
        '
        'txtFontSize
        '
        Me.txtFontSize.EditValue = New Decimal(New Integer() {40, 0, 0, 0})
        Me.txtFontSize.Location = New System.Drawing.Point(419, 56)
        Me.txtFontSize.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Properties.AllowMouseWheel = False
        Me.txtFontSize.Properties.AutoHeight = False
        Me.txtFontSize.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtFontSize.Properties.IsFloatValue = False
        Me.txtFontSize.Properties.MaskSettings.Set("mask", "d")
        Me.txtFontSize.Properties.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtFontSize.Properties.MinValue = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtFontSize.Size = New System.Drawing.Size(67, 26)
        Me.txtFontSize.StyleController = Me.LockedLayoutControl1
        Me.txtFontSize.TabIndex = 6
        '
        'txtFont
        '
        Me.txtFont.Location = New System.Drawing.Point(68, 56)
        Me.txtFont.MinimumSize = New System.Drawing.Size(150, 24)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.Properties.AllowFocused = False
        Me.txtFont.Properties.AllowMouseWheel = False
        Me.txtFont.Properties.AutoHeight = False
        SimpleButtonImageOptions6.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        SimpleButtonImageOptions6.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtFont.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 16, True, True, False, SimpleButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtFont.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtFont.Size = New System.Drawing.Size(183, 26)
        Me.txtFont.StyleController = Me.LockedLayoutControl1
        Me.txtFont.TabIndex = 5
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(68, 26)
        Me.txtText.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtText.Name = "txtText"
        Me.txtText.Properties.AutoHeight = False
        Me.txtText.Properties.EditValueChangedDelay = 500
        Me.txtText.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtText.Size = New System.Drawing.Size(418, 26)
        Me.txtText.StyleController = Me.LockedLayoutControl1
        Me.txtText.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.LayoutControlItem15})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(488, 222)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtText
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(120, 30)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(488, 30)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.Text = "Κείμενο"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(54, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtFont
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 54)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(220, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(253, 30)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "Γραμματοσειρά"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(54, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtFontSize
        Me.LayoutControlItem3.Location = New System.Drawing.Point(372, 54)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(116, 30)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(116, 30)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(116, 30)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "Μέγεθος"
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(40, 20)
        Me.LayoutControlItem3.TextToControlDistance = 5
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtFontStyle
        Me.LayoutControlItem4.Location = New System.Drawing.Point(253, 54)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(88, 30)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(119, 30)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtFontColor
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 112)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(146, 28)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(310, 28)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.Text = "Χρώμα κειμένου"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(54, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.chkTextBackColor
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(171, 24)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(488, 24)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.Text = "LayoutControlItem6"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtTextOpacity
        Me.LayoutControlItem7.Location = New System.Drawing.Point(372, 112)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(116, 28)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(116, 28)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(116, 28)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.Text = "Διαφάνεια"
        Me.LayoutControlItem7.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(41, 13)
        Me.LayoutControlItem7.TextToControlDistance = 5
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.txtTextBackColor
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 192)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(146, 30)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(310, 30)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.Text = "Χρώμα θέσης"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(54, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.txtBackColorOpacity
        Me.LayoutControlItem9.Location = New System.Drawing.Point(372, 192)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(116, 30)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(116, 30)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(116, 30)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.Text = "Διαφάνεια"
        Me.LayoutControlItem9.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(41, 13)
        Me.LayoutControlItem9.TextToControlDistance = 5
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.txtTextAlignment
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 140)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(120, 28)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(488, 28)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.Text = "Θέση"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(54, 13)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem11.Control = Me.txtFontColorPicker
        Me.LayoutControlItem11.Location = New System.Drawing.Point(310, 112)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(62, 28)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(62, 28)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(62, 28)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem12.Control = Me.txtTextBackColorPicker
        Me.LayoutControlItem12.Location = New System.Drawing.Point(310, 192)
        Me.LayoutControlItem12.MaxSize = New System.Drawing.Size(62, 30)
        Me.LayoutControlItem12.MinSize = New System.Drawing.Size(62, 30)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(62, 30)
        Me.LayoutControlItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.chkTextWatermark
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(488, 24)
        Me.LayoutControlItem13.Text = "LayoutControlItem13"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.txtPadding
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 84)
        Me.LayoutControlItem15.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem15.MinSize = New System.Drawing.Size(124, 28)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(488, 28)
        Me.LayoutControlItem15.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem15.Text = "Περιθώριο"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(54, 13)
        '
        'TextWatermarkUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.Name = "TextWatermarkUC"
        Me.Size = New System.Drawing.Size(488, 222)
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LockedLayoutControl1.ResumeLayout(False)
        CType(Me.txtPadding.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTextWatermark.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTextAlignment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBackColorOpacity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTextOpacity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTextBackColor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTextBackColor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontColor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontStyle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFont.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LockedLayoutControl1 As LockedLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtFontSize As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtFont As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtText As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtFontStyle As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtTextAlignment As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents txtBackColorOpacity As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtTextOpacity As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtTextBackColor As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents chkTextBackColor As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtFontColor As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtTextBackColorPicker As FENTEDOR.ImageResize.ColorPicker
    Friend WithEvents txtFontColorPicker As FENTEDOR.ImageResize.ColorPicker
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkTextWatermark As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtPadding As FENTEDOR.BaseTools.PaddingEditor
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
End Class
