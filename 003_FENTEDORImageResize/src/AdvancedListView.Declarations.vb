' The AdvancedListView types and members its other parts share.
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.WinExplorer
Imports FENTEDOR.ImageTools

Public Enum ExplorerModes
    None
    EdoWindow
    Desktop
    Library
    QuickLaunch
    Search
End Enum

Public Enum ExplorerCommand
    AddItem
    RemoveItem
    AddToBasket
    NewFolder
    AdvancedNewFolder
    BatchNewFolder
    ApplyStructure
    SaveFolderStructure
    MoveToWindow
End Enum

''' <summary>
''' The shell's "Preferred DropEffect" values.
''' </summary>
Public Enum ClipboardEffect As Byte
    Copy = 1
    Move = 2
End Enum

Public Delegate Sub ContextMenuCommandEventHandler(sender As Object, e As ContextMenuEventArgs)
Public Delegate Sub ContextMenuBeforePopupEventHandler(sender As Object, e As EventArgs)
Public Delegate Sub SelectionChangedEventHandler(sender As Object, e As EventArgs)
Public Delegate Sub ViewStyleChangesEventHandler(sender As Object, e As EventArgs)

Partial Public Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' The extensions whose thumbnails are decoded from the image itself.
    ''' </summary>
    Private ReadOnly ImageExt As String() = {".png", ".jpeg", ".jpg", ".gif", ".bmp", ".ico", ".tif", ".tiff", ".webp", ".heic", ".heif"}

    Private ReadOnly Property CurrentColumns As (NameColumn As GridColumn, PathColumn As GridColumn)
        Get
            Return (clmName, clmPath)
        End Get
    End Property

    ''' <summary>
    ''' Shows the items in the given style with icons of its size; raises ViewStyleChanges when
    ''' notify is set.
    ''' </summary>
    Public Sub SetView(style As WinExplorerViewStyle, notify As Boolean)
        ExplorerView.OptionsView.Style = style
        ApplyIconSize(GetIconSize())
        RefreshThumb()
        If notify Then RaiseEvent ViewStyleChanges(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Lists the current folder, or the current set of items, again.
    ''' </summary>
    Public Sub RefreshItems()
        LoadPath(CurrentPath)
        RefreshThumb()
    End Sub

    Private Function GetSystemMessage(key As String) As String
        Select Case key
            Case "Pristup"
                Return "Access denied"
            Case Else
                Return key
        End Select
    End Function

    ''' <summary>
    ''' Keeps a thumbnail in the cache database that LoadThumbnailFromDb reads; does nothing while
    ''' ThumbnailDbPath is empty, and a failed save only means it is made again next time.
    ''' </summary>
    Public Sub SaveThumbnail(path As String, thumb As Image)
        Try
            If ThumbnailDbPath = "" Then Return
            If _databaseConnection Is Nothing Then _databaseConnection = New SQLiteConnection($"DataSource={ThumbnailDbPath}")
            If _databaseConnection.State <> ConnectionState.Open Then _databaseConnection.Open()
            Dim command As New SQLiteCommand("CREATE TABLE IF NOT EXISTS thumbnails (FileId INTEGER, Path TEXT, Thumb BLOB); INSERT INTO thumbnails VALUES (@size, @path, @thumb)", _databaseConnection)
            command.Parameters.AddWithValue("@size", GetIconSize().Width)
            command.Parameters.AddWithValue("@path", path)
            command.Parameters.AddWithValue("@thumb", Convertor.ByteFromImage(thumb))
            command.ExecuteNonQuery()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    Partial Public Class NativeMethods

        <StructLayout(LayoutKind.Sequential)>
        Public Structure SHFILEINFO
            Public hIcon As IntPtr
            Public iIcon As Integer
            Public dwAttributes As Integer
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
        End Structure

        ''' <summary>
        ''' The image list's IMAGEINFO.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)>
        Private Structure IconCacheEntry
            Public ImageBitmap As IntPtr
            Public MaskBitmap As IntPtr
            Public Unused1 As Integer
            Public Unused2 As Integer
            Public Bounds As IconData
        End Structure

    End Class

End Class
