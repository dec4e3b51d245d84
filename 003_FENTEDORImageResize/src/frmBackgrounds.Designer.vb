<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackgrounds
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: the Form Designer requires the following procedure
    'It can be modified using the Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
    Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
    Me.AdvancedListView1 = New FENTEDOR.ImageResize.AdvancedListView()
    Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
    Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
    CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl1.SuspendLayout()
    CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'LayoutControl1
    '
    Me.LayoutControl1.AllowCustomization = False
    Me.LayoutControl1.Controls.Add(Me.btnOK)
    Me.LayoutControl1.Controls.Add(Me.AdvancedListView1)
    Me.LayoutControl1.Controls.Add(Me.btnCancel)
    Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControl1.Name = "LayoutControl1"
    Me.LayoutControl1.Root = Me.Root
    Me.LayoutControl1.Size = New System.Drawing.Size(900, 570)
    Me.LayoutControl1.TabIndex = 1
    Me.LayoutControl1.Text = "LayoutControl1"
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(709, 539)
    Me.btnOK.MinimumSize = New System.Drawing.Size(90, 24)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(90, 24)
    Me.btnOK.StyleController = Me.LayoutControl1
    Me.btnOK.TabIndex = 3
    Me.btnOK.Text = "Speichern"
    '
    'AdvancedListView1
    '
    Me.AdvancedListView1.CustomContextMenu = Nothing
    Me.AdvancedListView1.CustomDevMenu = Nothing
    Me.AdvancedListView1.ExploreFolders = True
    Me.AdvancedListView1.ExplorerMode = FENTEDOR.ImageResize.ExplorerModes.None
    Me.AdvancedListView1.HomePath = ""
    Me.AdvancedListView1.ListViewBackColor = System.Drawing.Color.Empty
    Me.AdvancedListView1.ListViewForeColor = System.Drawing.Color.Empty
    Me.AdvancedListView1.Location = New System.Drawing.Point(7, 7)
    Me.AdvancedListView1.Name = "AdvancedListView1"
    Me.AdvancedListView1.ShowDefaultMenu = True
    Me.AdvancedListView1.ShowFiles = True
    Me.AdvancedListView1.ShowFolders = True
    Me.AdvancedListView1.ShowHidden = False
    Me.AdvancedListView1.ShowThumbnail = True
    Me.AdvancedListView1.Size = New System.Drawing.Size(886, 528)
    Me.AdvancedListView1.TabIndex = 0
    Me.AdvancedListView1.ThumbnailDbPath = ""
    Me.AdvancedListView1.ViewMode = DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.ExtraLarge
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(803, 539)
    Me.btnCancel.MinimumSize = New System.Drawing.Size(90, 24)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(90, 24)
    Me.btnCancel.StyleController = Me.LayoutControl1
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "Abbrechen"
    '
    'Root
    '
    Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.Root.GroupBordersVisible = False
    Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.LayoutControlItem3})
    Me.Root.Name = "Root"
    Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
    Me.Root.Size = New System.Drawing.Size(900, 570)
    Me.Root.TextVisible = False
    '
    'LayoutControlItem1
    '
    Me.LayoutControlItem1.Control = Me.AdvancedListView1
    Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlItem1.Name = "LayoutControlItem1"
    Me.LayoutControlItem1.Size = New System.Drawing.Size(890, 532)
    Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem1.TextVisible = False
    '
    'EmptySpaceItem1
    '
    Me.EmptySpaceItem1.AllowHotTrack = False
    Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 532)
    Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
    Me.EmptySpaceItem1.Size = New System.Drawing.Size(702, 28)
    Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
    '
    'LayoutControlItem2
    '
    Me.LayoutControlItem2.Control = Me.btnCancel
    Me.LayoutControlItem2.Location = New System.Drawing.Point(796, 532)
    Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(94, 28)
    Me.LayoutControlItem2.MinSize = New System.Drawing.Size(94, 28)
    Me.LayoutControlItem2.Name = "LayoutControlItem2"
    Me.LayoutControlItem2.Size = New System.Drawing.Size(94, 28)
    Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
    Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem2.TextVisible = False
    '
    'LayoutControlItem3
    '
    Me.LayoutControlItem3.Control = Me.btnOK
    Me.LayoutControlItem3.Location = New System.Drawing.Point(702, 532)
    Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(94, 28)
    Me.LayoutControlItem3.MinSize = New System.Drawing.Size(94, 28)
    Me.LayoutControlItem3.Name = "LayoutControlItem3"
    Me.LayoutControlItem3.Size = New System.Drawing.Size(94, 28)
    Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
    Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem3.TextVisible = False
    '
    'frmBackgrounds
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(900, 570)
    Me.Controls.Add(Me.LayoutControl1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmBackgrounds"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Backgrounds"
    CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl1.ResumeLayout(False)
    CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents AdvancedListView1 As AdvancedListView
  Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
  Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
  Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
End Class
