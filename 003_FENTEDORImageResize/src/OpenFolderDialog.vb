' OpenFolderDialog: a folder picker that starts in InitialFolder and
' is shown over its owner; the framework's FolderBrowserDialog does the work.
Public Class OpenFolderDialog
    Implements IDisposable

    Private ReadOnly _dialog As New FolderBrowserDialog()

    Public Property InitialFolder As String

    Public ReadOnly Property SelectedPath As String
        Get
            Return _dialog.SelectedPath
        End Get
    End Property

    Public Function ShowDialog(owner As IWin32Window) As DialogResult
        _dialog.SelectedPath = InitialFolder
        Return _dialog.ShowDialog(owner)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _dialog.Dispose()
    End Sub

End Class
