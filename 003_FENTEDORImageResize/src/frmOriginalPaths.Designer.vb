<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOriginalPaths
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor is nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LockedLayoutControl1 = New FENTEDOR.ImageResize.LockedLayoutControl()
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
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LockedLayoutControl1.SuspendLayout()
        CType(Me.lstPaths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.Controls.Add(Me.btnAdd)
        Me.LockedLayoutControl1.Controls.Add(Me.btnRemove)
        Me.LockedLayoutControl1.Controls.Add(Me.BtnDefault)
        Me.LockedLayoutControl1.Controls.Add(Me.btnBack)
        Me.LockedLayoutControl1.Controls.Add(Me.lstPaths)
        Me.LockedLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LockedLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LockedLayoutControl1.Name = Localization.ResourceAccess.GetString(4562)
        Me.LockedLayoutControl1.Root = Me.Root
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(428, 350)
        Me.LockedLayoutControl1.TabIndex = 0
        Me.LockedLayoutControl1.Text = Localization.ResourceAccess.GetString(4562)
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(69, 313)
        Me.btnAdd.MinimumSize = New System.Drawing.Size(80, 25)
        Me.btnAdd.Name = Localization.ResourceAccess.GetString(16206)
        Me.btnAdd.Size = New System.Drawing.Size(80, 25)
        Me.btnAdd.StyleController = Me.LockedLayoutControl1
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = Localization.ResourceAccess.GetString(16222)
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(153, 313)
        Me.btnRemove.MinimumSize = New System.Drawing.Size(80, 25)
        Me.btnRemove.Name = Localization.ResourceAccess.GetString(16232)
        Me.btnRemove.Size = New System.Drawing.Size(80, 25)
        Me.btnRemove.StyleController = Me.LockedLayoutControl1
        Me.btnRemove.TabIndex = 7
        Me.btnRemove.Text = Localization.ResourceAccess.GetString(16254)
        '
        'BtnDefault
        '
        Me.BtnDefault.Location = New System.Drawing.Point(237, 313)
        Me.BtnDefault.MinimumSize = New System.Drawing.Size(95, 25)
        Me.BtnDefault.Name = Localization.ResourceAccess.GetString(16270)
        Me.BtnDefault.Size = New System.Drawing.Size(95, 25)
        Me.BtnDefault.StyleController = Me.LockedLayoutControl1
        Me.BtnDefault.TabIndex = 6
        Me.BtnDefault.Text = Localization.ResourceAccess.GetString(16294)
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(336, 313)
        Me.btnBack.MinimumSize = New System.Drawing.Size(80, 25)
        Me.btnBack.Name = Localization.ResourceAccess.GetString(16328)
        Me.btnBack.Size = New System.Drawing.Size(80, 25)
        Me.btnBack.StyleController = Me.LockedLayoutControl1
        Me.btnBack.TabIndex = 5
        Me.btnBack.Text = Localization.ResourceAccess.GetString(16346)
        '
        'lstPaths
        '
        Me.lstPaths.Location = New System.Drawing.Point(12, 12)
        Me.lstPaths.Name = Localization.ResourceAccess.GetString(16358)
        Me.lstPaths.Size = New System.Drawing.Size(404, 297)
        Me.lstPaths.StyleController = Me.LockedLayoutControl1
        Me.lstPaths.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5})
        Me.Root.Name = Localization.ResourceAccess.GetString(696)
        Me.Root.Size = New System.Drawing.Size(428, 350)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.lstPaths
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = Localization.ResourceAccess.GetString(708)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(408, 301)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 301)
        Me.EmptySpaceItem1.Name = Localization.ResourceAccess.GetString(748)
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(57, 29)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.btnBack
        Me.LayoutControlItem2.Location = New System.Drawing.Point(324, 301)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem2.Name = Localization.ResourceAccess.GetString(782)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.BtnDefault
        Me.LayoutControlItem3.Location = New System.Drawing.Point(225, 301)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(99, 29)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(99, 29)
        Me.LayoutControlItem3.Name = Localization.ResourceAccess.GetString(822)
        Me.LayoutControlItem3.Size = New System.Drawing.Size(99, 29)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.btnRemove
        Me.LayoutControlItem4.Location = New System.Drawing.Point(141, 301)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem4.Name = Localization.ResourceAccess.GetString(1940)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.btnAdd
        Me.LayoutControlItem5.Location = New System.Drawing.Point(57, 301)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem5.Name = Localization.ResourceAccess.GetString(2014)
        Me.LayoutControlItem5.Size = New System.Drawing.Size(84, 29)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'frmOriginalPaths
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 350)
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = Localization.ResourceAccess.GetString(16378)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Localization.ResourceAccess.GetString(16414)
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LockedLayoutControl1.ResumeLayout(False)
        CType(Me.lstPaths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LockedLayoutControl1 As LockedLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnRemove As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnDefault As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnBack As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lstPaths As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
End Class
