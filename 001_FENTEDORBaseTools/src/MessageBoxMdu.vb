' Shows the project's own MessageBox and returns the answer.
Public Module MessageBoxMdu

    Public Function ShowMessage(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
        Dim box As New MessageBox With {.Message = text, .Title = caption, .Buttons = buttons}
        Return box.ShowDialog(owner)
    End Function

End Module
