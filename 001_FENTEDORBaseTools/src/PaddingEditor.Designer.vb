<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaddingEditor
    Inherits DevExpress.XtraEditors.PopupContainerEdit

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.  
    'Do not modify it using the code editor.
    Friend WithEvents SvgImageCollection1 As DevExpress.Utils.SvgImageCollection

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaddingEditor))
        Me.fProperties = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.SvgImageCollection1 = New DevExpress.Utils.SvgImageCollection(Me.components)
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
        Me.hkSelector = New FENTEDOR.BaseTools.PaddingController()
        CType(Me.fProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SvgImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fProperties
        '
        Me.fProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.fProperties.Name = "fProperties"
        '
        'SvgImageCollection1
        '
        Me.SvgImageCollection1.Add("ic_option", CType(resources.GetObject("SvgImageCollection1.Add"), DevExpress.Utils.Svg.SvgImage))
        '
        'PopupContainerControl1
        '
        Me.PopupContainerControl1.AutoSize = True
        Me.PopupContainerControl1.Controls.Add(Me.hkSelector)
        Me.PopupContainerControl1.Location = New System.Drawing.Point(8, 52)
        Me.PopupContainerControl1.Name = "PopupContainerControl1"
        Me.PopupContainerControl1.Size = New System.Drawing.Size(200, 100)
        Me.PopupContainerControl1.TabIndex = 2
        '
        'hkSelector
        '
        Me.hkSelector.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.hkSelector.Appearance.Options.UseFont = True
        Me.hkSelector.AutoSize = True
        Me.hkSelector.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.hkSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hkSelector.Location = New System.Drawing.Point(0, 0)
        Me.hkSelector.Margin = New System.Windows.Forms.Padding(0)
        Me.hkSelector.Name = "hkSelector"
        Me.hkSelector.ObjectPadding = New System.Windows.Forms.Padding(3)
        Me.hkSelector.Size = New System.Drawing.Size(200, 100)
        Me.hkSelector.TabIndex = 1
        '
        'PaddingEditor
        '
        CType(Me.fProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SvgImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupContainerControl1.ResumeLayout(False)
        Me.PopupContainerControl1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Private components As System.ComponentModel.IContainer
    Friend WithEvents fProperties As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents hkSelector As PaddingController
End Class
