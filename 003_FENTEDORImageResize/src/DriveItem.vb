' Drive root node that keeps DirectoryItem's child listing but derives its names from the drive
' path.
Imports System.IO

Public Class DriveItem
    Inherits DirectoryItem

    Public Sub New(ByVal fullName As String)
        MyBase.New(fullName)
    End Sub

    Protected Overrides Function GetDirectoryName(fullName As String) As String
        ' Removes every separator, so C:\ becomes C:.
        Return fullName.Replace(Path.DirectorySeparatorChar.ToString, "")
    End Function

    Protected Overrides Function GetDisplayName(ByVal fullName As String) As String
        Return "(" & Name & ":)"
    End Function
End Class
