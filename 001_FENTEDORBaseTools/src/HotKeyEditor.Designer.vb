Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Partial Public Class HotKeyEditor

    Private Sub InitializeComponent()
        Components = New System.ComponentModel.Container()
        fProperties = New RepositoryItemPopupContainerEdit()
        SvgImageCollection1 = New SvgImageCollection(Me.Components)
        PopupContainerControl1 = New PopupContainerControl()
        hkSelector = New HotkeySelector()
        CType(fProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SvgImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        PopupContainerControl1.SuspendLayout()
        SuspendLayout()
        '
        'fProperties
        '
        fProperties.Buttons.AddRange(New EditorButton() {New EditorButton(ButtonPredefines.Combo)})
        fProperties.Name = Strings2.StringTable.GetString(1850)
        '
        'SvgImageCollection1
        '
        SvgImageCollection1.Add(Strings2.StringTable.GetString(1876), Strings2.StringTable.GetString(1920))
        SvgImageCollection1.Add(Strings2.StringTable.GetString(2034), Strings2.StringTable.GetString(2050))
        '
        'PopupContainerControl1
        '
        PopupContainerControl1.AutoSize = True
        PopupContainerControl1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        PopupContainerControl1.Controls.Add(hkSelector)
        PopupContainerControl1.Location = New System.Drawing.Point(8, 52)
        PopupContainerControl1.MinimumSize = New System.Drawing.Size(244, 123)
        PopupContainerControl1.Name = Strings2.StringTable.GetString(2144)
        PopupContainerControl1.Size = New System.Drawing.Size(278, 126)
        PopupContainerControl1.TabIndex = 2
        '
        'hkSelector
        '
        hkSelector.Appearance.Font = New System.Drawing.Font(Strings2.StringTable.GetString(854), 9.75!)
        hkSelector.Appearance.Options.UseFont = True
        hkSelector.AutoSize = True
        hkSelector.AutoSizeMode = AutoSizeMode.GrowAndShrink
        hkSelector.SetShowHint(False)
        hkSelector.Location = New System.Drawing.Point(0, 0)
        hkSelector.Margin = New Padding(0)
        hkSelector.MinimumSize = New System.Drawing.Size(244, 123)
        hkSelector.BeginnAufnahmeNachStrgExklusiveTasteWenn(False)
        hkSelector.Name = Strings2.StringTable.GetString(2192)
        hkSelector.Size = New System.Drawing.Size(244, 123)
        hkSelector.TabIndex = 1
        '
        'HotKeyEditor
        '
        CType(fProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SvgImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        PopupContainerControl1.ResumeLayout(False)
        PopupContainerControl1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents SvgImageCollection1 As SvgImageCollection
    Friend WithEvents PopupContainerControl1 As PopupContainerControl
    Private Components As System.ComponentModel.IContainer
    Friend WithEvents fProperties As RepositoryItemPopupContainerEdit
    Friend WithEvents hkSelector As HotkeySelector
End Class
