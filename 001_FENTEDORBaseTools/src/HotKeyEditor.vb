' Provides a text editor whose drop-down popup hosts the hkSelector hotkey picker. Opening the
' popup loads the stored Shortcut into the selector. Confirming copies the selector's hotkey back
' into Shortcut, whose setter also refreshes the displayed text. Cancelling only closes the popup.
' The second button asks for Yes/No confirmation and then resets Shortcut to a new Hotkey.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Partial Public Class HotKeyEditor
    Inherits PopupContainerEdit

    Shared Sub New()
        ' Runs once per type before the first instance, so a failed license check stops any editor
        ' from being constructed.
        LicenseManager.Validate(GetType(HotKeyEditor))
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Called after InitializeComponent because it uses SvgImageCollection1 and
        ' PopupContainerControl1, which that call creates.
        HotKeyEditor_Load()
    End Sub

    'Statt New Shortcut() => neue instanz funkt. nicht, da .net nix in eine proptery einsetzt
    Dim strShortcut As New Hotkey

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Property Shortcut As Hotkey
        Get
            Return strShortcut
        End Get
        Set(ByVal value As Hotkey)
            ' A Nothing value is replaced by a new Hotkey, so the getter never returns Nothing and
            ' ToString below cannot fail.
            strShortcut = value
            If strShortcut Is Nothing Then
                strShortcut = New Hotkey
            End If
            MyBase.Text = strShortcut.ToString
        End Set
    End Property

    Private Sub hotKeyPressed_Canceled(ByVal sender As Object, ByVal e As EventArgs) Handles hkSelector.Canceled
        ClosePopup()
    End Sub

    Private Sub hotKeyPressed_Confirmed(ByVal sender As Object, ByVal e As EventArgs) Handles hkSelector.Confirmed
        Shortcut = hkSelector.Hotkey
        ClosePopup()
    End Sub

    Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles MyBase.ButtonClick
        ' Index 1 is the second glyph button added in HotKeyEditor_Load; clicks on other buttons
        ' are ignored here.
        If e.Button.Index = 1 Then
#Disable Warning BC42016 ' Implizite Konvertierung von "DialogResult" in "Boolean".
            If MessageBoxMdu.ShowMessage(Me.FindForm(), Strings2.StringTable.GetString(2216), Strings2.StringTable.GetString(2246), Windows.Forms.MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Shortcut = New Hotkey
            End If
#Enable Warning BC42016 ' Implizite Konvertierung von "DialogResult" in "Boolean".
        End If
    End Sub

    Private Sub PopupContainerControlHkSelector_CloseUp(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CloseUpEventArgs) Handles MyBase.CloseUp
        ' If the selector reports an error, its values and the displayed text are left unchanged.
        If Not Me.hkSelector.HasError() Then
            Me.hkSelector.ResetValues()
            MyBase.Text = Shortcut.ToString
        End If
    End Sub

    Private Sub PopupContainerControl2_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Popup
        ' The stored shortcut is reloaded on every opening, so each edit starts from the current
        ' value.
        hkSelector.BeginnAufnahmeNachStrgExklusiveTasteWenn(False)
        hkSelector.SetHotkey(strShortcut)
    End Sub

    Private Sub HotKeyEditor_Load()
        Try
            With Properties.Buttons
                .Clear()
                .Add(New EditorButton(ButtonPredefines.Glyph))
                .Add(New EditorButton(ButtonPredefines.Glyph))

                ' Without the image collection, both buttons remain without glyphs.
                If Not SvgImageCollection1 Is Nothing Then
                    .Item(0).ImageOptions.SvgImage = SvgImageCollection1(0)
                    .Item(0).ImageOptions.AllowGlyphSkinning = DefaultBoolean.True

                    .Item(1).ImageOptions.SvgImage = SvgImageCollection1(1)
                    .Item(0).ImageOptions.SvgImageSize = New Size(16, 16)
                    .Item(1).ImageOptions.SvgImageSize = New Size(16, 16)
                End If
            End With
            Properties.PopupControl = PopupContainerControl1
            Properties.PopupSizeable = False
            Properties.ShowPopupCloseButton = False
        Catch ex As Exception

        End Try
    End Sub
End Class
