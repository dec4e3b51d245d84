' The HotKeyEditor's popup: it records one key combination and confirms or cancels it.
Public Class HotkeySelector
    Inherits DevExpress.XtraEditors.XtraUserControl

    Public Event Confirmed(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Canceled(ByVal sender As Object, ByVal e As EventArgs)

    Private ReadOnly txtKeys As New TextBox With {.ReadOnly = True, .Dock = DockStyle.Top}
    Private ReadOnly lblHint As New Label With {.Text = "Press a key combination", .Dock = DockStyle.Top, .AutoSize = True}
    ''' <summary>
    ''' Replaced rather than changed on each key press, SetHotkey and ResetValues, so callers
    ''' holding an older instance do not see later edits.
    ''' </summary>
    Private _Hotkey As New Hotkey
    Private _NeedsModifier As Boolean

    Public Sub New()
        Dim btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
        Dim btnCancel As New Button With {.Text = "Cancel", .Dock = DockStyle.Bottom}
        AddHandler txtKeys.KeyDown, AddressOf txtKeys_KeyDown
        ' OK raises Confirmed only when HasError is False; otherwise nothing happens and the popup
        ' stays open.
        AddHandler btnOK.Click, Sub(s, e) If Not HasError() Then RaiseEvent Confirmed(Me, e)
        AddHandler btnCancel.Click, Sub(s, e) RaiseEvent Canceled(Me, e)
        Controls.AddRange(New Control() {btnCancel, btnOK, lblHint, txtKeys})
    End Sub

    Public ReadOnly Property Hotkey As Hotkey
        Get
            Return _Hotkey
        End Get
    End Property

    Public Sub SetHotkey(ByVal key As Hotkey)
        ' Copies the given hotkey, so later key presses in the popup never change the caller's
        ' object.
        _Hotkey = New Hotkey With {.Key = key.Key, .Modifiers = key.Modifiers, .ID = key.ID}
        txtKeys.Text = _Hotkey.ToString()
    End Sub

    Public Sub SetShowHint(ByVal show As Boolean)
        lblHint.Visible = show
    End Sub

    ''' <summary>
    ''' When set, a key counts only together with a modifier key.
    ''' </summary>
    Public Sub BeginnAufnahmeNachStrgExklusiveTasteWenn(ByVal needsModifier As Boolean)
        ' Only HasError reads this; key capture records the same either way.
        _NeedsModifier = needsModifier
    End Sub

    Public Function HasError() As Boolean
        ' Examples: Shift pressed alone leaves Key as None, which is an error; F5 without a
        ' modifier is an error only when a modifier is required.
        Return _Hotkey.Key = Keys.None OrElse (_NeedsModifier AndAlso _Hotkey.Modifiers = Keys.None)
    End Function

    Public Sub ResetValues()
        ' The new Hotkey also drops the ID, which becomes 0.
        _Hotkey = New Hotkey
        txtKeys.Text = ""
    End Sub

    Private Sub txtKeys_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Stops the key from reaching the text box, so the box shows only the formatted
        ' combination.
        e.SuppressKeyPress = True
        Select Case e.KeyCode
            ' Keys.Menu is Alt. A lone modifier records modifiers with no key, so the box shows
            ' nothing until a non-modifier key arrives; the ID carries over on each press.
            Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu
                _Hotkey = New Hotkey With {.Modifiers = e.Modifiers, .ID = _Hotkey.ID}
            Case Else
                _Hotkey = New Hotkey With {.Key = e.KeyCode, .Modifiers = e.Modifiers, .ID = _Hotkey.ID}
        End Select
        txtKeys.Text = _Hotkey.ToString()
    End Sub
End Class
