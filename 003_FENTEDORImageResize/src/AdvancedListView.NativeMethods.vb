' Adds user commands, native shell icon lookup and a SQLite thumbnail cache to the
' AdvancedListView explorer grid. The selection, open, copy, hide and move-to-window handlers all
' act on the items selected in ExplorerView. Several of them, and RemoveItem and ListItems, find a
' row by its value in the CurrentColumns.PathColumn field of DataSource. The nested NativeMethods
' class turns a file path into an index or icon from the shell's system image list.
' LoadThumbnailFromDb and ClearThumbDb share one lazily created connection in _databaseConnection,
' and each opens it again whenever it is not open.
Imports System.ComponentModel
Imports System.IO
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.WinExplorer
Imports DevExpress.XtraGrid.Views.WinExplorer.ViewInfo
Imports Magick
Imports Svg
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports FENTEDOR.ImageTools

Partial Public Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl


    ''' <summary>
    ''' Marks each selected item hidden through ShowHide(False), then reloads CurrentPath so the
    ''' grid is rebuilt from the changed state rather than edited row by row. With nothing selected
    ''' it only shows an error.
    ''' </summary>
    Private Sub HideSelectedItems(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiShowItem.ItemClick
        If NumberOfSelection < 1 Then
            ShowError("Not selection", "There is not any selection")
            Exit Sub
        End If
        For Each it As AdvancedListViewItem In SelectedItems
            it.ShowHide(False)
        Next
        LoadPath(CurrentPath)
    End Sub
    Public Sub SelectAllItems()
        ExplorerView.SelectAll()
    End Sub
    Public Sub SelectInverse()
        ' Treats 0 to RowCount-1 as row handles and flips each one, so selected rows end up
        ' unselected and the rest end up selected.
        For idx As Integer = 0 To ExplorerView.RowCount - 1
            ExplorerView.InvertRowSelection(idx)
        Next
    End Sub
    Public Sub ClearSelection()
        ExplorerView.ClearSelection()
    End Sub
    ''' <summary>
    ''' A single selected folder is browsed in place when ExploreFolders is True, and otherwise
    ''' opened like a file. With several items selected, each is opened and none is browsed.
    ''' File.GetAttributes throws for a path that no longer exists, and the empty Catch turns that
    ''' into a double-click that does nothing.
    ''' </summary>
    Private Sub OpenSelectedItems(ByVal sender As Object, ByVal e As EventArgs) Handles ExplorerView.DoubleClick
        Try
            If NumberOfSelection = 1 Then
                'Is path...
                If File.GetAttributes(SelectedItem.Path()).HasFlag(FileAttributes.Directory) Then
                    If ExploreFolders Then
                        LoadPath(SelectedItem.Path())
                    Else
                        SelectedItem.Open(False)
                    End If
                Else
                    SelectedItem.Open(False)
                End If
            ElseIf NumberOfSelection > 1 Then
                For idx = 0 To SelectedItems.Count - 1
                    SelectedItems(idx).Open(False)
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

#Region "API Code's"

    Partial Public Class NativeMethods
        ''' <summary>
        ''' Byte size of SHFILEINFO, in the form the native calls expect as their cbFileInfo
        ''' argument.
        ''' </summary>
        Public Shared cbFileInfo As Integer = Marshal.SizeOf(GetType(SHFILEINFO))

        <DllImport("shell32.dll")>
        Public Shared Function SHGetFileInfo(pszPath As String, dwFileAttributes As Integer, ByRef psfi As NativeMethods.SHFILEINFO, cbFileInfo As Integer, uFlags As Integer) As IntPtr
        End Function

        Private Const TransparentIconFlag As UInteger = &H1
        Private Const DefaultIconFlags As UInteger = &H20
        Private Shared _imageListCache As NativeMethods.IImageList = Nothing

        ''' <summary>
        ''' Bound to shell32 ordinal 727 like GetImageListInterface. This overload returns the image
        ''' list as a raw pointer, while the other has the marshaller wrap it in the IImageList
        ''' interface.
        ''' </summary>
        <DllImport("shell32.dll", EntryPoint:="#727")>
        Public Shared Function SHGetImageList(ByVal iImageList As Integer, ByRef riid As Guid, ByRef ppv As IntPtr) As Integer

        End Function

        <DllImport("user32.dll")>
        Private Shared Function SendMessage(ByVal p0 As IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As IntPtr) As IntPtr

        End Function
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function DestroyIcon(ByVal handle As IntPtr) As Boolean

        End Function
        <DllImport("uxtheme.dll", CharSet:=CharSet.Unicode)>
        Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer

        End Function
        <DllImport("shell32.dll", EntryPoint:="#727")>
        Private Shared Function GetImageListInterface(ByVal iImageList As Integer, ByRef riid As Guid, ByRef ppv As NativeMethods.IImageList) As Integer

        End Function
        <DllImport("gdi32.dll")>
        Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean

        End Function


        ' Define ImageList COM Interface
        <ComImport(), Guid("46EB5926-582E-4017-9FDF-E8998DAA0950"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
        Private Interface IImageList
            <PreserveSig()>
            Function Add(ByVal hbmImage As IntPtr, ByVal hbmMask As IntPtr, ByRef pi As Integer) As Integer

            <PreserveSig()>
            Function ReplaceIcon(ByVal i As Integer, ByVal hicon As System.IntPtr, ByRef pi As Integer) As Integer

            <PreserveSig()>
            Function SetOverlayImage(ByVal iImage As Integer, ByVal iOverlay As Integer) As Integer

            <PreserveSig()>
            Function Replace(ByVal i As Integer, ByVal hbmImage As IntPtr, ByVal hbmMask As IntPtr) As Integer

            <PreserveSig()>
            Function AddMasked(ByVal hbmImage As IntPtr, ByVal crMask As Integer, ByRef pi As Integer) As Integer

            <PreserveSig()>
            Function Draw(ByRef pimldp As NativeMethods.ImageListDrawParams) As Integer

            <PreserveSig()>
            Function Remove(ByVal i As Integer) As Integer

            <PreserveSig()>
            Function GetIcon(ByVal i As Integer, ByVal flags As Integer, ByRef picon As IntPtr) As Integer

            <PreserveSig()>
            Function GetImageInfo(ByVal i As Integer, ByRef pImageInfo As NativeMethods.IconCacheEntry) As Integer

            <PreserveSig()>
            Function Copy(ByVal iDst As Integer, ByVal punkSrc As NativeMethods.IImageList, ByVal iSrc As Integer, ByVal uFlags As Integer) As Integer

            <PreserveSig()>
            Function Merge(ByVal i1 As Integer, ByVal punk2 As NativeMethods.IImageList, ByVal i2 As Integer, ByVal dx As Integer, ByVal dy As Integer, ByRef riid As Guid, ByRef ppv As IntPtr) As Integer

            <PreserveSig()>
            Function Clone(ByRef riid As Guid, ByRef ppv As IntPtr) As Integer

            <PreserveSig()>
            Function GetImageRect(ByVal i As Integer, ByRef prc As NativeMethods.IconData) As Integer

            <PreserveSig()>
            Function GetIconSize(ByRef cx As Integer, ByRef cy As Integer) As Integer

            <PreserveSig()>
            Function SetIconSize(ByVal cx As Integer, ByVal cy As Integer) As Integer

            <PreserveSig()>
            Function GetImageCount(ByRef pi As Integer) As Integer

            <PreserveSig()>
            Function SetImageCount(ByVal uNewCount As Integer) As Integer

            <PreserveSig()>
            Function SetBkColor(ByVal clrBk As Integer, ByRef pclr As Integer) As Integer

            <PreserveSig()>
            Function GetBkColor(ByRef pclr As Integer) As Integer

            <PreserveSig()>
            Function BeginDrag(ByVal iTrack As Integer, ByVal dxHotspot As Integer, ByVal dyHotspot As Integer) As Integer

            <PreserveSig()>
            Function EndDrag() As Integer

            <PreserveSig()>
            Function DragEnter(ByVal hwndLock As IntPtr, ByVal x As Integer, ByVal y As Integer) As Integer

            <PreserveSig()>
            Function DragLeave(ByVal hwndLock As IntPtr) As Integer

            <PreserveSig()>
            Function DragMove(ByVal x As Integer, ByVal y As Integer) As Integer

            <PreserveSig()>
            Function SetDragCursorImage(ByRef punk As NativeMethods.IImageList, ByVal iDrag As Integer, ByVal dxHotspot As Integer, ByVal dyHotspot As Integer) As Integer

            <PreserveSig()>
            Function DragShowNolock(ByVal fShow As Integer) As Integer

            <PreserveSig()>
            Function GetDragImage(ByRef ppt As Point, ByRef pptHotspot As Point, ByRef riid As Guid, ByRef ppv As IntPtr) As Integer

            <PreserveSig()>
            Function GetItemFlags(ByVal i As Integer, ByRef dwFlags As Integer) As Integer

            <PreserveSig()>
            Function GetOverlayImage(ByVal iOverlay As Integer, ByRef piIndex As Integer) As Integer
        End Interface

        Public Const FILE_ATTRIBUTE_READONLY As Integer = &H1

        Public Const FILE_ATTRIBUTE_HIDDEN As Integer = &H2

        Public Const FILE_ATTRIBUTE_SYSTEM As Integer = &H4

        Public Const FILE_ATTRIBUTE_DIRECTORY As Integer = &H10

        Public Const FILE_ATTRIBUTE_ARCHIVE As Integer = &H20

        Public Const FILE_ATTRIBUTE_NORMAL As Integer = &H80

        Public Const FILE_ATTRIBUTE_TEMPORARY As Integer = &H100

        Public Const FILE_ATTRIBUTE_COMPRESSED As Integer = &H800

        <StructLayout(LayoutKind.Sequential)>
        Private Structure IconData
            Public Left As Integer
            Public Top As Integer
            Public Right As Integer
            Public Bottom As Integer
        End Structure

        ''' <summary>
        ''' VB structures are laid out sequentially by default, so these fields must stay in native
        ''' order for IImageList.Draw to read them correctly.
        ''' </summary>
        Private Structure ImageListDrawParams
            Public CbSize As Integer
            Public ImageListHandle As System.IntPtr
            Public ImageIndex As Integer
            Public DestinationDc As System.IntPtr
            Public X As Integer
            Public Y As Integer
            Public Dx As Integer
            Public Dy As Integer
            Public Cx As Integer
            Public Cy As Integer
            Public XBitmap As Integer
            Public YBitmap As Integer
            Public BackgroundColor As Integer
            Public ForegroundColor As Integer
            Public Style As Integer
            Public RasterOperation As Integer
            Public State As Integer
        End Structure

        ''' <summary>
        ''' Returns the system image list index that SHGetFileInfo writes into iIcon. A zero return
        ''' handle means failure and yields 0, which cannot be told apart from a real index of 0.
        ''' </summary>
        Public Shared Function GetIconIndex(filePath As String) As Integer
            Dim sh As New NativeMethods.SHFILEINFO()
            Dim imgListI As IntPtr = SHGetFileInfo(filePath, 0, sh, Marshal.SizeOf(sh), 20480)
            If imgListI <> IntPtr.Zero Then
                Return sh.iIcon
            End If
            Return 0
        End Function
        ''' <summary>
        ''' mode is passed straight through as the image list selector, so the same file can be
        ''' looked up in different system image lists. The returned index is sh.iIcon whether or not
        ''' an icon handle was obtained. It stays 0 only when the image list interface cannot be
        ''' obtained.
        ''' </summary>
        Public Shared Function GetFileIconIndex(filePath As String, mode As Integer) As Integer
            Dim index As Integer = 0
            Dim sh As New NativeMethods.SHFILEINFO()
            SHGetFileInfo(filePath, 0, sh, Marshal.SizeOf(sh), 20480)
            Dim IID_IImageList As New Guid("46EB5926-582E-4017-9FDF-E8998DAA0950")
            Dim iml As IImageList = Nothing
            GetImageListInterface(mode, IID_IImageList, iml)
            If iml IsNot Nothing Then
                Dim hIcon As IntPtr = IntPtr.Zero
                iml.GetIcon(sh.iIcon, DefaultIconFlags, hIcon)
                index = sh.iIcon
                DestroyIcon(hIcon)
            End If
            Return index
        End Function
        ''' <summary>
        ''' Looks up the file's icon index, fetches the icon from the image list chosen by mode, and
        ''' returns a managed Icon. It returns Nothing if no image list is obtained or any step
        ''' throws, for example when GetIcon leaves hIcon at zero and Icon.FromHandle rejects it.
        ''' </summary>
        Public Shared Function GetFileIcon(filePath As String, mode As Integer) As Icon
            Try
                Dim obj As Icon = Nothing
                Dim shfi As New NativeMethods.SHFILEINFO()
                SHGetFileInfo(filePath, 0, shfi, Marshal.SizeOf(shfi), 20480)

                Dim IID_IImageList As New Guid("46EB5926-582E-4017-9FDF-E8998DAA0950")
                Dim iml As IImageList = Nothing
                GetImageListInterface(mode, IID_IImageList, iml)

                If iml IsNot Nothing Then
                    Dim hIcon As IntPtr = IntPtr.Zero
                    iml.GetIcon(shfi.iIcon, DefaultIconFlags, hIcon)

                    ' Icon.FromHandle does not take ownership of the handle, so the icon is cloned
                    ' into its own copy first. DestroyIcon can then free the native handle without
                    ' invalidating obj.
                    obj = DirectCast(Icon.FromHandle(hIcon).Clone(), Icon)
                    DestroyIcon(hIcon)

                    ' Converting to a bitmap shows whether the icon arrived with a full alpha
                    ' channel. The temporary bitmap is disposed at once.
                    Dim iconPixelFormat As PixelFormat
                    Using bmp As Bitmap = obj.ToBitmap
                        iconPixelFormat = bmp.PixelFormat
                    End Using
                    ' Any icon that is not 32bpp ARGB is discarded and fetched again with
                    ' TransparentIconFlag instead of DefaultIconFlags. The same clone-then-destroy
                    ' order is kept for the second handle.
                    If iconPixelFormat <> PixelFormat.Format32bppArgb Then
                        obj.Dispose()
                        iml.GetIcon(shfi.iIcon, TransparentIconFlag, hIcon)
                        obj = DirectCast(Icon.FromHandle(hIcon).Clone(), Icon)
                        DestroyIcon(hIcon)
                    End If
                End If

                Return obj
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class
#End Region

    ''' <summary>
    ''' Returns the cached thumbnail for path at the current icon size, or Nothing when
    ''' ThumbnailDbPath is empty, no row matches, or anything fails.
    ''' </summary>
    Public Function LoadThumbnailFromDb(path As String) As Image
        Try
            If ThumbnailDbPath = "" Then
                Return Nothing
            End If
            ' The shared connection is created on first use and reused afterwards. ClearThumbDb
            ' replaces it with a new connection.
            If _databaseConnection Is Nothing Then
                _databaseConnection = New SQLiteConnection($"DataSource={ThumbnailDbPath}")
            End If
            If _databaseConnection.State <> ConnectionState.Open Then _databaseConnection.Open()
            ' Rows are filtered by FileId equal to the current icon width, so each size has its
            ' own thumbnails. For example, a width of 96 gives "WHERE a.FileId=96 AND
            ' a.Path=@path". The path is bound as a parameter rather than placed in the SQL text.
            Dim command As New SQLiteCommand($"SELECT a.* FROM thumbnails a WHERE a.FileId={GetIconSize().Width} AND a.Path=@path", _databaseConnection)
            command.Parameters.AddWithValue("@path", path)
            Dim Ret As Image = Nothing
            Try
                ' Result blocks until the asynchronous reader is ready, so this method stays
                ' synchronous for its callers.
                Using dr As Common.DbDataReader = command.ExecuteReaderAsync.Result
                If dr.HasRows Then
                    ' Only the first matching row is used. Its third column (index 2) is read as
                    ' the image bytes.
                    dr.Read()
                    Ret = Convertor.ImageFromByte(CType(dr.GetValue(2), Byte()))
                Else
                End If
                End Using
            Catch ex As Exception
                ' Query or decoding errors are written to the debug output and leave Ret as
                ' Nothing. The command is disposed in every case.
                Debug.WriteLine(ex.Message)
            Finally
                command.Dispose()
            End Try

            Return Ret
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Creates the database file if it is missing, then empties the cache on a new shared
    ''' connection. Errors are only written to the debug output.
    ''' </summary>
    Public Sub ClearThumbDb()
        Try
            If Not FileIO.FileSystem.FileExists(ThumbnailDbPath) Then
                SQLiteConnection.CreateFile(ThumbnailDbPath)
            End If
            Try
                ' A new connection always replaces the shared one. Any connection opened by an
                ' earlier lookup is closed first.
                If _databaseConnection IsNot Nothing Then _databaseConnection.Dispose()
                _databaseConnection = New SQLiteConnection($"DataSource={ThumbnailDbPath}")
            Catch ex As Exception
            End Try
            If _databaseConnection.State <> ConnectionState.Open Then _databaseConnection.Open()
            Dim dt As DataTable = _databaseConnection.GetSchema("Tables")
            For Each row As DataRow In dt.Rows
                ' Only tables whose names start with "thumbnail_" are dropped. The "thumbnails"
                ' table used for lookups is emptied instead.
                If row("TABLE_NAME").ToString().StartsWith("thumbnail_") Then
                    ' Any "]" in a table name is doubled so the name stays inside its brackets.
                    ' For example, thumbnail_a]b becomes [thumbnail_a]]b].
                    Dim command As New SQLiteCommand($"drop table [{row("TABLE_NAME").ToString().Replace("]", "]]")}]", _databaseConnection)
                    command.ExecuteNonQuery()
                ElseIf row("TABLE_NAME").ToString() = "thumbnails" Then
                    Using command As New SQLiteCommand("delete from [thumbnails]", _databaseConnection)
                        command.ExecuteNonQuery()
                    End Using
                End If
            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Makes the path column never match find-panel text. Every other column keeps its default
    ''' search behaviour.
    ''' </summary>
    Private Sub ExcludePathColumnFromSearch(ByVal sender As Object, ByVal e As QueryIsSearchColumnEventArgs)
        If e.FieldName = CurrentColumns.PathColumn.FieldName Then e.IsSearchColumn = False
    End Sub
    Private Sub OnExplorerKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ExplorerView.KeyDown
        ' Fires only when Ctrl is the sole modifier, so Ctrl+Shift+A does not select all. It
        ' reuses the SelectAllCommand handler with empty arguments.
        If e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control Then
            SelectAllCommand(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Removes every move-to-window button from the bar manager. The loop counts down so the
    ''' indices not yet visited stay valid as links disappear from the menu.
    ''' </summary>
    Public Sub ClearMoveToItems()
        For idx As Integer = mnuMoveToWindow.ItemLinks.Count - 1 To 0 Step -1
            bmTasks.Items.Remove(mnuMoveToWindow.ItemLinks(idx).Item)
        Next
    End Sub
    ''' <summary>
    ''' The window id travels in the button's Tag. OnMoveToWindowClicked passes the clicked item on
    ''' as the event sender, so a listener can read the id back from it.
    ''' </summary>
    Public Sub AddMoveToWindow(id As Integer, title As String, img As Image)
        Dim btn As New BarButtonItem() With {.Caption = title, .Tag = id}
        btn.ImageOptions.Image = img
        AddHandler btn.ItemClick, AddressOf OnMoveToWindowClicked
        mnuMoveToWindow.AddItem(btn)
    End Sub
    ''' <summary>
    ''' Raises ContextMenuCommand with the selected items and the MoveToWindow command, but only
    ''' when something is selected. Otherwise it shows an error.
    ''' </summary>
    Private Sub OnMoveToWindowClicked(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If NumberOfSelection < 1 Then
            ShowError("Not selection", "There is not any selection")
            Exit Sub
        End If
        RaiseEvent ContextMenuCommand(e.Item, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.MoveToWindow))
    End Sub
    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles ExplorerView.SelectionChanged
        RaiseEvent SelectionChanged(Me, New EventArgs())
    End Sub
    ''' <summary>
    ''' Ticks the menu check that matches ViewMode each time the view-mode menu opens. Default and
    ''' Medium both tick chkMedium. IsLoadin is True while the check is set and False afterwards.
    ''' </summary>
    Private Sub SyncViewModeChecks(sender As Object, e As EventArgs) Handles mnuViewMode.Popup
        IsLoadin = True
        Select Case ViewMode
            Case WinExplorerViewStyle.Content
                chkContent.Checked = True
            Case WinExplorerViewStyle.Default
                chkMedium.Checked = True
            Case WinExplorerViewStyle.ExtraLarge
                chkExtraLarge.Checked = True
            Case WinExplorerViewStyle.Large
                chkLarge.Checked = True
            Case WinExplorerViewStyle.List
                chkList.Checked = True
            Case WinExplorerViewStyle.Medium
                chkMedium.Checked = True
            Case WinExplorerViewStyle.Small
                chkSmall.Checked = True
            Case WinExplorerViewStyle.Tiles
                chkTile.Checked = True
        End Select
        IsLoadin = False
    End Sub

    Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRefresh.ItemClick
        RefreshItems()
    End Sub

    ''' <summary>
    ''' Builds a tooltip for the item under the mouse from its text and description columns, joined
    ''' by a line break. No tooltip appears if the view has no description column or the pointer is
    ''' not over an item.
    ''' </summary>
    Private Sub ShowItemTooltip(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        Dim grid As GridControl = TryCast(e.SelectedControl, GridControl)
        If grid Is Nothing Then
            Return
        End If
        Dim view As WinExplorerView = TryCast(grid.GetViewAt(e.ControlMousePosition), WinExplorerView)
        If view Is Nothing Then
            Return
        End If
        If view.ColumnSet.DescriptionColumn Is Nothing Then
            Return
        End If
        Dim hi As WinExplorerViewHitInfo = view.CalcHitInfo(e.ControlMousePosition)
        If hi.InItem Then
            Dim description As String = view.GetRowCellDisplayText(hi.RowHandle, view.ColumnSet.DescriptionColumn)
            Dim Title As String = view.GetRowCellDisplayText(hi.RowHandle, view.ColumnSet.TextColumn)
            Dim text As String = $"{Title}{vbCrLf}{description}"
            ' The row handle is the tooltip's identifying object, so moving from one item to
            ' another produces a separate tooltip.
            Dim id As Object = hi.RowHandle
            e.Info = New DevExpress.Utils.ToolTipControlInfo(id, text)
            e.Info.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        End If
    End Sub

    ''' <summary>
    ''' Copies the single selected item's content to the clipboard. Text is copied for .txt, .css,
    ''' .cs and .js, and an image is copied for .tif, .bmp and .jpg. Folder links, other extensions
    ''' and multiple selections do nothing. EndsWith is case-sensitive here, so an extension such as
    ''' .TXT copies nothing. Read or load errors are swallowed.
    ''' </summary>
    Private Sub CopyItemToClipboard(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCopyContent.ItemClick
        Try

            If NumberOfSelection = 1 Then
                If Not SelectedItem.IsFolderLink Then
                    If SelectedItem.BaseItemExtension.EndsWith(".txt") OrElse SelectedItem.BaseItemExtension.EndsWith(".css") OrElse SelectedItem.BaseItemExtension.EndsWith(".cs") OrElse SelectedItem.BaseItemExtension.EndsWith(".js") Then
                        Dim allText As String = FileIO.FileSystem.ReadAllText(SelectedItem.BaseLinkPath)
                        Clipboard.SetText(allText)
                    ElseIf SelectedItem.BaseItemExtension.EndsWith(".tif") OrElse SelectedItem.BaseItemExtension.EndsWith(".bmp") OrElse SelectedItem.BaseItemExtension.EndsWith(".jpg") Then
                        Dim img = ImageCodes.LoadImage(SelectedItem.BaseLinkPath)
                        Clipboard.SetImage(img)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Scans from the last row down and removes only the first match it finds, so if several rows
    ''' share the path, the last one is removed.
    ''' </summary>
    Public Sub RemoveItem(path As String)
        For idx As Integer = DataSource.Rows.Count - 1 To 0 Step -1
            If DataSource.Rows(idx)(CurrentColumns.PathColumn.FieldName) = path Then
                DataSource.Rows.RemoveAt(idx)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Wraps each DataSource row as an AdvancedListViewItem built from its path and row index, in
    ''' row order. The list starts with zero capacity and grows as items are added.
    ''' </summary>
    Public Function ListItems() As List(Of AdvancedListViewItem)
        Dim lstOut As New List(Of AdvancedListViewItem)() With {.Capacity = 0}

        For idx As Integer = 0 To DataSource.Rows.Count - 1
            lstOut.Add(New AdvancedListViewItem(CStr(DataSource.Rows(idx)(CurrentColumns.PathColumn.FieldName)), idx))
        Next

        Return lstOut
    End Function
    ''' <summary>
    ''' Returns 0 instead of failing when DataSource is Nothing or reading it throws.
    ''' </summary>
    Public Function ItemCount() As Integer
        Try
            If DataSource Is Nothing Then
                Return 0
            End If
            Return DataSource.Rows.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' A click that lands outside any item clears the selection. The hit test uses the mouse
    ''' position converted to this control's client coordinates.
    ''' </summary>
    Private Sub ClearSelectionOnEmptyClick(sender As Object, e As EventArgs) Handles ExplorerView.Click
        Dim view As WinExplorerView = ExplorerView
        Dim mousePoint As Point = PointToClient(Control.MousePosition)
        Dim hitInfo As WinExplorerViewHitInfo = view.CalcHitInfo(mousePoint)
        If Not hitInfo.InItem Then
            view.ClearSelection()
        End If
    End Sub
End Class
