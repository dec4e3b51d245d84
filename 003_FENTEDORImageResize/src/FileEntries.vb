' The base of the folder tree entries (RootItem, ThisPCItem, DirectoryItem, DriveItem) and of
' CustomFileInfo.
Imports System.IO

Public Enum FileType
    File
    Folder
    SystemFolder
    Drive
End Enum

Public MustInherit Class FileEntryBase
End Class

Public MustInherit Class Item
    Inherits FileEntryBase

    Public Sub New()
    End Sub

    Public Sub New(fullName As String)
        Me.FullName = fullName
    End Sub

    Public ReadOnly Property FullName As String

    Public ReadOnly Property Name As String
        Get
            Return GetDirectoryName(FullName)
        End Get
    End Property

    Public Overridable Property Image As Image

    Public MustOverride Function GetDirectories() As List(Of Item)

    ''' <summary>
    ''' The entry's files and folders; Nothing where an entry has none of its own.
    ''' </summary>
    Public Overridable Function GetFilesSystemInfo() As List(Of CustomFileInfo)
        Dim result As New List(Of CustomFileInfo)
        For Each entry As FileSystemInfo In New DirectoryInfo(FullName).GetFileSystemInfos()
            Dim isFolder As Boolean = TypeOf entry Is DirectoryInfo
            result.Add(New CustomFileInfo With {.Name = entry.Name, .FullName = entry.FullName, .DateCreated = entry.CreationTime, .DateModified = entry.LastWriteTime, .Image = GetImage(entry.FullName), .Type = If(isFolder, FileType.Folder, FileType.File), .Size = If(isFolder, Nothing, CType(DirectCast(entry, FileInfo).Length, Long?))})
        Next
        Return result
    End Function

    Protected Overridable Function GetDirectoryName(fullName As String) As String
        Return fullName
    End Function

    Protected Overridable Function GetDisplayName(fullName As String) As String
        Return Name
    End Function

    ''' <summary>
    ''' The shell's icon of a file, folder or drive; Nothing where there is none.
    ''' </summary>
    Public Shared Function GetImage(path As String) As Image
        Return AdvancedListView.NativeMethods.GetFileIcon(path, 0)?.ToBitmap()
    End Function

End Class
