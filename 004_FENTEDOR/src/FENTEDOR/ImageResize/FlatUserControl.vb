' FlatUserControl (the base of FlatTextBox) and the FocusChangedEventArgs
' that FlatTextBox raises.
Namespace FENTEDOR.ImageResize
Public Class FlatUserControl
    Inherits UserControl
End Class

Public Class FocusChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property IsFocused As Boolean

    Public Sub New(isFocused As Boolean)
        Me.IsFocused = isFocused
    End Sub
End Class
End Namespace
