<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageWatermarkUC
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
        Dim ButtonImageOptions110 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject165 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject166 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject167 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject168 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim ButtonImageOptions111 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject177 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject178 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject179 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject180 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim ButtonImageOptions112 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject181 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject182 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject183 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject184 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImageWatermarkUC))
        Dim ButtonImageOptions113 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject185 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject186 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject187 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject188 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LockedLayoutControl1 = New FENTEDOR.ImageResize.LockedLayoutControl()
        Me.lblOriginalSize = New DevExpress.XtraEditors.HyperlinkLabelControl()
        Me.pbPreview = New DevExpress.XtraEditors.PictureEdit()
        Me.chkAspectRatio = New DevExpress.XtraEditors.CheckEdit()
        Me.chkEnable = New DevExpress.XtraEditors.CheckEdit()
        Me.txtOpacity = New DevExpress.XtraEditors.SpinEdit()
        Me.txtHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.txtAlignment = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.txtWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.txtImagePath = New DevExpress.XtraEditors.ButtonEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LockedLayoutControl1.SuspendLayout()
        CType(Me.pbPreview.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAspectRatio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEnable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOpacity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAlignment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtImagePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.lblOriginalSize)
        Me.LockedLayoutControl1.Controls.Add(Me.pbPreview)
        Me.LockedLayoutControl1.Controls.Add(Me.chkAspectRatio)
        Me.LockedLayoutControl1.Controls.Add(Me.chkEnable)
        Me.LockedLayoutControl1.Controls.Add(Me.txtOpacity)
        Me.LockedLayoutControl1.Controls.Add(Me.txtHeight)
        Me.LockedLayoutControl1.Controls.Add(Me.txtAlignment)
        Me.LockedLayoutControl1.Controls.Add(Me.txtWidth)
        Me.LockedLayoutControl1.Controls.Add(Me.txtImagePath)
        Me.LockedLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LockedLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LockedLayoutControl1.Name = "LockedLayoutControl1"
        Me.LockedLayoutControl1.Root = Me.Root
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(464, 339)
        Me.LockedLayoutControl1.TabIndex = 0
        Me.LockedLayoutControl1.Text = "LockedLayoutControl1"
        '
        'lblOriginalSize
        '
        Me.lblOriginalSize.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblOriginalSize.Location = New System.Drawing.Point(65, 324)
        Me.lblOriginalSize.Name = "lblOriginalSize"
        Me.lblOriginalSize.Size = New System.Drawing.Size(225, 13)
        Me.lblOriginalSize.StyleController = Me.LockedLayoutControl1
        Me.lblOriginalSize.TabIndex = 18
        Me.lblOriginalSize.Text = "..."
        '
        'pbPreview
        '
        Me.pbPreview.Location = New System.Drawing.Point(2, 56)
        Me.pbPreview.Name = "pbPreview"
        Me.pbPreview.Properties.AllowFocused = False
        Me.pbPreview.Properties.NullText = "Drop image or Click to open image."
        Me.pbPreview.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.pbPreview.Properties.ShowMenu = False
        Me.pbPreview.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.pbPreview.Size = New System.Drawing.Size(460, 204)
        Me.pbPreview.StyleController = Me.LockedLayoutControl1
        Me.pbPreview.TabIndex = 17
        '
        'chkAspectRatio
        '
        Me.chkAspectRatio.Location = New System.Drawing.Point(294, 294)
        Me.chkAspectRatio.MinimumSize = New System.Drawing.Size(0, 26)
        Me.chkAspectRatio.Name = "chkAspectRatio"
        Me.chkAspectRatio.Properties.AllowFocused = False
        Me.chkAspectRatio.Properties.AutoHeight = False
        Me.chkAspectRatio.Properties.Caption = "Aspect Ratio"
        Me.chkAspectRatio.Size = New System.Drawing.Size(168, 26)
        Me.chkAspectRatio.StyleController = Me.LockedLayoutControl1
        Me.chkAspectRatio.TabIndex = 15
        '
        'chkEnable
        '
        Me.chkEnable.Location = New System.Drawing.Point(2, 2)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Properties.AllowFocused = False
        Me.chkEnable.Properties.Caption = "Enable"
        Me.chkEnable.Size = New System.Drawing.Size(460, 20)
        Me.chkEnable.StyleController = Me.LockedLayoutControl1
        Me.chkEnable.TabIndex = 14
        '
        'txtOpacity
        '
        Me.txtOpacity.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtOpacity.Location = New System.Drawing.Point(340, 264)
        Me.txtOpacity.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtOpacity.Name = "txtOpacity"
        Me.txtOpacity.Properties.AllowMouseWheel = False
        Me.txtOpacity.Properties.AutoHeight = False
        Me.txtOpacity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtOpacity.Properties.IsFloatValue = False
        Me.txtOpacity.Properties.MaskSettings.Set("mask", "N00")
        Me.txtOpacity.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtOpacity.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtOpacity.Properties.UseMaskAsDisplayFormat = True
        Me.txtOpacity.Size = New System.Drawing.Size(122, 26)
        Me.txtOpacity.StyleController = Me.LockedLayoutControl1
        Me.txtOpacity.TabIndex = 12
        '
        'txtHeight
        '
        Me.txtHeight.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtHeight.Location = New System.Drawing.Point(203, 294)
        Me.txtHeight.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Properties.AllowMouseWheel = False
        Me.txtHeight.Properties.AutoHeight = False
        Me.txtHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, ButtonImageOptions110, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject165, SerializableAppearanceObject166, SerializableAppearanceObject167, SerializableAppearanceObject168, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtHeight.Properties.IsFloatValue = False
        Me.txtHeight.Properties.MaskSettings.Set("mask", "N00")
        Me.txtHeight.Properties.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtHeight.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtHeight.Properties.UseMaskAsDisplayFormat = True
        Me.txtHeight.Size = New System.Drawing.Size(87, 26)
        Me.txtHeight.StyleController = Me.LockedLayoutControl1
        Me.txtHeight.TabIndex = 11
        '
        'txtAlignment
        '
        Me.txtAlignment.Location = New System.Drawing.Point(65, 264)
        Me.txtAlignment.MinimumSize = New System.Drawing.Size(225, 26)
        Me.txtAlignment.Name = "txtAlignment"
        Me.txtAlignment.Properties.AllowFocused = False
        Me.txtAlignment.Properties.AllowMouseWheel = False
        Me.txtAlignment.Properties.AutoHeight = False
        ButtonImageOptions111.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        ButtonImageOptions111.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtAlignment.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, ButtonImageOptions111, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject177, SerializableAppearanceObject178, SerializableAppearanceObject179, SerializableAppearanceObject180, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtAlignment.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("TopLeft", CType(0, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("TopCenter", CType(1, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("TopRight", CType(2, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("CenterLeft", CType(3, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Center", CType(4, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("CenterRight", CType(5, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("BottomLeft", CType(6, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("BottomCenter", CType(7, Long), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("BottomRight", CType(8, Long), -1)})
        Me.txtAlignment.Size = New System.Drawing.Size(225, 26)
        Me.txtAlignment.StyleController = Me.LockedLayoutControl1
        Me.txtAlignment.TabIndex = 13
        '
        'txtWidth
        '
        Me.txtWidth.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtWidth.Location = New System.Drawing.Point(65, 294)
        Me.txtWidth.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Properties.AllowMouseWheel = False
        Me.txtWidth.Properties.AutoHeight = False
        Me.txtWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, ButtonImageOptions112, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject181, SerializableAppearanceObject182, SerializableAppearanceObject183, SerializableAppearanceObject184, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtWidth.Properties.IsFloatValue = False
        Me.txtWidth.Properties.MaskSettings.Set("mask", "N00")
        Me.txtWidth.Properties.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtWidth.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtWidth.Properties.UseMaskAsDisplayFormat = True
        Me.txtWidth.Size = New System.Drawing.Size(94, 26)
        Me.txtWidth.StyleController = Me.LockedLayoutControl1
        Me.txtWidth.TabIndex = 10
        '
        'txtImagePath
        '
        Me.txtImagePath.Location = New System.Drawing.Point(65, 26)
        Me.txtImagePath.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtImagePath.Name = "txtImagePath"
        ButtonImageOptions113.Image = CType(resources.GetObject("ButtonImageOptions113.Image"), System.Drawing.Image)
        Me.txtImagePath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, ButtonImageOptions113, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject185, SerializableAppearanceObject186, SerializableAppearanceObject187, SerializableAppearanceObject188, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtImagePath.Properties.ReadOnly = True
        Me.txtImagePath.Size = New System.Drawing.Size(397, 26)
        Me.txtImagePath.StyleController = Me.LockedLayoutControl1
        Me.txtImagePath.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem7, Me.LayoutControlItem9, Me.LayoutControlItem8, Me.LayoutControlItem10, Me.EmptySpaceItem1})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(464, 339)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtImagePath
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(117, 30)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(464, 30)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.Text = "Image Path"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtAlignment
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 262)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(292, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(292, 30)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "Alignment"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtOpacity
        Me.LayoutControlItem3.Location = New System.Drawing.Point(292, 262)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(100, 30)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(172, 30)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "Opacity (%)"
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(41, 13)
        Me.LayoutControlItem3.TextToControlDistance = 5
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtWidth
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 292)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(122, 30)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(161, 30)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Text = "W/H (px)"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtHeight
        Me.LayoutControlItem5.Location = New System.Drawing.Point(161, 292)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(99, 28)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(131, 30)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.Text = " /"
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(35, 13)
        Me.LayoutControlItem5.TextToControlDistance = 5
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.chkEnable
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(464, 24)
        Me.LayoutControlItem7.Text = "LayoutControlItem7"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.pbPreview
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 54)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(464, 208)
        Me.LayoutControlItem9.Text = "LayoutControlItem9"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.chkAspectRatio
        Me.LayoutControlItem8.Location = New System.Drawing.Point(292, 292)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(88, 30)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(172, 30)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.Text = "LayoutControlItem8"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem10.Control = Me.lblOriginalSize
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 322)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(292, 17)
        Me.LayoutControlItem10.Text = "LayoutControlItem10"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(51, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(292, 322)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(172, 17)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'ImageWatermarkUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ImageWatermarkUC"
        Me.Size = New System.Drawing.Size(464, 339)
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LockedLayoutControl1.ResumeLayout(False)
        CType(Me.pbPreview.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAspectRatio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEnable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOpacity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAlignment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtImagePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LockedLayoutControl1 As LockedLayoutControl
    Friend WithEvents txtImagePath As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtOpacity As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtAlignment As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtWidth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkEnable As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkAspectRatio As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents pbPreview As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lblOriginalSize As DevExpress.XtraEditors.HyperlinkLabelControl
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem

End Class
