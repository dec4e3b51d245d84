<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGridWatermark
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
        Me.LockedLayoutControl1 = New FENTEDOR.ImageResize.LockedLayoutControl()
        Me.btnBack = New DevExpress.XtraEditors.SimpleButton()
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
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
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
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.btnBack)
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
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(431, 196)
        Me.LockedLayoutControl1.TabIndex = 0
        Me.LockedLayoutControl1.Text = "LockedLayoutControl1"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(344, 159)
        Me.btnBack.MinimumSize = New System.Drawing.Size(75, 25)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 25)
        Me.btnBack.StyleController = Me.LockedLayoutControl1
        Me.btnBack.TabIndex = 17
        Me.btnBack.Text = "Back"
        '
        'chkEnable
        '
        Me.chkEnable.Location = New System.Drawing.Point(76, 12)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Properties.Caption = "Enable Grid"
        Me.chkEnable.Size = New System.Drawing.Size(343, 20)
        Me.chkEnable.StyleController = Me.LockedLayoutControl1
        Me.chkEnable.TabIndex = 5
        '
        'txtGridColorPicker
        '
        Me.txtGridColorPicker.AllowDraw = False
        Me.txtGridColorPicker.Appearance.Options.UseBackColor = True
        Me.txtGridColorPicker.Location = New System.Drawing.Point(254, 60)
        Me.txtGridColorPicker.MinimumSize = New System.Drawing.Size(28, 24)
        Me.txtGridColorPicker.Name = "txtGridColorPicker"
        Me.txtGridColorPicker.SelectedColor = System.Drawing.Color.Empty
        Me.txtGridColorPicker.Size = New System.Drawing.Size(31, 24)
        Me.txtGridColorPicker.StyleController = Me.LockedLayoutControl1
        Me.txtGridColorPicker.TabIndex = 16
        Me.txtGridColorPicker.Zoom = 4
        '
        'txtCellWidth
        '
        Me.txtCellWidth.EditValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtCellWidth.Location = New System.Drawing.Point(76, 116)
        Me.txtCellWidth.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtCellWidth.Name = "txtCellWidth"
        Me.txtCellWidth.Properties.AutoHeight = False
        Me.txtCellWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCellWidth.Properties.IsFloatValue = False
        Me.txtCellWidth.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.XtraEditors.Mask.RegExpMaskManager))
        Me.txtCellWidth.Properties.MaxValue = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtCellWidth.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtCellWidth.Size = New System.Drawing.Size(85, 24)
        Me.txtCellWidth.StyleController = Me.LockedLayoutControl1
        Me.txtCellWidth.TabIndex = 15
        '
        'txtThickness
        '
        Me.txtThickness.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtThickness.Location = New System.Drawing.Point(76, 88)
        Me.txtThickness.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtThickness.Name = "txtThickness"
        Me.txtThickness.Properties.AutoHeight = False
        Me.txtThickness.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtThickness.Properties.IsFloatValue = False
        Me.txtThickness.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.XtraEditors.Mask.RegExpMaskManager))
        Me.txtThickness.Properties.MaxValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtThickness.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtThickness.Size = New System.Drawing.Size(85, 24)
        Me.txtThickness.StyleController = Me.LockedLayoutControl1
        Me.txtThickness.TabIndex = 14
        '
        'txtGridColorOpacity
        '
        Me.txtGridColorOpacity.EditValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtGridColorOpacity.Location = New System.Drawing.Point(335, 60)
        Me.txtGridColorOpacity.MinimumSize = New System.Drawing.Size(0, 24)
        Me.txtGridColorOpacity.Name = "txtGridColorOpacity"
        Me.txtGridColorOpacity.Properties.AutoHeight = False
        Me.txtGridColorOpacity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGridColorOpacity.Properties.IsFloatValue = False
        Me.txtGridColorOpacity.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.XtraEditors.Mask.RegExpMaskManager))
        Me.txtGridColorOpacity.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtGridColorOpacity.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtGridColorOpacity.Size = New System.Drawing.Size(84, 24)
        Me.txtGridColorOpacity.StyleController = Me.LockedLayoutControl1
        Me.txtGridColorOpacity.TabIndex = 13
        '
        'txtGridColor
        '
        Me.txtGridColor.EditValue = System.Drawing.Color.Empty
        Me.txtGridColor.Location = New System.Drawing.Point(76, 60)
        Me.txtGridColor.MinimumSize = New System.Drawing.Size(150, 0)
        Me.txtGridColor.Name = "txtGridColor"
        Me.txtGridColor.Properties.AutoHeight = False
        Me.txtGridColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.txtGridColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGridColor.Size = New System.Drawing.Size(174, 24)
        Me.txtGridColor.StyleController = Me.LockedLayoutControl1
        Me.txtGridColor.TabIndex = 9
        '
        'chkRotatedGrid
        '
        Me.chkRotatedGrid.Location = New System.Drawing.Point(76, 36)
        Me.chkRotatedGrid.Name = "chkRotatedGrid"
        Me.chkRotatedGrid.Properties.Caption = "Rotated grid"
        Me.chkRotatedGrid.Size = New System.Drawing.Size(343, 20)
        Me.chkRotatedGrid.StyleController = Me.LockedLayoutControl1
        Me.chkRotatedGrid.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.EmptySpaceItem2, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.EmptySpaceItem1, Me.EmptySpaceItem3, Me.LayoutControlItem8})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(431, 196)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.chkRotatedGrid
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(411, 24)
        Me.LayoutControlItem1.Text = "Options"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(52, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtGridColor
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(218, 28)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(242, 28)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "Grid Color"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(52, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtGridColorOpacity
        Me.LayoutControlItem3.Location = New System.Drawing.Point(277, 48)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(100, 28)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(134, 28)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "Opacity"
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
        Me.LayoutControlItem4.Size = New System.Drawing.Size(153, 28)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.Text = "Thickness"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(52, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(153, 76)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(258, 56)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtCellWidth
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 104)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(118, 28)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(153, 28)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.Text = "Grid S&ize"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(52, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem6.Control = Me.txtGridColorPicker
        Me.LayoutControlItem6.Location = New System.Drawing.Point(242, 48)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(35, 28)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.chkEnable
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(411, 24)
        Me.LayoutControlItem7.Text = "Options"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(52, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 147)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(332, 29)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 132)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(411, 15)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.btnBack
        Me.LayoutControlItem8.Location = New System.Drawing.Point(332, 147)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(79, 29)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(79, 29)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(79, 29)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'frmGridWatermark
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 196)
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGridWatermark"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grid Watermark"
        Me.TopMost = True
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
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents txtGridColorPicker As ColorPicker
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkEnable As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnBack As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
End Class
