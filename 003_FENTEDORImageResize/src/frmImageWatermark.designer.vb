<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageWatermark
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImageWatermark))
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LockedLayoutControl1 = New LockedLayoutControl()
        Me.lblOriginalSize = New DevExpress.XtraEditors.HyperlinkLabelControl()
        Me.pbPreview = New DevExpress.XtraEditors.PictureEdit()
        Me.btnHide = New DevExpress.XtraEditors.SimpleButton()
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
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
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
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.lblOriginalSize)
        Me.LockedLayoutControl1.Controls.Add(Me.pbPreview)
        Me.LockedLayoutControl1.Controls.Add(Me.btnHide)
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
        Me.lblOriginalSize.Location = New System.Drawing.Point(334, 254)
        Me.lblOriginalSize.Name = "lblOriginalSize"
        Me.lblOriginalSize.Size = New System.Drawing.Size(118, 13)
        Me.lblOriginalSize.StyleController = Me.LockedLayoutControl1
        Me.lblOriginalSize.TabIndex = 18
        Me.lblOriginalSize.Text = "Original Size"
        '
        'pbPreview
        '
        Me.pbPreview.Location = New System.Drawing.Point(75, 66)
        Me.pbPreview.Name = "pbPreview"
        Me.pbPreview.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.pbPreview.Properties.ShowMenu = False
        Me.pbPreview.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.pbPreview.Size = New System.Drawing.Size(377, 148)
        Me.pbPreview.StyleController = Me.LockedLayoutControl1
        Me.pbPreview.TabIndex = 17
        '
        'btnHide
        '
        Me.btnHide.Location = New System.Drawing.Point(377, 302)
        Me.btnHide.MinimumSize = New System.Drawing.Size(75, 25)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(75, 25)
        Me.btnHide.StyleController = Me.LockedLayoutControl1
        Me.btnHide.TabIndex = 16
        Me.btnHide.Text = "Hide"
        '
        'chkAspectRatio
        '
        Me.chkAspectRatio.Location = New System.Drawing.Point(75, 278)
        Me.chkAspectRatio.Name = "chkAspectRatio"
        Me.chkAspectRatio.Properties.Caption = "Maintain Aspect Ratio"
        Me.chkAspectRatio.Size = New System.Drawing.Size(377, 20)
        Me.chkAspectRatio.StyleController = Me.LockedLayoutControl1
        Me.chkAspectRatio.TabIndex = 15
        '
        'chkEnable
        '
        Me.chkEnable.Location = New System.Drawing.Point(75, 12)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Properties.Caption = "Watermark"
        Me.chkEnable.Size = New System.Drawing.Size(377, 20)
        Me.chkEnable.StyleController = Me.LockedLayoutControl1
        Me.chkEnable.TabIndex = 14
        '
        'txtOpacity
        '
        Me.txtOpacity.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtOpacity.Location = New System.Drawing.Point(380, 218)
        Me.txtOpacity.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtOpacity.Name = "txtOpacity"
        Me.txtOpacity.Properties.AutoHeight = False
        Me.txtOpacity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtOpacity.Properties.IsFloatValue = False
        Me.txtOpacity.Properties.MaskSettings.Set("mask", "d")
        Me.txtOpacity.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtOpacity.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtOpacity.Properties.UseMaskAsDisplayFormat = True
        Me.txtOpacity.Size = New System.Drawing.Size(72, 26)
        Me.txtOpacity.StyleController = Me.LockedLayoutControl1
        Me.txtOpacity.TabIndex = 12
        '
        'txtHeight
        '
        Me.txtHeight.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtHeight.Location = New System.Drawing.Point(232, 248)
        Me.txtHeight.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Properties.AutoHeight = False
        Me.txtHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtHeight.Properties.IsFloatValue = False
        Me.txtHeight.Properties.MaskSettings.Set("mask", "d")
        Me.txtHeight.Properties.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtHeight.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtHeight.Properties.UseMaskAsDisplayFormat = True
        Me.txtHeight.Size = New System.Drawing.Size(98, 26)
        Me.txtHeight.StyleController = Me.LockedLayoutControl1
        Me.txtHeight.TabIndex = 11
        '
        'txtAlignment
        '
        Me.txtAlignment.Location = New System.Drawing.Point(75, 218)
        Me.txtAlignment.MinimumSize = New System.Drawing.Size(225, 26)
        Me.txtAlignment.Name = "txtAlignment"
        Me.txtAlignment.Properties.AutoHeight = False
        Me.txtAlignment.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAlignment.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Top Left", 0L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Top Right", 1L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bottom Left", 2L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bottom Right", 3L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Left Center", 4L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Right Center", 5L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Top Center", 6L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bottom Center", 7L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Center", 8L, -1)})
        Me.txtAlignment.Size = New System.Drawing.Size(255, 26)
        Me.txtAlignment.StyleController = Me.LockedLayoutControl1
        Me.txtAlignment.TabIndex = 13
        '
        'txtWidth
        '
        Me.txtWidth.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtWidth.Location = New System.Drawing.Point(75, 248)
        Me.txtWidth.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Properties.AutoHeight = False
        Me.txtWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", 24, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtWidth.Properties.IsFloatValue = False
        Me.txtWidth.Properties.MaskSettings.Set("mask", "d")
        Me.txtWidth.Properties.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtWidth.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtWidth.Properties.UseMaskAsDisplayFormat = True
        Me.txtWidth.Size = New System.Drawing.Size(113, 26)
        Me.txtWidth.StyleController = Me.LockedLayoutControl1
        Me.txtWidth.TabIndex = 10
        '
        'txtImagePath
        '
        Me.txtImagePath.Location = New System.Drawing.Point(75, 36)
        Me.txtImagePath.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtImagePath.Name = "txtImagePath"
        EditorButtonImageOptions3.Image = CType(resources.GetObject("EditorButtonImageOptions3.Image"), System.Drawing.Image)
        Me.txtImagePath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtImagePath.Properties.ReadOnly = True
        Me.txtImagePath.Size = New System.Drawing.Size(377, 26)
        Me.txtImagePath.StyleController = Me.LockedLayoutControl1
        Me.txtImagePath.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.EmptySpaceItem1, Me.LayoutControlItem6, Me.LayoutControlItem9, Me.LayoutControlItem10})
        Me.Root.Name = "Root"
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
        Me.LayoutControlItem1.Size = New System.Drawing.Size(444, 30)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.Text = "Image Path:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtAlignment
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 206)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(292, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(322, 30)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "Alignment:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtOpacity
        Me.LayoutControlItem3.Location = New System.Drawing.Point(322, 206)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(100, 30)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(122, 30)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "Opacity:"
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(41, 13)
        Me.LayoutControlItem3.TextToControlDistance = 5
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtWidth
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 236)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(122, 30)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(180, 30)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Text = "Width:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtHeight
        Me.LayoutControlItem5.Location = New System.Drawing.Point(180, 236)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(99, 28)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(142, 30)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.Text = "Height:"
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(35, 13)
        Me.LayoutControlItem5.TextToControlDistance = 5
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.chkEnable
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(444, 24)
        Me.LayoutControlItem7.Text = "    :"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.chkAspectRatio
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 266)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(444, 24)
        Me.LayoutControlItem8.Text = "    :"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(51, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 290)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(365, 29)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.btnHide
        Me.LayoutControlItem6.Location = New System.Drawing.Point(365, 290)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(79, 29)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(79, 29)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(79, 29)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.pbPreview
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 54)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(444, 152)
        Me.LayoutControlItem9.Text = "    :"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem10.Control = Me.lblOriginalSize
        Me.LayoutControlItem10.Location = New System.Drawing.Point(322, 236)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(122, 30)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'frmImageWatermark
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 339)
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImageWatermark"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Watermark"
        Me.TopMost = True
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
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents txtHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtWidth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkEnable As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkAspectRatio As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnHide As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents pbPreview As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lblOriginalSize As DevExpress.XtraEditors.HyperlinkLabelControl
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
End Class
