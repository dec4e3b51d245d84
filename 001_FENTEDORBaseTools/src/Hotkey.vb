' A key, its modifier keys and the id it is registered under.
Public Class Hotkey
    Public Property Key As Keys = Keys.None
    Public Property Modifiers As Keys = Keys.None
    Public Property ID As Integer

    ''' <summary>
    ''' Translates the WinForms modifier flags into KeyModifier flags by OR-ing them; Ctrl+Alt gives
    ''' Alt Or Ctrl. Only Alt, Control and Shift are carried over.
    ''' </summary>
    Public Function GetWinModifier() As Enumerations.KeyModifier
        Dim result As Enumerations.KeyModifier = Enumerations.KeyModifier.None
        If (Modifiers And Keys.Alt) = Keys.Alt Then result = result Or Enumerations.KeyModifier.Alt
        If (Modifiers And Keys.Control) = Keys.Control Then result = result Or Enumerations.KeyModifier.Ctrl
        If (Modifiers And Keys.Shift) = Keys.Shift Then result = result Or Enumerations.KeyModifier.Shift
        Return result
    End Function

    Public Overrides Function ToString() As String
        ' With no main key the text is empty even if modifiers are held; otherwise KeysConverter
        ' gives text such as "Ctrl+Shift+A".
        If Key = Keys.None Then Return ""
        Return New KeysConverter().ConvertToString(Key Or Modifiers)
    End Function
End Class
