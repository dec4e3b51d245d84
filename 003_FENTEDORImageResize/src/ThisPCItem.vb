' Builds the top-level view of five user special folders followed by every logical drive.
' GetDirectories returns these as tree nodes: DirectoryItem for the folders and DriveItem for the
' drives. GetFilesSystemInfo returns the same entries in the same order as CustomFileInfo records
' for a detail listing. Both methods read the environment again on each call, so nothing is
' cached. The node itself reports no image.
Imports System.IO

Public Class ThisPCItem
    Inherits Item

    Public Overrides Function GetDirectories() As List(Of Item)

        Dim result As List(Of Item)

        ' The capacity of 10 is only an initial size hint, and the list grows if there are more
        ' drives.
        result = New List(Of Item)(10)
        result.Add(New DirectoryItem(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)))
        result.Add(New DirectoryItem(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)))
        result.Add(New DirectoryItem(System.Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)))
        result.Add(New DirectoryItem(System.Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)))
        result.Add(New DirectoryItem(System.Environment.GetFolderPath(Environment.SpecialFolder.MyVideos)))

        ' Drive roots such as C:\ are appended after the five folders.
        Dim drives As String() = (System.Environment.GetLogicalDrives())

        For Each drive As String In drives
            result.Add(New DriveItem(drive))
        Next


        Return result

    End Function


    Public Overrides Function GetFilesSystemInfo() As List(Of CustomFileInfo)

        Dim result As List(Of CustomFileInfo)
        Dim driveDetails As DriveInfo

        result = New List(Of CustomFileInfo)(15)

        ' Each special folder's DirectoryInfo becomes a record carrying its dates and the
        ' system-folder type.
        result.Add(CustomFileInfos(New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))))
        result.Add(CustomFileInfos(New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))))
        result.Add(CustomFileInfos(New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic))))
        result.Add(CustomFileInfos(New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))))
        result.Add(CustomFileInfos(New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.MyVideos))))


        Dim drives As String() = Environment.GetLogicalDrives()

        For Each drive As String In drives
            ' No dates or size are set for drives, so those fields stay Nothing.
            driveDetails = New DriveInfo(drive)
            result.Add(New CustomFileInfo With {.FullName = driveDetails.Name, .Name = drive, .Image = GetImage(drive), .TypeName = "System Drive", .Type = FileType.Drive})
        Next

        Return result

    End Function
    Private Function CustomFileInfos(info As FileSystemInfo) As CustomFileInfo
        ' Dates are copied from the FileSystemInfo, and Size is left Nothing.
        Return New CustomFileInfo With {.Name = info.Name, .FullName = info.FullName, .DateCreated = info.CreationTime, .DateModified = info.LastWriteTime, .Image = Item.GetImage(info.FullName), .TypeName = "Windows System Folder", .Type = FileType.SystemFolder}
    End Function


    ''' <summary>
    ''' Returns Nothing and ignores assignments.
    ''' </summary>
    Public Overrides Property Image() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)

        End Set
    End Property
End Class
