<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridWatermarkUC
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
        Me.LockedLayoutControl1 = New FENTEDOR.ImageResize.LockedLayoutControl()
        Me.chkEnable = New DevExpress.XtraEditors.CheckEdit()
        Me.txtGridColorPicker = New FENTEDOR.ImageResize.ColorPicker()
        Me.txtCellWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.txtThickness = New DevExpress.XtraEditors.SpinEdit()
        Me.txtGridColorOpacity = New DevExpress.XtraEditors.SpinEdit()
        Me.txtGridColor = New DevExpress.XtraEditors.ColorPickEdit()
        Me.chkRotatedGrid = New DevExpress.XtraEditors.CheckEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LockedLayoutControl1.SuspendLayout()
        CType(Me.chkEnable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCellWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtThickness.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridColorOpacity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridColor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRotatedGrid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.chkEnable)
        Me.LockedLayoutControl1.Controls.Add(Me.txtGridColorPicker)
        Me.LockedLayoutControl1.Controls.Add(Me.txtCellWidth)
        Me.LockedLayoutControl1.Controls.Add(Me.txtThickness)
        Me.LockedLayoutControl1.Controls.Add(Me.txtGridColorOpacity)
        Me.LockedLayoutControl1.Controls.Add(Me.txtGridColor)
        Me.LockedLayoutControl1.Controls.Add(Me.chkRotatedGrid)
        Me.LockedLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LockedLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LockedLayoutControl1.Name = "LockedLayoutControl1"
        Me.LockedLayoutControl1.Root = Me.Root
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(431, 133)
        Me.LockedLayoutControl1.TabIndex = 0
        Me.LockedLayoutControl1.Text = "LockedLayoutControl1"
        '
        'chkEnable
        '
        Me.chkEnable.Location = New System.Drawing.Point(2, 2)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Properties.AllowFocused = False
        Me.chkEnable.Properties.Caption = "Enable"
        Me.chkEnable.Size = New System.Drawing.Size(427, 20)
        Me.chkEnable.StyleController = Me.LockedLayoutControl1
        Me.chkEnable.TabIndex = 5
        '
        'txtGridColorPicker
        '
        Me.txtGridColorPicker.AllowDraw = False
        Me.txtGridColorPicker.Appearance.Options.UseBackColor = True
        Me.txtGridColorPicker.ImageOptions.SvgImage = Global.ImageResize.Resources.Resources2.color_wheel__1_
        Me.txtGridColorPicker.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.txtGridColorPicker.Location = New System.Drawing.Point(282, 50)
        Me.txtGridColorPicker.MinimumSize = New System.Drawing.Size(28, 24)
        Me.txtGridColorPicker.Name = "txtGridColorPicker"
        Me.txtGridColorPicker.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.txtGridColorPicker.SelectedColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(107, Byte), Integer))
        Me.txtGridColorPicker.Size = New System.Drawing.Size(28, 24)
        Me.txtGridColorPicker.StyleController = Me.LockedLayoutControl1
        Me.txtGridColorPicker.TabIndex = 16
        Me.txtGridColorPicker.Zoom = 4
        '
        'txtCellWidth
        '
        Me.txtCellWidth.EditValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtCellWidth.Location = New System.Drawing.Point(66, 106)
        Me.txtCellWidth.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtCellWidth.Name = "txtCellWidth"
        Me.txtCellWidth.Properties.AllowMouseWheel = False
        Me.txtCellWidth.Properties.AutoHeight = False
        Me.txtCellWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCellWidth.Properties.IsFloatValue = False
        Me.txtCellWidth.Properties.Mask.EditMask = "N00"
        Me.txtCellWidth.Properties.MaxValue = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtCellWidth.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtCellWidth.Size = New System.Drawing.Size(92, 24)
        Me.txtCellWidth.StyleController = Me.LockedLayoutControl1
        Me.txtCellWidth.TabIndex = 15
        '
        'txtThickness
        '
        Me.txtThickness.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtThickness.Location = New System.Drawing.Point(66, 78)
        Me.txtThickness.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtThickness.Name = "txtThickness"
        Me.txtThickness.Properties.AllowMouseWheel = False
        Me.txtThickness.Properties.AutoHeight = False
        Me.txtThickness.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtThickness.Properties.IsFloatValue = False
        Me.txtThickness.Properties.Mask.EditMask = "N00"
        Me.txtThickness.Properties.MaxValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtThickness.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtThickness.Size = New System.Drawing.Size(92, 24)
        Me.txtThickness.StyleController = Me.LockedLayoutControl1
        Me.txtThickness.TabIndex = 14
        '
        'txtGridColorOpacity
        '
        Me.txtGridColorOpacity.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtGridColorOpacity.Location = New System.Drawing.Point(360, 50)
        Me.txtGridColorOpacity.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtGridColorOpacity.Name = "txtGridColorOpacity"
        Me.txtGridColorOpacity.Properties.AllowMouseWheel = False
        Me.txtGridColorOpacity.Properties.AutoHeight = False
        Me.txtGridColorOpacity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGridColorOpacity.Properties.IsFloatValue = False
        Me.txtGridColorOpacity.Properties.Mask.EditMask = "N00"
        Me.txtGridColorOpacity.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtGridColorOpacity.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtGridColorOpacity.Size = New System.Drawing.Size(69, 24)
        Me.txtGridColorOpacity.StyleController = Me.LockedLayoutControl1
        Me.txtGridColorOpacity.TabIndex = 13
        '
        'txtGridColor
        '
        Me.txtGridColor.EditValue = System.Drawing.Color.Empty
        Me.txtGridColor.Location = New System.Drawing.Point(66, 50)
        Me.txtGridColor.MinimumSize = New System.Drawing.Size(150, 0)
        Me.txtGridColor.Name = "txtGridColor"
        Me.txtGridColor.Properties.AllowFocused = False
        Me.txtGridColor.Properties.AutoHeight = False
        Me.txtGridColor.Properties.AutomaticColor = System.Drawing.Color.Black
        EditorButtonImageOptions1.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions1.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtGridColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtGridColor.Size = New System.Drawing.Size(212, 24)
        Me.txtGridColor.StyleController = Me.LockedLayoutControl1
        Me.txtGridColor.TabIndex = 9
        '
        'chkRotatedGrid
        '
        Me.chkRotatedGrid.Location = New System.Drawing.Point(2, 26)
        Me.chkRotatedGrid.Name = "chkRotatedGrid"
        Me.chkRotatedGrid.Properties.AllowFocused = False
        Me.chkRotatedGrid.Properties.Caption = "Enable rotated grid"
        Me.chkRotatedGrid.Size = New System.Drawing.Size(427, 20)
        Me.chkRotatedGrid.StyleController = Me.LockedLayoutControl1
        Me.chkRotatedGrid.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.EmptySpaceItem2, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(431, 133)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.chkRotatedGrid
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(431, 24)
        Me.LayoutControlItem1.Text = "LayoutControlItem1"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtGridColor
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(218, 28)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(280, 28)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "Color"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(52, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtGridColorOpacity
        Me.LayoutControlItem3.Location = New System.Drawing.Point(312, 48)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(100, 28)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(119, 28)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "Opacity (%)"
        Me.LayoutControlItem3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(41, 13)
        Me.LayoutControlItem3.TextToControlDistance = 5
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtThickness
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 76)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(118, 28)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(160, 28)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Text = "Thickness"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(52, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(160, 76)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(271, 57)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtCellWidth
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 104)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(118, 28)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(160, 29)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.Text = "Cell Width"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(52, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem6.Control = Me.txtGridColorPicker
        Me.LayoutControlItem6.Location = New System.Drawing.Point(280, 48)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(32, 28)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(32, 28)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(32, 28)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.chkEnable
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(431, 24)
        Me.LayoutControlItem7.Text = "LayoutControlItem7"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'GridWatermarkUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.Name = "GridWatermarkUC"
        Me.Size = New System.Drawing.Size(431, 133)
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LockedLayoutControl1.ResumeLayout(False)
        CType(Me.chkEnable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCellWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtThickness.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridColorOpacity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridColor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRotatedGrid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LockedLayoutControl1 As LockedLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents chkRotatedGrid As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtGridColor As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtGridColorOpacity As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtThickness As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents txtCellWidth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtGridColorPicker As FENTEDOR.ImageResize.ColorPicker
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkEnable As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
End Class
