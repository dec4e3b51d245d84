' Fills a DevExpress explorer-style grid with folders and files from one directory, from an
' explicit list of paths, or with the machine's drives, and supplies the thumbnails the view asks
' for. LoadPath, AddItems and LoadMyComputer each build a fresh DataTable, store it in _itemsTable
' and bind it to MainGrid. They share the IsLoadin flag, which turns away any call made while
' another load is running, and they record what is shown in _currentPath and _currentPaths. Icon
' sizing follows the view style through GetIconSizeType and GetIconSize. SendToClipboard places a
' path list on the clipboard as a shell file drop.
Imports System.IO

Partial Public Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl

    Public Sub LoadPath(path As String)
        ' A call made while any loader still has IsLoadin set returns at once without changing the
        ' grid.
        If IsLoadin = True Then Return


        ' This marker string is also what LoadMyComputer writes into _currentPath, so passing
        ' _currentPath back in redisplays the drive list.
        If path = "$$My Computer$$" Then
            LoadMyComputer()

            ' The flag is cleared here as well as inside LoadMyComputer, so a skipped inner call
            ' cannot leave it set.
            IsLoadin = False
            Return
        ElseIf path = "" AndAlso _currentPaths.Any Then
            AddItems(_currentPaths)

            IsLoadin = False
            Return
        ElseIf path = "" Then
            IsLoadin = False
            Return
        End If


        ' The flag is set only after the special cases, because LoadMyComputer and AddItems check
        ' it themselves and would return early if it were already set.
        IsLoadin = True

        ' Unlike the AddItems table, this one has no Selected column.
        Dim dtItems As New DataTable
        dtItems.Columns.Add("Name")
        dtItems.Columns.Add("Path")
        dtItems.Columns.Add("isFolder", GetType(Boolean))


        ' Folders are added only when _allowEdit is set and files only when _allowDelete is set,
        ' so folders always come before files in the table.
        If ShowHidden Then
            If _allowEdit Then
                Try

                    For Each foundFolder As String In Microsoft.VisualBasic.FileIO.FileSystem.GetDirectories(path)
                        dtItems.Rows.Add(
                                                 Microsoft.VisualBasic.FileIO.FileSystem.GetName(foundFolder), foundFolder, True)
                    Next
                Catch ex As UnauthorizedAccessException
                    ' Any failure while listing aborts the whole load, leaving the old table bound
                    ' and _currentPath unchanged; only access errors are reported to the user.
                    ShowError(GetSystemMessage("Pristup"), ex.Message)
                    IsLoadin = False
                    Return
                Catch
                    IsLoadin = False
                    Return
                End Try

            End If
            If _allowDelete Then
                Try

                    For Each foundFile As String In Microsoft.VisualBasic.FileIO.FileSystem.GetFiles(path)


                        dtItems.Rows.Add(
                                                Microsoft.VisualBasic.FileIO.FileSystem.GetName(foundFile), foundFile, False)

                    Next
                Catch ex As UnauthorizedAccessException
                    ShowError(GetSystemMessage("Pristup"), ex.Message)
                    IsLoadin = False
                    Return
                Catch
                    IsLoadin = False
                    Return
                End Try
            End If

        Else


            ' Without ShowHidden, each entry is opened as DirectoryInfo or FileInfo just to read
            ' its Hidden attribute.
            If _allowEdit Then
                Try


                    For Each foundFolder As String In Microsoft.VisualBasic.FileIO.FileSystem.GetDirectories(path)
                        Dim dirInfo As New DirectoryInfo(foundFolder)

                        If dirInfo.Attributes.HasFlag(FileAttributes.Hidden) Then
                            Continue For
                        End If
                        dtItems.Rows.Add(
                                                 Microsoft.VisualBasic.FileIO.FileSystem.GetName(foundFolder), foundFolder, True)
                    Next
                Catch ex As UnauthorizedAccessException
                    ShowError(GetSystemMessage("Pristup"), ex.Message)
                    IsLoadin = False
                    Return
                Catch
                    IsLoadin = False
                    Return
                End Try

            End If
            If _allowDelete Then
                Try

                    For Each foundFile As String In Microsoft.VisualBasic.FileIO.FileSystem.GetFiles(path)
                        Dim fileInfo As New FileInfo(foundFile)

                        If fileInfo.Attributes.HasFlag(FileAttributes.Hidden) Then
                            Continue For
                        End If
                        dtItems.Rows.Add(
                                                 Microsoft.VisualBasic.FileIO.FileSystem.GetName(foundFile), foundFile, False)
                    Next

                Catch ex As UnauthorizedAccessException
                    ShowError(GetSystemMessage("Pristup"), ex.Message)
                    IsLoadin = False
                    Return
                Catch
                    IsLoadin = False
                    Return
                End Try
            End If

        End If

        ' _currentPath changes only after both listings succeed, so it always names the folder
        ' that the grid really shows.
        _currentPath = path


        ' The previous table is cleared before the new one is bound.
        If MainGrid.DataSource IsNot Nothing Then
            MainGrid.DataSource.Clear()
        End If

        _itemsTable = dtItems
        MainGrid.DataSource = _itemsTable

        ' Column bindings are set again on every load because each load binds a new table.
        clmName.FieldName = "Name"
        clmPath.FieldName = "Path"


        MainGrid.RefreshDataSource()

        IsLoadin = False
    End Sub

    Public Sub AddItems(paths() As String)
        If IsLoadin = True Then Return


        IsLoadin = True

        ' An empty _currentPath marks list mode, as opposed to a folder or the drive list.
        _currentPath = ""

        ' Prepare the column and data.
        Dim dtItems As New DataTable
        dtItems.Columns.Add("Name")
        dtItems.Columns.Add("Path")
        dtItems.Columns.Add("isFolder", GetType(Boolean))
        ' Every row added here has Selected set to True, which clmSelect shows as a check box
        ' value.
        dtItems.Columns.Add("Selected", GetType(Boolean))

        ' Walk the paths.
        For Each path As String In paths
            ' Errors on one path, such as a missing file, are ignored so the remaining paths are
            ' still listed.
            Try

                ' File.GetAttributes works for both files and folders, so one call decides the
                ' item's kind and whether it is hidden.
                Dim atributes As FileAttributes = File.GetAttributes(path)
                Dim isFolder = atributes.HasFlag(FileAttributes.Directory)
                Dim isHidden = atributes.HasFlag(FileAttributes.Hidden)


                ' The same rules as LoadPath apply: folders need _allowEdit, files need
                ' _allowDelete, and hidden items are skipped unless ShowHidden is set.
                If ShowHidden Then
                    If _allowEdit AndAlso isFolder Then
                        dtItems.Rows.Add(
                                Microsoft.VisualBasic.FileIO.FileSystem.GetName(path), path, True, True)

                    End If

                    If _allowDelete AndAlso Not isFolder Then
                        dtItems.Rows.Add(
                       Microsoft.VisualBasic.FileIO.FileSystem.GetName(path), path, False, True)
                    End If

                Else
                    If isHidden Then Continue For

                    If _allowEdit AndAlso isFolder Then
                        dtItems.Rows.Add(
                                Microsoft.VisualBasic.FileIO.FileSystem.GetName(path), path, True, True)

                    End If

                    If _allowDelete AndAlso Not isFolder Then
                        dtItems.Rows.Add(
                                 Microsoft.VisualBasic.FileIO.FileSystem.GetName(path), path, False, True)
                    End If
                End If


            Catch ex As Exception

            End Try

        Next

        If MainGrid.DataSource IsNot Nothing Then
            MainGrid.DataSource.Clear()
        End If

        _itemsTable = dtItems
        MainGrid.DataSource = _itemsTable

        clmName.FieldName = "Name"
        clmPath.FieldName = "Path"
        clmSelect.FieldName = "Selected"

        MainGrid.RefreshDataSource()


        ' The list is kept so that LoadPath with an empty path can rebuild it later.
        _currentPaths = paths

        ' The focused row is selected again; when focus is on row 0 that row is selected, so a new
        ' list starts with its first item selected.
        If ExplorerView.FocusedRowHandle = 0 Then
            ExplorerView.SelectRow(0)
        Else
            ExplorerView.SelectRow(ExplorerView.FocusedRowHandle)
        End If

        IsLoadin = False
    End Sub

    Public Sub LoadMyComputer()
        If IsLoadin = True Then Return


        IsLoadin = True

        ' The marker is set before the drives are listed, so LoadPath can recognise this view.
        _currentPath = "$$My Computer$$"
        ' Prepare the column and data.
        Dim dtItems As New DataTable
        dtItems.Columns.Add("Name")
        dtItems.Columns.Add("Path")
        ' This isFolder column has no declared type, unlike the Boolean column used in the other
        ' loaders.
        dtItems.Columns.Add("isFolder")

        ' Each drive becomes one row flagged as a folder, with its name built from a fixed format
        ' around the drive name.
        For Each Drive As System.IO.DriveInfo In Microsoft.VisualBasic.FileIO.FileSystem.Drives
            dtItems.Rows.Add(String.Format("Lokalni disk ({0})", Drive.Name), Drive, True)
        Next

        If MainGrid.DataSource IsNot Nothing Then
            MainGrid.DataSource.Clear()
        End If

        _itemsTable = dtItems
        MainGrid.DataSource = _itemsTable

        clmName.FieldName = "Name"
        clmPath.FieldName = "Path"


        MainGrid.RefreshDataSource()

        IsLoadin = False


    End Sub

    Private Sub ShowError(sTitle As String, message As String)
        ' The alert is shown relative to the form that hosts the control.
        acAlert.Show(FindForm, sTitle, message)
    End Sub

    ''' <summary>
    ''' Returns True once the data object is on the clipboard and False if any step throws, so
    ''' callers learn of failure only through the result.
    ''' </summary>
    Public Function SendToClipboard(ByVal lEffect As ClipboardEffect, ByVal _List As String()) As Boolean

        Try


            'Set the DropEffect flag
            Dim bytMoveEffect() As Byte = New Byte(3) {
                    lEffect, 0, 0, 0
                }

            ' Create a MemoryStream from the byte array
            Dim dropEffect As Stream = New MemoryStream(4)
            ' The Windows shell reads the Preferred DropEffect format as a four-byte value, so the
            ' effect goes in the first byte and the other three stay zero.
            dropEffect.Write(bytMoveEffect, 0, bytMoveEffect.Length)

            ' Create a DataObject 
            Dim data As New DataObject
            ' With autoConvert set to True, the path array can also be read back in compatible
            ' formats.
            data.SetData(DataFormats.FileDrop, True, _List)

            ' Set the FileDrop and the DropEffect in the DataObject
            data.SetData("Preferred DropEffect", dropEffect)

            ' Empty the Clipboard
            Clipboard.Clear()

            ' Put the DataObject onto the Clipboard
            Clipboard.SetDataObject(data, True)


            ' Everything seems to be OK!
            Return True

        Catch ex As Exception
            ' Something went wrong...
            Return False
        End Try

    End Function

#Region "Move to DLL"

    ''' <summary>
    ''' Holds the table most recently bound to MainGrid; each of the three loaders replaces it.
    ''' </summary>
    Dim _itemsTable As DataTable



#End Region

#Region "UI old control"

    ''' <summary>
    ''' Get thumb bitmap from path
    ''' </summary>
    ''' <param name="fullName">Path</param>
    ''' <returns>Icon image</returns>
    ''' <remarks></remarks>
    Protected Function GetImage(fullName As String) As Image

        ' For example, the Medium style gives icon type Large and size 64x64, and the Content
        ' style gives type Medium and size 32x32.
        Dim iconSizeType As DevExpress.Utils.Helpers.IconSizeType = GetIconSizeType()
        Dim s As Size = GetIconSize()

        Dim _img As Image = Nothing
        ' Every named style requests the image the same way; any other style leaves _img as
        ' Nothing, and Nothing is returned.
        Select Case ExplorerView.OptionsView.Style
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Small, DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.List
                _img = DevExpress.Utils.Helpers.FileSystemHelper.GetImage(fullName, iconSizeType, s)

            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Medium
                _img = DevExpress.Utils.Helpers.FileSystemHelper.GetImage(fullName, iconSizeType, s)

            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Large
                _img = DevExpress.Utils.Helpers.FileSystemHelper.GetImage(fullName, iconSizeType, s)

            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.ExtraLarge
                _img = DevExpress.Utils.Helpers.FileSystemHelper.GetImage(fullName, iconSizeType, s)

            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Tiles, DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Content, DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Default
                _img = DevExpress.Utils.Helpers.FileSystemHelper.GetImage(fullName, iconSizeType, s)

            Case Else

        End Select

        ' If the helper's image does not match the expected size, the icon from
        ' NativeMethods.GetFileIcon for the same size type is used instead.
        If _img IsNot Nothing AndAlso _img.Size <> s Then
            Dim ico As Icon = NativeMethods.GetFileIcon(fullName, GetIconSizeType())

            _img = ico.ToBitmap

            Return _img
        End If

        Return _img

    End Function


    ''' <summary>
    ''' List and Small map to Small, Content and Tiles to Medium, ExtraLarge to ExtraLarge, and
    ''' Large, Medium and every other style to Large.
    ''' </summary>
    Private Function GetIconSizeType() As DevExpress.Utils.Helpers.IconSizeType
        Select Case ExplorerView.OptionsView.Style
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Large
                Return DevExpress.Utils.Helpers.IconSizeType.Large
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.ExtraLarge
                Return DevExpress.Utils.Helpers.IconSizeType.ExtraLarge
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.List
                Return DevExpress.Utils.Helpers.IconSizeType.Small
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Small
                Return DevExpress.Utils.Helpers.IconSizeType.Small
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Medium
                Return DevExpress.Utils.Helpers.IconSizeType.Large
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Content
                Return DevExpress.Utils.Helpers.IconSizeType.Medium
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Tiles
                Return DevExpress.Utils.Helpers.IconSizeType.Medium
            Case Else
                Return DevExpress.Utils.Helpers.IconSizeType.Large
        End Select
    End Function

    ''' <summary>
    ''' The resulting sizes are Small 16x16, Medium 32x32 and ExtraLarge 256x256; the Large type
    ''' becomes 96x96 for the Large style and 64x64 otherwise.
    ''' </summary>
    Private Function GetIconSize() As Size
        Select Case GetIconSizeType()
            Case DevExpress.Utils.Helpers.IconSizeType.Medium
                Return New Size(32, 32)
            Case DevExpress.Utils.Helpers.IconSizeType.Small
                Return New Size(16, 16)
            Case DevExpress.Utils.Helpers.IconSizeType.ExtraLarge
                Return New Size(256, 256)
            Case DevExpress.Utils.Helpers.IconSizeType.Large
                ' The Large icon type is shared by the Medium, Large and Default styles, so the style
                ' picks 64x64 or 96x96; Default is the same as Medium.
                If ExplorerView.OptionsView.Style = DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Medium Then

                    Return New Size(64, 64)
                End If
                If ExplorerView.OptionsView.Style = DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Large Then

                    Return New Size(96, 96)
                End If
                Return New Size(64, 64)
            Case Else
                Return New Size(96, 96)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Only the Large style's image size is changed, and any exception while setting it is ignored.
    ''' </summary>
    Private Sub ApplyIconSize(value As Size)
        Try

            ExplorerView.OptionsViewStyles.Large.ImageSize = value
        Catch ex As Exception

        End Try

    End Sub

    Private Sub OnThumbnailImageNeeded(sender As Object, e As DevExpress.Utils.ThumbnailImageEventArgs) Handles ExplorerView.GetThumbnailImage
        Try
            ' A negative index means the view row has no data row behind it, so no thumbnail is
            ' supplied.
            If e.DataSourceIndex < 0 Then Return

            Dim filePath As String = ""
            ' With a row filter active, the index refers to the filtered rows, so the filtered
            ' view is copied into a table and indexed there; column 1 is Path.
            If DataSource.DefaultView.RowFilter = "" Then
                filePath = CStr(DataSource.Rows(e.DataSourceIndex)(1))
            Else
                filePath = CStr(DataSource.DefaultView.ToTable().Rows(e.DataSourceIndex)(1))
            End If

            If MainGrid.DataSource Is Nothing Then Return

            e.ThumbnailImage = GetThumb(filePath)
        Catch ex As Exception
            ' On any failure, a square placeholder filled with WhiteSmoke is returned, its side
            ' taken from the current icon width.
            Dim placeholder As New Bitmap(GetIconSize().Width, GetIconSize().Width)

            Using g As Graphics = Graphics.FromImage(placeholder), brush As New SolidBrush(Color.WhiteSmoke)
                g.FillRectangle(brush, New Rectangle(0, 0, placeholder.Width, placeholder.Height))
            End Using

            e.ThumbnailImage = placeholder
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Reload view, clear cache
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshThumb()
        ' Clearing the cache makes the view raise GetThumbnailImage again, so
        ' OnThumbnailImageNeeded supplies fresh images.
        ExplorerView.ClearAsyncImageLoadCache()

    End Sub


End Class
