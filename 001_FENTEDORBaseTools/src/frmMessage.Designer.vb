<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessage))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnRetry = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAbort = New DevExpress.XtraEditors.SimpleButton()
        Me.btnIgnore = New DevExpress.XtraEditors.SimpleButton()
        Me.btnYes = New DevExpress.XtraEditors.SimpleButton()
        Me.btnNo = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOK = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.lblMessage = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lciIgnore = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lciCancel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciOK = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciYes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciAbort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciRetry = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciIgnore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciAbort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciRetry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Controls.Add(Me.btnRetry)
        Me.LayoutControl1.Controls.Add(Me.btnAbort)
        Me.LayoutControl1.Controls.Add(Me.btnIgnore)
        Me.LayoutControl1.Controls.Add(Me.btnYes)
        Me.LayoutControl1.Controls.Add(Me.btnNo)
        Me.LayoutControl1.Controls.Add(Me.btnOK)
        Me.LayoutControl1.Controls.Add(Me.btnCancel)
        Me.LayoutControl1.Controls.Add(Me.lblMessage)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(65, 185, 250, 350))
        Me.LayoutControl1.OptionsView.RightToLeftMirroringApplied = True
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'btnRetry
        '
        resources.ApplyResources(Me.btnRetry, "btnRetry")
        Me.btnRetry.Name = "btnRetry"
        Me.btnRetry.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnRetry.StyleController = Me.LayoutControl1
        '
        'btnAbort
        '
        resources.ApplyResources(Me.btnAbort, "btnAbort")
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnAbort.StyleController = Me.LayoutControl1
        '
        'btnIgnore
        '
        resources.ApplyResources(Me.btnIgnore, "btnIgnore")
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnIgnore.StyleController = Me.LayoutControl1
        '
        'btnYes
        '
        resources.ApplyResources(Me.btnYes, "btnYes")
        Me.btnYes.Name = "btnYes"
        Me.btnYes.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnYes.StyleController = Me.LayoutControl1
        '
        'btnNo
        '
        resources.ApplyResources(Me.btnNo, "btnNo")
        Me.btnNo.Name = "btnNo"
        Me.btnNo.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnNo.StyleController = Me.LayoutControl1
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnOK.StyleController = Me.LayoutControl1
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnCancel.StyleController = Me.LayoutControl1
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.lciIgnore, Me.EmptySpaceItem2, Me.lciCancel, Me.lciOK, Me.lciNo, Me.lciYes, Me.lciAbort, Me.lciRetry})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(852, 92)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.lblMessage
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(832, 17)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 17)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 24)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(832, 24)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'lciIgnore
        '
        Me.lciIgnore.Control = Me.btnIgnore
        Me.lciIgnore.Location = New System.Drawing.Point(312, 41)
        Me.lciIgnore.MaxSize = New System.Drawing.Size(104, 28)
        Me.lciIgnore.MinSize = New System.Drawing.Size(104, 28)
        Me.lciIgnore.Name = "lciIgnore"
        Me.lciIgnore.Size = New System.Drawing.Size(104, 31)
        Me.lciIgnore.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciIgnore.TextSize = New System.Drawing.Size(0, 0)
        Me.lciIgnore.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 41)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(104, 31)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'lciCancel
        '
        Me.lciCancel.Control = Me.btnCancel
        Me.lciCancel.Location = New System.Drawing.Point(728, 41)
        Me.lciCancel.MaxSize = New System.Drawing.Size(104, 28)
        Me.lciCancel.MinSize = New System.Drawing.Size(104, 28)
        Me.lciCancel.Name = "lciCancel"
        Me.lciCancel.Size = New System.Drawing.Size(104, 31)
        Me.lciCancel.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciCancel.TextSize = New System.Drawing.Size(0, 0)
        Me.lciCancel.TextVisible = False
        '
        'lciOK
        '
        Me.lciOK.Control = Me.btnOK
        Me.lciOK.Location = New System.Drawing.Point(624, 41)
        Me.lciOK.MaxSize = New System.Drawing.Size(104, 28)
        Me.lciOK.MinSize = New System.Drawing.Size(104, 28)
        Me.lciOK.Name = "lciOK"
        Me.lciOK.Size = New System.Drawing.Size(104, 31)
        Me.lciOK.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciOK.TextSize = New System.Drawing.Size(0, 0)
        Me.lciOK.TextVisible = False
        '
        'lciNo
        '
        Me.lciNo.Control = Me.btnNo
        Me.lciNo.Location = New System.Drawing.Point(520, 41)
        Me.lciNo.MaxSize = New System.Drawing.Size(104, 28)
        Me.lciNo.MinSize = New System.Drawing.Size(104, 28)
        Me.lciNo.Name = "lciNo"
        Me.lciNo.Size = New System.Drawing.Size(104, 31)
        Me.lciNo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciNo.TextSize = New System.Drawing.Size(0, 0)
        Me.lciNo.TextVisible = False
        '
        'lciYes
        '
        Me.lciYes.Control = Me.btnYes
        Me.lciYes.Location = New System.Drawing.Point(416, 41)
        Me.lciYes.MaxSize = New System.Drawing.Size(104, 28)
        Me.lciYes.MinSize = New System.Drawing.Size(104, 28)
        Me.lciYes.Name = "lciYes"
        Me.lciYes.Size = New System.Drawing.Size(104, 31)
        Me.lciYes.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciYes.TextSize = New System.Drawing.Size(0, 0)
        Me.lciYes.TextVisible = False
        '
        'lciAbort
        '
        Me.lciAbort.Control = Me.btnAbort
        Me.lciAbort.Location = New System.Drawing.Point(104, 41)
        Me.lciAbort.MaxSize = New System.Drawing.Size(104, 28)
        Me.lciAbort.MinSize = New System.Drawing.Size(104, 28)
        Me.lciAbort.Name = "lciAbort"
        Me.lciAbort.Size = New System.Drawing.Size(104, 31)
        Me.lciAbort.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciAbort.TextSize = New System.Drawing.Size(0, 0)
        Me.lciAbort.TextVisible = False
        '
        'lciRetry
        '
        Me.lciRetry.Control = Me.btnRetry
        Me.lciRetry.Location = New System.Drawing.Point(208, 41)
        Me.lciRetry.MaxSize = New System.Drawing.Size(104, 28)
        Me.lciRetry.MinSize = New System.Drawing.Size(104, 28)
        Me.lciRetry.Name = "lciRetry"
        Me.lciRetry.Size = New System.Drawing.Size(104, 31)
        Me.lciRetry.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciRetry.TextSize = New System.Drawing.Size(0, 0)
        Me.lciRetry.TextVisible = False
        '
        'frmMessage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMessage"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciIgnore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciYes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciAbort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciRetry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents btnIgnore As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnYes As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnNo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblMessage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents lciCancel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents lciOK As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciYes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciIgnore As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnRetry As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAbort As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lciAbort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciRetry As DevExpress.XtraLayout.LayoutControlItem
End Class
