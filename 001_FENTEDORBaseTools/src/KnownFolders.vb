' The user's known folders and their paths.
Public NotInheritable Class KnownFolders
    Public Const Desktop As Integer = Environment.SpecialFolder.Desktop
    Public Const Documents As Integer = Environment.SpecialFolder.MyDocuments
    Public Const Music As Integer = Environment.SpecialFolder.MyMusic
    Public Const Pictures As Integer = Environment.SpecialFolder.MyPictures
    Public Const Videos As Integer = Environment.SpecialFolder.MyVideos
    ''' <summary>
    ''' Downloads has no SpecialFolder value, and -1 cannot clash with any of them because all those
    ''' values are non-negative.
    ''' </summary>
    Public Const Downloads As Integer = -1

    Public Shared Function GetFolder(folder As Integer) As String
        ' Builds the path as the user profile plus "Downloads" instead of asking the shell, so a
        ' moved Downloads folder is not followed.
        If folder = Downloads Then Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads")
        ' Any other number is cast to SpecialFolder; a number outside that enum makes
        ' GetFolderPath throw ArgumentException.
        Return Environment.GetFolderPath(CType(folder, Environment.SpecialFolder))
    End Function
End Class
