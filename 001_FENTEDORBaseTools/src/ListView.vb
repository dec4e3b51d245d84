' A Windows Forms list view that browses a drive, a folder, the list of drives ("@THISPC@") or a
' given set of paths, showing each entry with a shell icon or a generated thumbnail. Every item
' keeps its full path in Tag, or in the itms array in virtual mode. Icon indices come from the
' shell's system image lists through the nested NativeMethods wrappers, while thumbnails are built
' by GetThumbnail, ImageMagick or PDF rendering, added to the shared imList and cached in a SQLite
' table keyed by path and image width. CheckThumbDatabase has to open thumbConnection before
' LoadThumbnailFromDb or SaveThumbnail can use it, and the add methods call it first. Thumbnail
' passes run on a background STA thread that changes the list only through Invoke, and the
' CancelSearch and ContinueSearching flags let a newer load or a cancel stop a running loop.
Imports System.Data.SQLite
Imports System.IO
Imports ImageMagick
Imports System.Runtime.InteropServices
Imports FENTEDOR.ImageTools
''' <summary>
''' Item text and Tag both start out as the full path, so the path helpers below read Tag and never
''' the display text, which AddRange may prefix with product information.
''' </summary>
Public Class ListView : Inherits Windows.Forms.ListView
    ''' <summary>
    ''' Holds the thumbnails and icon bitmaps used when LoadThumbnail is on. Each item's ImageIndex
    ''' is set to Count - 1 right after an Add, so clearing this list leaves every such index
    ''' pointing at images that are gone until the list is filled again in the same order.
    ''' </summary>
    Public imList As New ImageList
    ''' <summary>
    ''' Holds the one "Selected" marker shown as the state image. SetImageLists reshapes it into a
    ''' strip 3 pixels wide and 2 pixels shorter than the thumbnails.
    ''' </summary>
    Dim mStateImageList As New ImageList

    ''' <summary>
    ''' Set to True when AddItem, AddRange or AddRangeSimple starts and set back to False just
    ''' before their loops. A loop or thumbnail pass that finds it True knows another load has begun
    ''' since it started, and stops.
    ''' </summary>
    Dim ContinueSearching As Boolean
    ''' <summary>
    ''' Set by Cancel and ClearItems and reset to False when a new add begins. It is checked by the
    ''' add loops, RefreshIcons and the thumbnail pass.
    ''' </summary>
    Dim CancelSearch As Boolean
    ''' <summary>
    ''' occurs when the current path of the listview changes
    ''' </summary>
    Public Event CurrentPathChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' SetWindowTheme needs the native window, so the Explorer look is applied here once the handle
    ''' exists, and the state image list is attached at the same time.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' The Explorer theme is only requested on Vista or later; older systems keep the default
        ' look.
        If Win32Native.NativeMethods.IsWindowsVistaOrLater Then NativeMethods.SetWindowTheme(Handle, "Explorer", Nothing)
        StateImageList = mStateImageList
        mStateImageList.Images.Add(ImageResources.Resources.Selected)
    End Sub
    ''' <summary>
    ''' Setting the view mode re-runs SetImageLists, so imList size, the attached image list and the
    ''' native View follow at once.
    ''' </summary>
    <ComponentModel.Category("View Options")>
    Public Property ViewMode As Enums.ViewModes
        Get
            Return mViewMode
        End Get
        Set(value As Enums.ViewModes)
            ' The field is stored before SetImageLists runs because that method reads ViewMode to
            ' choose sizes and lists.
            mViewMode = value
            SetImageLists()
        End Set
    End Property
    Dim mViewMode As Enums.ViewModes
    <ComponentModel.Category("View Options")>
    Public Property LoadThumbnail As Boolean
        Get
            Return mLoadThumbnails
        End Get
        Set(value As Boolean)
            ' Turning thumbnails off makes SetImageLists detach both image lists without changing
            ' View, so items show no images until an icon list is attached again.
            mLoadThumbnails = value
            SetImageLists()
        End Set
    End Property
    Dim mLoadThumbnails As Boolean
    <ComponentModel.Category("Item Options")>
    Public ReadOnly Property SelectedItem As ListViewItem
        Get
            ' Returns Nothing when nothing is selected, otherwise the first selected item; with
            ' MultiSelect the rest of the selection is ignored.
            If SelectedItems.Count = 0 Then
                Return Nothing
            Else
                ' The type check makes the property return Nothing, rather than throw, for an
                ' entry that is not of the ListViewItem type used here.
                If TypeOf SelectedItems(0) Is ListViewItem Then
                    Return SelectedItems(0)
                Else
                    Return Nothing
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' the filter for the file display
    ''' </summary>
    Public Property Filter As String()

    ''' <summary>
    ''' gets the path of an item given by the index
    ''' </summary>
    ''' <returns>returns the filepath of the item given by the index</returns>
    <ComponentModel.Category("Item Options")>
    Default Public ReadOnly Property GetItemPath(ByVal index As Integer) As String
        Get
            ' Default property: list(3) gives the path stored in item 3's Tag, or "" when that
            ' item has no Tag. An index outside Items throws from the Items collection.
            If Items(index).Tag Is Nothing Then Return ""
            Return Items(index).Tag
        End Get
    End Property
    <ComponentModel.Category("Item Options")>
    Public ReadOnly Property GetItemName(ByVal index As Integer) As String
        Get
            If Items(index).Tag Is Nothing Then Return ""
            ' Returns only the last part of the stored path, for example "b.txt" for "C:\a\b.txt".
            Return FileIO.FileSystem.GetName(Items(index).Tag)
        End Get
    End Property
    <System.ComponentModel.Category("Item Options")>
    Public ReadOnly Property SelectedIndex() As Integer
        Get
            ' Returns -1 when nothing is selected, otherwise the index of the first selected item.
            If SelectedItems.Count = 0 Then Return -1
            Return SelectedItems(0).Index

        End Get

    End Property

    ''' <summary>
    ''' Location of the SQLite thumbnail cache. In VB an unset string compares equal to "", so both
    ''' an empty and an unset value make CheckThumbDatabase, LoadThumbnailFromDb and SaveThumbnail
    ''' skip the cache.
    ''' </summary>
    Public Property ThumbnailDbPath As String
    <ComponentModel.Category("Item Options")>
    Public ReadOnly Property SelectedItemPath As String
        Get
            ' Returns "" when nothing is selected, otherwise the Tag path of the first selected
            ' item.
            If SelectedItems.Count = 0 Then Return ""
            Return SelectedItems(0).Tag
        End Get
    End Property
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property LastItem As Windows.Forms.ListViewItem
        Get
            ' Returns the item at Count - 1, or Nothing for an empty list.
            If Items.Count > 0 Then Return Items(Items.Count - 1)
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Passed on to GetFolders and GetFiles, and used by AddRange to drop hidden paths.
    ''' </summary>
    Public Property ShowHiddenItems As Boolean
    ''' <summary>
    ''' When True, AddRange puts the text returned by GetExeInfo in front of each item's text.
    ''' </summary>
    Public Property ShowExeProductName As Boolean

    Dim mCurrentPath As String
    Public Property CurrentPath As String
        Get
            Return mCurrentPath
        End Get
        Set(value As String)
            ' The event fires only on a real change, so loading the same folder again raises
            ' nothing; VB's string comparison also treats "" and Nothing as equal here.
            If value <> mCurrentPath Then
                mCurrentPath = value
                'CurrenPathChanged event
                RaiseEvent CurrentPathChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Detaches both image lists and then, only when thumbnails are on, sizes imList for the view
    ''' mode, attaches it and switches the native View. imList goes in the small slot for Details
    ''' and List and in the large slot for every other mode, because those two views draw from the
    ''' small list.
    ''' </summary>
    Public Sub SetImageLists()

        SmallImageList = Nothing
        LargeImageList = Nothing
        If mLoadThumbnails Then
            imList.ImageSize = Enums.ViewModeToIconSize(ViewMode)
            ' Worked example: with thumbnails 48 pixels high the state marker becomes 3 by 46.
            mStateImageList.ImageSize = New Size(3, imList.ImageSize.Height - 2)
            StateImageList = mStateImageList
            Select Case ViewMode
                Case Enums.ViewModes.Details
                    SmallImageList = imList
                Case Enums.ViewModes.Large
                    LargeImageList = imList
                Case Enums.ViewModes.List
                    SmallImageList = imList
                Case Enums.ViewModes.Medium
                    LargeImageList = imList
                Case Enums.ViewModes.Normal
                    LargeImageList = imList
                Case Enums.ViewModes.Small
                    LargeImageList = imList
                Case Enums.ViewModes.Tile
                    LargeImageList = imList
                Case Enums.ViewModes.XLarge
                    LargeImageList = imList
                Case Enums.ViewModes.XXLarge
                    LargeImageList = imList
                Case Enums.ViewModes.XXXLarge
                    LargeImageList = imList
            End Select
            View = Enums.ViewModeToListViewMode(ViewMode)
        End If
        ' The marker is added only when the list is empty, so calling this method many times does
        ' not grow the state list.
        If mStateImageList.Images.Count = 0 Then mStateImageList.Images.Add(ImageResources.Resources.Selected)

    End Sub

    ''' <summary>
    ''' runs the file and runs as admin if needed
    ''' </summary>
    Public Sub RunProcess(ByVal FilePath As String, ByVal RunAsAdmin As Boolean)
        'run process
        Try
            ' Without elevation the quoted path is handed to explorer.exe in the Windows folder,
            ' which opens the file with its registered handler, so documents and folders open as
            ' they would in Explorer.
            Dim proc As New Process
            proc.StartInfo.FileName = IO.Path.Combine(Environment.ExpandEnvironmentVariables("%Windir%"), "explorer.exe")
            If RunAsAdmin Then
                ' The file itself is started with the elevation verb; explorer.exe would start it
                ' without elevation.
                proc.StartInfo.FileName = FilePath
                proc.StartInfo.Verb = "runas"
            Else
                proc.StartInfo.Verb = ""
                ' The quotes keep a path that contains spaces together as one argument for
                ' explorer.exe.
                proc.StartInfo.Arguments = """" & FilePath & """"
            End If
            proc.Start()
        Catch ex As Exception
            ' Any start failure, including a declined elevation prompt, is only written to debug
            ' output and never reaches the caller.
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empties imList and gives each item a system image list index instead, so afterwards the
    ''' items show images from whatever list is attached.
    ''' </summary>
    Public Sub RefreshIcons()
        imList.Images.Clear()
        ' The value matches an SHIL member: Small when a small image list is attached, Large for
        ' Large, Medium, Normal and Tile, XLarge for XLarge, and Jumbo for every other mode.
        Dim IconIndex As Integer
        If SmallImageList IsNot Nothing Then
            IconIndex = 1
        ElseIf ViewMode = Enums.ViewModes.Large OrElse ViewMode = Enums.ViewModes.Medium OrElse ViewMode = Enums.ViewModes.Normal OrElse ViewMode = Enums.ViewModes.Tile Then
            IconIndex = 0
        ElseIf ViewMode = Enums.ViewModes.XLarge Then
            IconIndex = 2
        Else
            IconIndex = 4
        End If
        For I As Integer = 0 To Items.Count - 1
            If CancelSearch Then Exit For
            Dim itm As Windows.Forms.ListViewItem = Items(I)
            ' Directories get their index through GetFileIconIndex with the chosen list size, and
            ' files through GetIconIndex; both return the shell's system icon index.
            If IO.File.GetAttributes(itm.Tag).HasFlag(IO.FileAttributes.Directory) Then
                ' Math.Max keeps the index at 0 or above, so a failed lookup shows the first image
                ' instead of none.
                itm.ImageIndex = Math.Max(0, NativeMethods.GetFileIconIndex(itm.Tag, IconIndex))
            Else
                itm.ImageIndex = Math.Max(0, NativeMethods.GetIconIndex(itm.Tag))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the thumbnail pass on its own STA thread so the shell and COM calls it makes have a
    ''' single-threaded apartment, and marks it as a background thread so it does not keep the
    ''' process alive. The string GetParams returns is discarded.
    ''' </summary>
    Public Function RefreshThumbnails()
        Dim t As New System.Threading.Thread(Sub() GetParams())
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
    End Function
    ''' <summary>
    ''' The thumbnail pass run by RefreshThumbnails. For each item, images and program or icon files
    ''' first look in the cache; on a miss a thumbnail is built, shown and saved. Every other type
    ''' keeps its current icon. It returns "CANCELED" when a flag stops it, "" when it finishes and
    ''' the exception text on failure.
    ''' </summary>
    Private Function GetParams() As String

        Try
            Dim IconIndex As Integer
            '0=square
            '1=small
            '2=large
            '3=medium
            '4=extralarge

            If SmallImageList IsNot Nothing Then
                IconIndex = 1
            ElseIf ViewMode = Enums.ViewModes.Large OrElse ViewMode = Enums.ViewModes.Medium OrElse ViewMode = Enums.ViewModes.Normal OrElse ViewMode = Enums.ViewModes.Tile Then
                IconIndex = 0
            ElseIf ViewMode = Enums.ViewModes.XLarge Then
                IconIndex = 2
            Else
                IconIndex = 4
            End If

            ' This list also contains .pdf and .webp, which GetThumbnail handles in branches of
            ' their own.
            Dim imgTypes As String() = New String() {".jpg", ".png", ".gif", ".bmp", ".tiff", ".jpeg", ".wmf", ".pdf", ".webp"}
            Dim exeTypes As String() = New String() {".exe", ".dll", ".ocx", ".ico", ".ci", ".bpl", ".drv", ".efi", ".rll", ".tft", ".tsp"}

            For I As Integer = 0 To Items.Count - 1
                ' Cancel or ClearItems stops the pass between items; an item already in progress
                ' is still finished.
                If CancelSearch Then Return "CANCELED"
                ' A load that started after this pass sets ContinueSearching, so an older pass
                ' gives way to the newer list.
                If ContinueSearching Then Return "CANCELED"
                ' The item is fetched through Invoke so the collection is read on the UI thread.
                Dim itm As ListViewItem = Invoke(Function() Items(I))

                Dim li As ListViewItem = CType(itm, ListViewItem)
                If imgTypes.Contains(li.GetExtension) Then
                    ' Result blocks this worker thread until the lookup is done, and when a cache
                    ' path is set each lookup also waits 100 ms. For 500 images that adds at least
                    ' 50 seconds of waiting to the pass.
                    Dim tmp As Image = LoadThumbnailFromDb(itm.Path).Result
                    If tmp IsNot Nothing Then
                        ' The list and the item belong to the UI thread, so they are changed there.
                        ' Count - 1 right after Add points the item at the image just appended.
                        Invoke(Sub()
                                   imList.Images.Add(tmp)
                                   itm.ImageIndex = imList.Images.Count - 1
                               End Sub)
                    Else
                        ' On a cache miss the thumbnail is built at the view mode's size. When
                        ' decoding fails, GetThumbnail returns a placeholder image instead of
                        ' Nothing, and that placeholder is then stored in the cache under the
                        ' file's path.
                        Dim tmp2 As Image = GetThumbnail(li.Path)
                        If tmp2 IsNot Nothing Then
                            Invoke(Sub()
                                       imList.Images.Add(tmp2)
                                       itm.ImageIndex = imList.Images.Count - 1
                                   End Sub)
                            ' The cache row is keyed by the Tag path and the current imList width,
                            ' the same pair LoadThumbnailFromDb looks up.
                            SaveThumbnail(itm.Tag, tmp2)
                        End If
                    End If

                ElseIf exeTypes.Contains(li.GetExtension) Then

                    Dim tmp As Image = LoadThumbnailFromDb(itm.Path).Result
                    If tmp IsNot Nothing Then
                        Invoke(Sub()
                                   imList.Images.Add(tmp)
                                   itm.ImageIndex = imList.Images.Count - 1
                               End Sub)
                    Else
                        ' A program whose file the decoder cannot read keeps its icon, and the pass
                        ' goes on with the next item.
                        Try
                            Dim img As Image
                            Dim thumbImage As MagickImage = New ImageMagick.MagickImage(itm.Tag.ToString())
                            ' imList is the list the thumbnail goes into, in every view.
                            Dim resizeSettings As New MagickGeometry(imList.ImageSize.Width, imList.ImageSize.Height)
                            ' Keeping the aspect ratio makes the image fit inside the box: a 256
                            ' by 128 image aimed at 48 by 48 comes out 48 by 24.
                            resizeSettings.IgnoreAspectRatio = False
                            thumbImage.Thumbnail(resizeSettings)
                            Dim s As System.IO.Stream = New System.IO.MemoryStream
                            ' Encoded in the same format as the WebP branch of GetThumbnail before
                            ' being read back through GDI+.
                            thumbImage.Write(s, CType(181, MagickFormat))
                            ' The stream is rewound so Image.FromStream reads from the first byte
                            ' that was written.
                            s.Position = 0
                            thumbImage.Dispose()
                            ' s is left open, because an Image created with FromStream needs its
                            ' stream for as long as the image is in use.
                            img = ImageTools.Resize.AlignImageForIcon(Image.FromStream(s))
                            Invoke(Sub()
                                       imList.Images.Add(img)
                                       itm.ImageIndex = imList.Images.Count - 1
                                   End Sub)
                            SaveThumbnail(itm.Tag, img)
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try
                    End If

                Else
                    Try
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                    End Try
                End If

                Application.DoEvents()
                Invalidate()
            Next
            ' A single Refresh on the UI thread repaints the whole list once the loop has
            ' finished.
            Invoke(Sub() Refresh())

            Return ""
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            ' Errors come back as the full exception text; RefreshThumbnails does not read it.
            Return ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Builds a thumbnail sized for the current view mode. .jpg goes through the ImageTools loader,
    ''' .webp through Magick, the other image types through the shell's thumbnail and .pdf through
    ''' GenerateThumbnail, and each result is scaled keeping its ratio and then aligned. An
    ''' extension not handled here gets the 256-pixel placeholder, and any exception gets a
    ''' placeholder sized for the view mode.
    ''' </summary>
    Public Function GetThumbnail(_path As String) As Bitmap
        Try
            Dim imgTypes As String() = New String() {".jpg", ".png", ".gif", ".bmp", ".tiff", ".jpeg", ".wmf"}

            ' The extension is lower-cased first, so "A.JPG" takes the .jpg branch. Because .jpg
            ' is tested before imgTypes it never reaches the shell branch, while ".jpeg" does.
            Dim extension As String = FileIO.FileSystem.GetFileInfo(_path).Extension.ToLower
            Dim thumbSize As Size = Enums.ViewModeToIconSize(ViewMode)

            If extension = ".jpg" Then
                Dim sz As Size = FENTEDOR.ImageTools.Resize.GetImageSize(_path)
                Dim bmpImage As Image = FENTEDOR.ImageTools.Codes.LoadImage(_path)
                bmpImage = ImageTools.Resize.ResizeImage(bmpImage, thumbSize, True)
                Return ImageTools.Resize.AlignImageForIcon(bmpImage, Enums.ViewModeToIconSize(ViewMode))
            ElseIf extension = ".webp" Then
                ' WebP is decoded by Magick and handed on as PNG.
                Dim webpImage As New MagickImage(_path)
                webpImage.Thumbnail(New MagickGeometry(thumbSize.Width, thumbSize.Height))
                Dim s As New System.IO.MemoryStream
                webpImage.Write(s, CType(181, MagickFormat))
                s.Position = 0
                webpImage.Dispose()
                Dim bmpImage As Image = Image.FromStream(s)
                bmpImage = ImageTools.Resize.AlignImageForIcon(bmpImage)
                Return bmpImage
            ElseIf imgTypes.Contains(extension) Then
                Dim shellItem = Microsoft.WindowsAPICodePack.Shell.ShellFile.FromFilePath(_path)
                ' The shell's extra-large thumbnail is taken and then scaled down to the view
                ' size, so small views still start from a detailed source.
                Dim img As Image = shellItem.Thumbnail.ExtraLargeBitmap
                img = ImageTools.Resize.ResizeImage(img, thumbSize, True)
                Return ImageTools.Resize.AlignImageForIcon(img, Enums.ViewModeToIconSize(ViewMode))
            ElseIf extension = ".pdf" Then
                Dim bmpImage As Image = GenerateThumbnail(_path)
                bmpImage = ImageTools.Resize.ResizeImage(bmpImage, thumbSize, True)
                Return ImageTools.Resize.AlignImageForIcon(bmpImage, Enums.ViewModeToIconSize(ViewMode))
            Else
                Return ImageResources.Resources.file_delete_256px
            End If

        Catch ex As Exception
            ' Placeholder sizes by view: 16 pixels for Details, List and Small, 24 for Medium, 32
            ' for Normal, 48 for Large and Tile, 64 for XLarge, 128 for XXLarge and 256 for
            ' XXXLarge.
            Select Case ViewMode
                Case Enums.ViewModes.Details
                    Return ImageResources.Resources.file_delete_16px
                Case Enums.ViewModes.Large
                    Return ImageResources.Resources.file_delete_48px
                Case Enums.ViewModes.List
                    Return ImageResources.Resources.file_delete_16px
                Case Enums.ViewModes.Medium
                    Return ImageResources.Resources.file_delete_24px
                Case Enums.ViewModes.Normal
                    Return ImageResources.Resources.file_delete_32px
                Case Enums.ViewModes.Small
                    Return ImageResources.Resources.file_delete_16px
                Case Enums.ViewModes.Tile
                    Return ImageResources.Resources.file_delete_48px
                Case Enums.ViewModes.XLarge
                    Return ImageResources.Resources.file_delete_64px
                Case Enums.ViewModes.XXLarge
                    Return ImageResources.Resources.file_delete_128px
                Case Enums.ViewModes.XXXLarge
                    Return ImageResources.Resources.file_delete_256px
                Case Else
                    Return ImageResources.Resources.file_delete_16px
            End Select
        End Try
    End Function

    ''' <summary>
    ''' The same pipeline with a size chosen by the caller. This overload has no .webp branch, so
    ''' WebP files get the 256-pixel placeholder, and the placeholder on error is still sized from
    ''' ViewMode rather than from msize.
    ''' </summary>
    Public Function GetThumbnail(_path As String, msize As Size) As Bitmap
        Try
            Dim imgTypes As String() = New String() {".jpg", ".png", ".gif", ".bmp", ".tiff", ".jpeg", ".wmf"}

            Dim extension As String = FileIO.FileSystem.GetFileInfo(_path).Extension.ToLower
            Dim thumbSize As Size = msize

            If extension = ".jpg" Then
                Dim sz As Size = FENTEDOR.ImageTools.Resize.GetImageSize(_path)
                Dim bmpImage As Image = FENTEDOR.ImageTools.Codes.LoadImage(_path)
                bmpImage = ImageTools.Resize.ResizeImage(bmpImage, thumbSize, True)
                Return ImageTools.Resize.AlignImageForIcon(bmpImage, msize)
            ElseIf imgTypes.Contains(extension) Then
                Dim shellItem = Microsoft.WindowsAPICodePack.Shell.ShellFile.FromFilePath(_path)
                Dim img As Image = shellItem.Thumbnail.ExtraLargeBitmap
                img = ImageTools.Resize.ResizeImage(img, thumbSize, True)
                Return ImageTools.Resize.AlignImageForIcon(img, msize)
            ElseIf extension = ".pdf" Then
                Dim bmpImage As Image = GenerateThumbnail(_path)
                bmpImage = ImageTools.Resize.ResizeImage(bmpImage, thumbSize, True)
                Return ImageTools.Resize.AlignImageForIcon(bmpImage, msize)
            Else
                Return ImageResources.Resources.file_delete_256px
            End If

        Catch ex As Exception
            Select Case ViewMode
                Case Enums.ViewModes.Details
                    Return ImageResources.Resources.file_delete_16px
                Case Enums.ViewModes.Large
                    Return ImageResources.Resources.file_delete_48px
                Case Enums.ViewModes.List
                    Return ImageResources.Resources.file_delete_16px
                Case Enums.ViewModes.Medium
                    Return ImageResources.Resources.file_delete_24px
                Case Enums.ViewModes.Normal
                    Return ImageResources.Resources.file_delete_32px
                Case Enums.ViewModes.Small
                    Return ImageResources.Resources.file_delete_16px
                Case Enums.ViewModes.Tile
                    Return ImageResources.Resources.file_delete_48px
                Case Enums.ViewModes.XLarge
                    Return ImageResources.Resources.file_delete_64px
                Case Enums.ViewModes.XXLarge
                    Return ImageResources.Resources.file_delete_128px
                Case Enums.ViewModes.XXXLarge
                    Return ImageResources.Resources.file_delete_256px
                Case Else
                    Return ImageResources.Resources.file_delete_16px
            End Select
        End Try
    End Function

    ''' <summary>
    ''' Renders the first page of a PDF as its thumbnail. When loading or rendering throws, the
    ''' file's shell icon at the view mode's size is used instead, so the caller gets an image
    ''' whenever the icon can be found.
    ''' </summary>
    Private Function GenerateThumbnail(ByVal e As String) As Image
        Dim IconIndex As Integer
        If SmallImageList IsNot Nothing Then
            IconIndex = 1
        ElseIf ViewMode = Enums.ViewModes.Large OrElse ViewMode = Enums.ViewModes.Medium OrElse ViewMode = Enums.ViewModes.Normal OrElse ViewMode = Enums.ViewModes.Tile Then
            IconIndex = 0
        ElseIf ViewMode = Enums.ViewModes.XLarge Then
            IconIndex = 2
        Else
            IconIndex = 4
        End If
        Dim BmpImage As Image
        Try
            Dim dOc As New PDFLibNet64.PDFWrapper
            dOc.LoadPDF(e)

            ' Page 0 here is the first page; RenderPage turns it into page 1 for the wrapper.
            BmpImage = RenderPage(dOc, 0)
            dOc.Dispose()
        Catch ex As Exception
            BmpImage = NativeMethods.GetFileIcon(e, IconIndex).ToBitmap
        End Try
        Return BmpImage
    End Function

    ''' <summary>
    ''' page is zero-based. The bitmap is never taller than 1200: a page reported as 800 by 1800
    ''' gives a bitmap and client bounds of 800 by 1200.
    ''' </summary>
    Public Function RenderPage(doc As PDFLibNet64.PDFWrapper, page As Integer) As Image
        'Set the current page. This is used by the drawing calls
        'And other low level API calls
        doc.CurrentPage = page + 1

        doc.CurrentX = 0
        doc.CurrentY = 0
        ' The page is rendered with no target window; the drawing into the bitmap happens below
        ' through DrawPageHDC.
        doc.RenderPage(IntPtr.Zero)

        Dim bmp As New Bitmap(doc.PageWidth, Math.Min(doc.PageHeight, 1200))

        doc.ClientBounds = New Rectangle(0, 0, doc.PageWidth, Math.Min(doc.PageHeight, 1200))


        Using g As Graphics = Graphics.FromImage(bmp)
            ' GDI drawing needs a device context for the bitmap. The Finally releases it even when
            ' drawing throws, because the Graphics object cannot be used or disposed cleanly while
            ' its HDC is still held.
            Dim hdc As IntPtr = g.GetHdc()
            Try
                doc.DrawPageHDC(hdc)
            Finally
                g.ReleaseHdc()
            End Try
        End Using
        Return bmp
    End Function
    Public Sub LoadPath(_Path As String)

        If _Path.Length = 3 Then
            CurrentPath = _Path
            Dim itms As New List(Of String)
            itms.AddRange(GetFolders(_Path, ShowHiddenItems))
            itms.AddRange(GetFiles(_Path, ShowHiddenItems))
            If SmallImageList IsNot Nothing Then SmallImageList.Images.Clear()
            If LargeImageList IsNot Nothing Then LargeImageList.Images.Clear()
            ' Items.Clear is not allowed while VirtualMode is on, so it runs only outside virtual
            ' mode; otherwise the new array replaces the old content.
            If Not VirtualMode Then Items.Clear()
            AddRangeVirtualMode(itms.ToArray)
        ElseIf _Path = "@THISPC@" Then
            CurrentPath = _Path
            If SmallImageList IsNot Nothing Then SmallImageList.Images.Clear()
            If LargeImageList IsNot Nothing Then LargeImageList.Images.Clear()
            If Not VirtualMode Then Items.Clear()
            Dim itms As New List(Of String)
            For Each itm As IO.DriveInfo In FileIO.FileSystem.Drives
                ' Each entry is the drive's root name, for example "C:\", which is three
                ' characters long and so loads through the drive-root branch when opened.
                itms.Add(String.Format("{0}", itm.Name))
            Next
            AddRangeVirtualMode(itms.ToArray)
        Else
            If IO.File.GetAttributes(_Path).HasFlag(IO.FileAttributes.Directory) Then
                CurrentPath = _Path

                Dim itms As New List(Of String)
                itms.AddRange(GetFolders(_Path, ShowHiddenItems))
                itms.AddRange(GetFiles(_Path, ShowHiddenItems))
                If SmallImageList IsNot Nothing Then SmallImageList.Images.Clear()
                If LargeImageList IsNot Nothing Then LargeImageList.Images.Clear()
                If Not VirtualMode Then Items.Clear()
                AddRangeVirtualMode(itms.ToArray)
            End If
        End If
    End Sub
    ''' <remarks>this cancels the parammeter check on items</remarks>
    Public Sub Cancel()
        ' Only sets the flag; the next AddItem, AddRange or AddRangeSimple clears it again.
        CancelSearch = True
    End Sub


    ''' <summary>
    ''' Fills a DataTable with every cached row of the current width, adds one row and lets a
    ''' command builder create the INSERT, so Update writes only the new row. The fill grows with
    ''' the size of the cache. Saving the same path again adds a second row, and every error is
    ''' swallowed.
    ''' </summary>
    Public Sub SaveThumbnail(path As String, thumb As Image)
        Try
            If ThumbnailDbPath <> "" Then
                Dim da As New SQLiteDataAdapter(String.Format("SELECT *,CAST(THUMB as VARBINARY) FROM thumbs where SIZE={0}", imList.ImageSize.Width), thumbConnection)
                Dim dt As New DataTable
                da.Fill(dt)
                ' The values fill id, path, thumb and SIZE in table order; id is left empty and
                ' the extra CAST column in the select is left empty too.
                dt.Rows.Add(Nothing, path, ImageTools.Convertor.ByteFromImage(thumb), imList.ImageSize.Width)
                Dim cmd As SQLiteCommandBuilder = New SQLiteCommandBuilder(da)
                da.InsertCommand = cmd.GetInsertCommand()
                da.DeleteCommand = cmd.GetDeleteCommand()
                da.UpdateCommand = cmd.GetUpdateCommand()
                da.Update(dt)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The one cache connection shared by the lookup, save and clear methods; it stays Nothing
    ''' until CheckThumbDatabase or ClearThumbDb creates it.
    ''' </summary>
    Dim thumbConnection As SQLiteConnection
    ''' <summary>
    ''' Only tables whose names start with "thumbs" are emptied; their schema stays.
    ''' </summary>
    Public Sub ClearThumbDb()
        Try
            If Not FileIO.FileSystem.FileExists(ThumbnailDbPath) Then
                SQLiteConnection.CreateFile(ThumbnailDbPath)
            End If
            Try
                ' Any earlier connection is disposed before it is replaced, so its file handle is
                ' not left open.
                If thumbConnection IsNot Nothing Then thumbConnection.Dispose()
                thumbConnection = New SQLiteConnection(String.Format("Data Source={0};", ThumbnailDbPath))
            Catch ex As Exception

            End Try
            If thumbConnection.State <> ConnectionState.Open Then thumbConnection.Open()
            Dim dt As DataTable = thumbConnection.GetSchema("TABLES")
            For Each row As DataRow In dt.Rows
                If row("TABLE_NAME").ToString.StartsWith("thumbs") Then
                    ' The table name is put in brackets so a name with unusual characters still
                    ' forms valid SQL.
                    Dim delcmd As New SQLiteCommand(String.Format("Delete from [{0}];", row("TABLE_NAME")), thumbConnection)
                    delcmd.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' this is used to add items to the list
    ''' </summary>
    Dim itms As String()
    ''' <summary>
    ''' The async CheckThumbDatabase runs without waiting until its first Await, which comes after
    ''' the file, connection and table work, so the cache is ready when this call goes on. The list
    ''' is then reset to size 0 and taken out of virtual mode to drop rows built from the old array,
    ''' and the new array is stored before the new size is set, so any row requested because of the
    ''' size change is read from the new array.
    ''' </summary>
    Public Sub AddRangeVirtualMode(itms As String())
        'VIRTUALMODE alternative
        'DONT DELETE THIS UNLESS A BETTER WAY OF DOING THIS IS PRESENTED
        CheckThumbDatabase()
        VirtualListSize = 0
        VirtualMode = False
        Me.itms = itms
        VirtualListSize = itms.Length
        VirtualMode = True
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Builds each row on demand. Its text and Tag are the full path, and an index past the end of
    ''' the array gets an empty item so the control still receives a value.
    ''' </summary>
    Private Sub List_RetrieveVirtualItem(sender As Object, e As RetrieveVirtualItemEventArgs) Handles Me.RetrieveVirtualItem
        Try
            If e.ItemIndex > itms.Length - 1 Then
                e.Item = New ListViewItem("")
            Else
                Dim nm As String = itms(e.ItemIndex)
                Dim imgitem As New ListViewItem(nm)
                imgitem.Tag = nm
                e.Item = imgitem
                ' The index points into the shell's system image list, so it shows the right icon
                ' only while that list is attached, as SetSystemImageList does.
                imgitem.ImageIndex = Math.Max(0, NativeMethods.GetIconIndex(nm))
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' gets the items in the dir
    ''' </summary>
    Protected Overrides Sub OnItemActivate(ByVal e As System.EventArgs)

        MyBase.OnItemActivate(e)
        Try
            Dim _path As String = SelectedItem.Path
            If _path.Length = 3 Then
                CurrentPath = _path
                Dim itms As New List(Of String)
                itms.AddRange(GetFolders(_path, ShowHiddenItems))
                itms.AddRange(GetFiles(_path, ShowHiddenItems))
                If SmallImageList IsNot Nothing Then SmallImageList.Images.Clear()
                If LargeImageList IsNot Nothing Then LargeImageList.Images.Clear()
                Items.Clear()
                AddRange(itms.ToArray, True)
            Else
                If IO.File.GetAttributes(_path).HasFlag(IO.FileAttributes.Directory) Then
                    CurrentPath = _path
                    Dim itms As New List(Of String)
                    itms.AddRange(GetFolders(_path, ShowHiddenItems))
                    itms.AddRange(GetFiles(_path, ShowHiddenItems))
                    If SmallImageList IsNot Nothing Then SmallImageList.Images.Clear()
                    If LargeImageList IsNot Nothing Then LargeImageList.Images.Clear()
                    Items.Clear()
                    AddRange(itms.ToArray, True)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' returns the folders of a given path, or the drives for @THISPC@
    ''' </summary>
    Public Function GetFolders(ByVal SelectedPath As String, Optional ByVal IncludeHidden As Boolean = False) As List(Of String)
        Dim itms As New List(Of String)
        If SelectedPath = "@THISPC@" Then
            For Each itm As IO.DriveInfo In FileIO.FileSystem.Drives
                itms.Add(String.Format("{0}", itm.Name))
            Next
        Else
            Dim fl As ObjectModel.ReadOnlyCollection(Of String) = FileIO.FileSystem.GetDirectories(SelectedPath)
            If IncludeHidden Then
                itms.AddRange(fl.ToArray)
            Else
                For i As Integer = 0 To fl.Count - 1
                    If Not IO.File.GetAttributes(fl(i)).HasFlag(IO.FileAttributes.Hidden) Then
                        itms.Add(fl(i))
                    End If
                Next
            End If
        End If
        Return itms
    End Function
    ''' <summary>
    ''' returns files form a given path if IncludeHidden parammeter is set to true it will include all hidden files and folders
    ''' </summary>
    Public Function GetFiles(ByVal SelectedPath As String, Optional ByVal IncludeHidden As Boolean = False) As List(Of String)
        Dim itms As New List(Of String)
        If SelectedPath <> "@THISPC@" Then
            Dim fl As ObjectModel.ReadOnlyCollection(Of String) = FileIO.FileSystem.GetFiles(SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, Filter)
            If IncludeHidden Then
                itms.AddRange(fl.ToArray)
            Else
                For i As Integer = 0 To fl.Count - 1
                    If Not IO.File.GetAttributes(fl(i)).HasFlag(IO.FileAttributes.Hidden) Then
                        itms.Add(fl(i))
                    End If
                Next
            End If
        End If
        Return itms
    End Function
    ''' <summary>
    ''' Runs only while OwnerDraw is on. DrawDefault asks the control to draw the item as usual, and
    ''' a large image is painted centred across the item's width at its top edge: for bounds X = 100
    ''' and width 120 with 96-pixel images, it is drawn at x = 100 + (120 - 96) / 2 = 112. The
    ''' extension is not lower-cased here, so "A.JPG" takes the icon branch.
    ''' </summary>
    Private Sub List_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles Me.DrawItem
        Try

            If e.Item IsNot Nothing Then
                Dim itmpath As String = CType(e.Item.Tag, String)
                e.DrawDefault = True

                Dim imgTypes As String() = New String() {".jpg", ".png", ".gif", ".bmp", ".tiff", ".jpeg", ".wmf"}
                If FileIO.FileSystem.FileExists(itmpath) AndAlso imgTypes.Contains(FileIO.FileSystem.GetFileInfo(itmpath).Extension) Then
                    e.Graphics.DrawImage(ImageTools.Resize.ResizeImage(GetThumbnail(itmpath), LargeImageList.ImageSize, True), CInt(e.Item.Bounds.Location.X + (e.Item.Bounds.Width - LargeImageList.ImageSize.Width) / 2), e.Item.Bounds.Location.Y)
                Else
                    e.Graphics.DrawImage(ImageTools.Resize.ResizeImage(NativeMethods.GetFileIcon(itmpath, NativeMethods.SHIL.Jumbo).ToBitmap, LargeImageList.ImageSize, True), CInt(e.Item.Bounds.Location.X + (e.Item.Bounds.Width - LargeImageList.ImageSize.Width) / 2), e.Item.Bounds.Location.Y)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' P/Invoke declarations for the shell's icon lists: SHGetFileInfo gives a path's system icon
    ''' index, SHGetImageList gives the list of a chosen size as a handle or as IImageList, and the
    ''' helpers below turn these into an index or an Icon.
    ''' </summary>
    Public Class NativeMethods
        ''' <summary>
        ''' Win32 file attribute values for the dwFileAttributes argument; here only
        ''' FILE_ATTRIBUTE_NORMAL is passed.
        ''' </summary>
        Public Const FILE_ATTRIBUTE_READONLY = &H1
        Public Const FILE_ATTRIBUTE_HIDDEN = &H2
        Public Const FILE_ATTRIBUTE_SYSTEM = &H4
        Public Const FILE_ATTRIBUTE_DIRECTORY = &H10
        Public Const FILE_ATTRIBUTE_ARCHIVE = &H20
        Public Const FILE_ATTRIBUTE_NORMAL = &H80
        Public Const FILE_ATTRIBUTE_TEMPORARY = &H100
        Public Const FILE_ATTRIBUTE_COMPRESSED = &H800

        Private Const ILD_TRANSPARENT As UInteger = &H1
        Private Const ILD_IMAGE As UInteger = &H20

        ''' <summary>
        ''' SHGetFileInfo flag values; they are combined with Or, and LARGEICON is zero, so it only
        ''' marks the default.
        ''' </summary>
        <Flags()>
        Public Enum SHGFI
            ICON = 256
            DISPLAYNAME = 512
            TYPENAME = 1024
            ATTRIBUTES = 2048
            ICONLOCATION = 4096
            EXETYPE = 8192
            SYSICONINDEX = 16384
            LINKOVERLAY = 32768
            SELECTED = 65536
            ATTR_SPECIFIED = 131072
            LARGEICON = 0
            SMALLICON = 1
            OPENICON = 2
            SHELLICONSIZE = 4
            PIDL = 8
            USEFILEATTRIBUTES = 16
            ADDOVERLAYS = 32
            OVERLAYINDEX = 64
        End Enum
        Public Enum FileGetIconOptions
            FileSmallIcon = SHIL.Small
        End Enum
        ''' <summary>
        ''' Image list numbers passed to SHGetImageList; the mode argument of GetFileIcon and
        ''' GetFileIconIndex takes these values. In the shell's numbering XLarge is the 48-pixel
        ''' list and Jumbo the 256-pixel list.
        ''' </summary>
        Public Enum SHIL
            Small = 1
            ''' <summary>
            '''  32x32 (SHIL_LARGE)
            ''' </summary>
            Large = 0
            XLarge = 2
            Jumbo = 4
        End Enum

        <DllImport("gdi32.dll")>
        Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        End Function
        'Generic shell information
        <StructLayout(LayoutKind.Sequential)>
        Public Structure SHFILEINFO
            Public hIcon As IntPtr
            Public iIcon As Integer
            Public dwAttributes As Integer
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
        End Structure

        <DllImport("shell32.dll")>
        Public Shared Function SHGetFileInfo(ByVal pszPath As String,
                                             ByVal dwFileAttributes As Integer,
                                             ByRef psfi As SHFILEINFO,
                                             ByVal cbFileInfo As Integer,
        ByVal uFlags As Integer) As IntPtr

        End Function

        Public Shared cbFileInfo As Integer = System.Runtime.InteropServices.Marshal.SizeOf(GetType(SHFILEINFO))

        ''' <summary>
        ''' Two declarations bind the same export by ordinal: one hands back a raw pointer for
        ''' SendMessage, the other marshals the result as the IImageList interface.
        ''' </summary>
        <DllImport("shell32.dll", EntryPoint:="#727")>
        Public Shared Function SHGetImageList(ByVal iImageList As Integer, ByRef riid As Guid, ByRef ppv As IntPtr) As Integer
        End Function

        <DllImport("shell32.dll", EntryPoint:="#727")>
        Private Shared Function SHGetImageList(iImageList As Integer, ByRef riid As Guid, ByRef ppv As IImageList) As Integer
        End Function

        <DllImport("uxtheme.dll", CharSet:=CharSet.Unicode)>
        Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
        End Function

        ''' <summary>
        ''' As an IUnknown-based interface its methods are called by vtable slot, so their order
        ''' must not change even though only GetIcon is used here. PreserveSig returns each HRESULT
        ''' as an Integer instead of throwing.
        ''' </summary>
        <ComImport()>
        <Guid("46EB5926-582E-4017-9FDF-E8998DAA0950")>
        <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
        Private Interface IImageList
            <PreserveSig()>
            Function Add(hbmImage As IntPtr, hbmMask As IntPtr, ByRef pi As Integer) As Integer
            <PreserveSig()>
            Function ReplaceIcon(i As Integer, hicon As IntPtr, ByRef pi As Integer) As Integer
            <PreserveSig()>
            Function SetOverlayImage(iImage As Integer, iOverlay As Integer) As Integer
            <PreserveSig()>
            Function Replace(i As Integer, hbmImage As IntPtr, hbmMask As IntPtr) As Integer
            <PreserveSig()>
            Function AddMasked(hbmImage As IntPtr, crMask As Integer, ByRef pi As Integer) As Integer
            <PreserveSig()>
            Function Draw(ByRef pimldp As ImageListDrawParams) As Integer
            <PreserveSig()>
            Function Remove(i As Integer) As Integer
            <PreserveSig()>
            Function [GetIcon](i As Integer, flags As Integer, ByRef picon As IntPtr) As Integer
            <PreserveSig()>
            Function GetImageInfo(i As Integer, ByRef pImageInfo As ImageInfo) As Integer
            <PreserveSig()>
            Function Copy(iDst As Integer, punkSrc As IImageList, iSrc As Integer, uFlags As Integer) As Integer
            <PreserveSig()>
            Function Merge(i1 As Integer, punk2 As IImageList, i2 As Integer, dx As Integer, dy As Integer, ByRef riid As Guid, ByRef ppv As IntPtr) As Integer
            <PreserveSig()>
            Function Clone(ByRef riid As Guid, ByRef ppv As IntPtr) As Integer
            <PreserveSig()>
            Function GetImageRect(i As Integer, ByRef prc As ImageRect) As Integer
            <PreserveSig()>
            Function GetIconSize(ByRef cx As Integer, ByRef cy As Integer) As Integer
            <PreserveSig()>
            Function SetIconSize(cx As Integer, cy As Integer) As Integer
            <PreserveSig()>
            Function GetImageCount(ByRef pi As Integer) As Integer
            <PreserveSig()>
            Function SetImageCount(uNewCount As Integer) As Integer
            <PreserveSig()>
            Function SetBkColor(clrBk As Integer, ByRef pclr As Integer) As Integer
            <PreserveSig()>
            Function GetBkColor(ByRef pclr As Integer) As Integer
            <PreserveSig()>
            Function BeginDrag(iTrack As Integer, dxHotspot As Integer, dyHotspot As Integer) As Integer
            <PreserveSig()>
            Function EndDrag() As Integer
            <PreserveSig()>
            Function DragEnter(hwndLock As IntPtr, x As Integer, y As Integer) As Integer
            <PreserveSig()>
            Function DragLeave(hwndLock As IntPtr) As Integer
            <PreserveSig()>
            Function DragMove(x As Integer, y As Integer) As Integer
            <PreserveSig()>
            Function SetDragCursorImage(ByRef punk As IImageList, iDrag As Integer, dxHotspot As Integer, dyHotspot As Integer) As Integer
            <PreserveSig()>
            Function DragShowNolock(fShow As Integer) As Integer
            <PreserveSig()>
            Function GetDragImage(ByRef ppt As Point, ByRef pptHotspot As Point, ByRef riid As Guid, ByRef ppv As IntPtr) As Integer
            <PreserveSig()>
            Function GetItemFlags(i As Integer, ByRef dwFlags As Integer) As Integer
            <PreserveSig()>
            Function GetOverlayImage(iOverlay As Integer, ByRef piIndex As Integer) As Integer
        End Interface

        ''' <summary>
        ''' Field order follows the native draw-parameters structure, and Size must hold the byte
        ''' size of the structure when it is passed.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)>
        Private Structure ImageListDrawParams
            Public Size As Integer
            Public ImageList As IntPtr
            Public Index As Integer
            Public DestinationDc As IntPtr
            Public X As Integer
            Public Y As Integer
            Public Width As Integer
            Public Height As Integer
            ' x offest from the upperleft of bitmap 
            Public BitmapX As Integer
            ' y offset from the upperleft of bitmap 
            Public BitmapY As Integer
            Public BackgroundColor As Integer
            Public ForegroundColor As Integer
            Public Style As Integer
            Public RasterOp As Integer
            Public State As Integer
            Public Frame As Integer
            Public EffectColor As Integer
        End Structure

        <StructLayout(LayoutKind.Sequential)>
        Private Structure ImageInfo
            Public HbmImage As IntPtr
            Public HbmMask As IntPtr
            Public Unused1 As Integer
            Public Unused2 As Integer
            Public Bounds As ImageRect
        End Structure

        <StructLayout(LayoutKind.Sequential)>
        Private Structure ImageRect
            Public Left As Integer
            Public Top As Integer
            Public Right As Integer
            Public Bottom As Integer
        End Structure

        Private Shared systemImageList As IImageList = Nothing
        ''' <summary>
        ''' Attaches the shell's own image lists to a list view. The small and large list handles
        ''' come from SHGetFileInfo on ".txt" with USEFILEATTRIBUTES, which needs no real file, and
        ''' the 48 and 256 pixel lists come from SHGetImageList. The message with first argument 0
        ''' is sent again with the chosen mode's handle, replacing the Large handle sent just before
        ''' it; for Small and other modes the Large handle stays.
        ''' </summary>
        Public Shared Sub SetSystemImageList(listView As Windows.Forms.ListView, mode As SHIL)
            Dim shellIconSize As New Guid("46EB5926-582E-4017-9FDF-E8998DAA0950")
            Dim iconPtr As IntPtr = IntPtr.Zero
            Dim iconPtrLarge As IntPtr = IntPtr.Zero
            Dim iconPtrXLarge As IntPtr = IntPtr.Zero
            Dim iconPtrJumbo As IntPtr = IntPtr.Zero
            Dim flags As Integer = SHGFI.SYSICONINDEX Or SHGFI.SMALLICON Or SHGFI.USEFILEATTRIBUTES
            Dim shinfo As New SHFILEINFO
            ' With SYSICONINDEX set, SHGetFileInfo returns the handle of the system image list,
            ' which is what is needed here, rather than an icon.
            iconPtr = SHGetFileInfo(".txt", FILE_ATTRIBUTE_NORMAL, shinfo, cbFileInfo,
                flags)
            Debug.Assert(Not iconPtr.Equals(IntPtr.Zero), "System image list not found")
            ' The assertion only speaks in debug builds; the exception stops every build when no
            ' list handle comes back.
            If (iconPtr.Equals(IntPtr.Zero)) Then Throw New System.Exception("Failed to get the system image list")
            'Select the listview view 
            flags = SHGFI.SYSICONINDEX Or SHGFI.LARGEICON Or SHGFI.USEFILEATTRIBUTES
            'Get the large icon list
            iconPtrLarge = SHGetFileInfo(".txt", FILE_ATTRIBUTE_NORMAL, shinfo, cbFileInfo,
                flags)
            ' &H2 and &H4 are the SHIL.XLarge and SHIL.Jumbo values.
            SHGetImageList(&H2, shellIconSize, iconPtrXLarge)
            SHGetImageList(&H4, shellIconSize, iconPtrJumbo)
            SendMessage(listView.Handle, &H1003, 1, iconPtr)
            SendMessage(listView.Handle, &H1003, 0, iconPtrLarge)
            Select Case mode
                Case SHIL.Large
                    SendMessage(listView.Handle, &H1003, 0, iconPtrLarge)
                Case SHIL.XLarge
                    SendMessage(listView.Handle, &H1003, 0, iconPtrXLarge)
                Case SHIL.Jumbo
                    SendMessage(listView.Handle, &H1003, 0, iconPtrJumbo)
            End Select
        End Sub

        ''' <summary>
        ''' Returns the path's index in the system image list, or 0 when SHGetFileInfo fails.
        ''' </summary>
        Public Shared Function GetIconIndex(ByVal filePath As String) As Integer
            If filePath.ToLower.EndsWith(".xps") Then
            End If
            Dim shfi As New NativeMethods.SHFILEINFO()
            ' With SYSICONINDEX the call returns a list handle when it succeeds, which is why a
            ' zero result is treated as a failure.
            Dim hImg As IntPtr = NativeMethods.SHGetFileInfo(filePath, 0, shfi, System.Runtime.InteropServices.Marshal.SizeOf(shfi), NativeMethods.SHGFI.ICONLOCATION Or NativeMethods.SHGFI.SYSICONINDEX)
            If hImg <> System.IntPtr.Zero Then
                Return shfi.iIcon
            Else
                Return 0
            End If

        End Function
        <DllImport("user32.dll")> Private Shared Function SendMessage(p0 As IntPtr, p1 As Integer, p2 As Integer, p3 As IntPtr) As IntPtr
        End Function

        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function DestroyIcon(ByVal handle As IntPtr) As Boolean
        End Function


        ''' <summary>
        ''' gets the index of the icon for the file extension
        ''' </summary>
        ''' <remarks>returns the lowest index or default icon found for the list</remarks>
        Public Shared Function GetFileIconIndex(filePath As String, mode As Integer) As Integer
            Dim returnIndex As Integer = 0
            Dim shfi As New SHFILEINFO()
            Dim flags As UInteger = &H4000

            If filePath.ToLower.EndsWith(".xps") Then
            End If

            SHGetFileInfo(filePath, 0, shfi, System.Runtime.InteropServices.Marshal.SizeOf(shfi), SHGFI.ICONLOCATION Or SHGFI.SYSICONINDEX)

            Dim iidImageList = New Guid("46EB5926-582E-4017-9FDF-E8998DAA0950")
            Dim himl As IImageList = Nothing
            SHGetImageList(mode, iidImageList, himl)

            If himl IsNot Nothing Then
                Dim hico As IntPtr = System.IntPtr.Zero
                himl.GetIcon(shfi.iIcon, ILD_IMAGE, hico)
                returnIndex = shfi.iIcon
                DestroyIcon(hico)
            End If

            Return returnIndex
        End Function

        ''' <summary>
        ''' Returns the path's icon at the size of the list given by mode, or Nothing when the list
        ''' cannot be obtained or any call throws. The icon is first fetched with ILD_IMAGE; if its
        ''' bitmap is not 32-bit ARGB, it is fetched again with ILD_TRANSPARENT.
        ''' </summary>
        Public Shared Function GetFileIcon(filePath As String, mode As Integer) As Icon
            Try
                Dim iconAsBitmap As Icon
                iconAsBitmap = Nothing

                Dim shfi As New SHFILEINFO()
                Dim flags As UInteger = &H4000

                SHGetFileInfo(filePath, 0, shfi, System.Runtime.InteropServices.Marshal.SizeOf(shfi), SHGFI.ICONLOCATION Or SHGFI.SYSICONINDEX)
                Dim iidImageList = New Guid("46EB5926-582E-4017-9FDF-E8998DAA0950")
                Dim himl As IImageList = Nothing
                SHGetImageList(mode, iidImageList, himl)

                If himl IsNot Nothing Then
                    Dim hico As IntPtr = System.IntPtr.Zero
                    himl.GetIcon(shfi.iIcon, ILD_IMAGE, hico)
                    ' Icon.FromHandle does not take ownership of the handle, so the clone is what
                    ' keeps the icon alive after DestroyIcon frees the native one.
                    iconAsBitmap = System.Drawing.Icon.FromHandle(hico).Clone
                    DestroyIcon(hico)
                    If iconAsBitmap.ToBitmap.PixelFormat <> System.Drawing.Imaging.PixelFormat.Format32bppArgb Then
                        iconAsBitmap.Dispose()
                        himl.GetIcon(shfi.iIcon, ILD_TRANSPARENT, hico)
                        iconAsBitmap = System.Drawing.Icon.FromHandle(hico).Clone
                        DestroyIcon(hico)
                    End If
                End If
                Return iconAsBitmap
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class


    ''' <summary>
    ''' Sets the cancel flag and waits 50 ms so loops that yield through DoEvents can see it before
    ''' the collections are cleared. As an Async Sub its caller cannot await it, and CancelSearch
    ''' stays True until the next add.
    ''' </summary>
    Public Async Sub ClearItems()
        Me.CancelSearch = True
        Await Task.Delay(50)

        Items.Clear()
        imList.Images.Clear()
    End Sub

    ''' <summary>
    ''' Adds one path. Without thumbnails the item gets a system icon index; with them a thumbnail,
    ''' or a placeholder sized for the view mode when the item does not exist, is added to imList
    ''' and the item points at that last image.
    ''' </summary>
    Public Async Function AddItem(path As String) As Task(Of ListViewItem)

        ' Clears any earlier cancel and signals running loops that a new load has begun.
        Me.CancelSearch = False
        Me.ContinueSearching = True
        Await CheckThumbDatabase()
        Dim Item As New ListViewItem(path)
        Dim IconMode As Integer = 0
        If SmallImageList IsNot Nothing Then
            IconMode = 1
        ElseIf ViewMode = Enums.ViewModes.Large OrElse ViewMode = Enums.ViewModes.Medium OrElse ViewMode = Enums.ViewModes.Normal OrElse ViewMode = Enums.ViewModes.Tile Then
            IconMode = 0
        ElseIf ViewMode = Enums.ViewModes.XLarge Then
            IconMode = 2
        Else
            IconMode = 4
        End If

        If Not LoadThumbnail Then
            If Item.IsDirectory Then
                Item.ImageIndex = Math.Max(0, NativeMethods.GetFileIconIndex(path, IconMode))
            Else
                Item.ImageIndex = Math.Max(0, NativeMethods.GetFileIconIndex(path, IconMode))
            End If
            Items.Add(Item)
        Else
            If Item.ItemExists Then
                Dim Thumbnail As Bitmap = GetThumbnail(path)
                imList.Images.Add(Thumbnail)
                Thumbnail.Dispose()
            Else
                Select Case ViewMode
                    Case Enums.ViewModes.Details
                        imList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case Enums.ViewModes.Large
                        imList.Images.Add(ImageResources.Resources.file_delete_48px)
                    Case Enums.ViewModes.List
                        imList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case Enums.ViewModes.Medium
                        imList.Images.Add(ImageResources.Resources.file_delete_24px)
                    Case Enums.ViewModes.Normal
                        imList.Images.Add(ImageResources.Resources.file_delete_32px)
                    Case Enums.ViewModes.Small
                        imList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case Enums.ViewModes.Tile
                        imList.Images.Add(ImageResources.Resources.file_delete_48px)
                    Case Enums.ViewModes.XLarge
                        imList.Images.Add(ImageResources.Resources.file_delete_64px)
                    Case Enums.ViewModes.XXLarge
                        imList.Images.Add(ImageResources.Resources.file_delete_128px)
                    Case Enums.ViewModes.XXXLarge
                        imList.Images.Add(ImageResources.Resources.file_delete_256px)
                    Case Else
                        imList.Images.Add(ImageResources.Resources.file_delete_16px)
                End Select

            End If
            Item.ImageIndex = imList.Images.Count - 1
            Items.Add(Item)
        End If
        Return Item
    End Function
    ''' <summary>
    ''' Main loader. After preparing the cache and waiting 50 ms, it fills items either with system
    ''' icon indices or, when thumbnails are on, with shell icons copied into imList. Hidden paths
    ''' are skipped unless ShowHiddenItems is set. With LoadThumb it starts a background thumbnail
    ''' pass 500 ms after the items are in.
    ''' </summary>
    Public Async Sub AddRange(ByVal Paths As String(), Optional LoadThumb As Boolean = False)
        Me.CancelSearch = False
        Me.ContinueSearching = True
        Await CheckThumbDatabase()
        Await Task.Delay(50)

        Dim IconMode As Integer
        '0=square
        '1=small
        '2=large
        '3=medium
        '4=extralarge

        If SmallImageList IsNot Nothing Then
            IconMode = 1
        ElseIf ViewMode = Enums.ViewModes.Large OrElse ViewMode = Enums.ViewModes.Medium OrElse ViewMode = Enums.ViewModes.Normal OrElse ViewMode = Enums.ViewModes.Tile Then
            IconMode = 0
        ElseIf ViewMode = Enums.ViewModes.XLarge Then
            IconMode = 2
        Else
            IconMode = 4
        End If
        Me.SetImageLists()
        Dim PendingItems As New List(Of ListViewItem)
        PendingItems.Capacity = 0
        ' From here a call that sets ContinueSearching again makes this loop exit through Exit
        ' Sub, and any items still held in PendingItems are then not added.
        Me.ContinueSearching = False
        For Index As Integer = 0 To Paths.Count - 1
            If CancelSearch Then Exit Sub
            If ContinueSearching Then Exit Sub
            ' Three-character paths such as "C:\" are kept even when they carry the hidden
            ' attribute.
            If Not ShowHiddenItems AndAlso IO.File.GetAttributes(Paths(Index)).HasFlag(IO.FileAttributes.Hidden) AndAlso Not Paths(Index).Length = 3 Then Continue For
            Dim Item As New ListViewItem(Paths(Index))
            If ShowExeProductName Then Item.Text = Item.GetExeInfo(Paths(Index)) & "" & Item.Text & ""
            If Not LoadThumbnail Then
                If Item.IsDirectory Then
                    Item.ImageIndex = Math.Max(0, NativeMethods.GetFileIconIndex(Paths(Index), IconMode))
                Else
                    Item.ImageIndex = Math.Max(0, NativeMethods.GetIconIndex(Paths(Index)))
                End If
                PendingItems.Add(Item)
                ' DoEvents keeps the window responsive and lets Cancel or a new load run between
                ' items; that is also how the flags checked at the top of the loop can change.
                Application.DoEvents()

            Else
                If Item.ItemExists Then
                    Dim Icon As Icon = NativeMethods.GetFileIcon(Paths(Index), IconMode)
                    imList.Images.Add(Icon.ToBitmap)
                    Icon.Dispose()
                Else
                    Select Case ViewMode
                        Case Enums.ViewModes.Details
                            imList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Case Enums.ViewModes.Large
                            imList.Images.Add(ImageResources.Resources.file_delete_48px)
                        Case Enums.ViewModes.List
                            imList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Case Enums.ViewModes.Medium
                            imList.Images.Add(ImageResources.Resources.file_delete_24px)
                        Case Enums.ViewModes.Normal
                            imList.Images.Add(ImageResources.Resources.file_delete_32px)
                        Case Enums.ViewModes.Small
                            imList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Case Enums.ViewModes.Tile
                            imList.Images.Add(ImageResources.Resources.file_delete_48px)
                        Case Enums.ViewModes.XLarge
                            imList.Images.Add(ImageResources.Resources.file_delete_64px)
                        Case Enums.ViewModes.XXLarge
                            imList.Images.Add(ImageResources.Resources.file_delete_128px)
                        Case Enums.ViewModes.XXXLarge
                            imList.Images.Add(ImageResources.Resources.file_delete_256px)
                        Case Else
                            imList.Images.Add(ImageResources.Resources.file_delete_16px)
                    End Select

                End If
                ' Count - 1 right after the Add ties this item to the image just appended, so
                ' images and items stay in the same order.
                Item.ImageIndex = imList.Images.Count - 1

                ' In thumbnail mode up to 200 paths are added in one batch at the end, while
                ' longer lists add each item as it is built so it shows at once: 200 paths give
                ' 199 < 200 and are batched, 201 are not.
                If Paths.Count - 1 < 200 Then
                    PendingItems.Add(Item)
                Else
                    Items.Add(Item)
                End If
                ' Yields on items 0, 10, 20 and so on, so every tenth item gives the UI a chance
                ' to run.
                If Index Mod 10 = 0 Then Application.DoEvents()
            End If
        Next
        ' After a load the state marker list is detached, so no state images are shown.
        StateImageList = Nothing
        If PendingItems.Count > 0 Then
            Items.AddRange(PendingItems.ToArray)
        End If

        Application.DoEvents()

        Await Task.Delay(500)
        ' The pass replaces the icons in imList with cached or newly built thumbnails on a worker
        ' thread.
        If LoadThumb Then RefreshThumbnails()
    End Sub
    ''' <summary>
    ''' Adds the paths with no icon lookup and no hidden-file filter, all in one batch at the end.
    ''' In thumbnail mode each item gets ImageIndex -1, meaning no image, until a thumbnail pass
    ''' sets one.
    ''' </summary>
    Public Async Sub AddRangeSimple(Paths As String())
        Me.CancelSearch = False
        Me.ContinueSearching = True
        Await CheckThumbDatabase()

        Await Task.Delay(50)

        Dim PendingItems As New List(Of ListViewItem)
        PendingItems.Capacity = 0
        Me.ContinueSearching = False
        For Index As Integer = 0 To Paths.Count - 1
            If CancelSearch Then Exit Sub
            If ContinueSearching Then Exit Sub
            Dim Item As New ListViewItem(Paths(Index))
            If Not LoadThumbnail Then

                PendingItems.Add(Item)

                Application.DoEvents()
            Else
                Item.ImageIndex = -1
                PendingItems.Add(Item)
                Application.DoEvents()
            End If

        Next
        Items.AddRange(PendingItems.ToArray)
    End Sub

    ''' <summary>
    ''' Returns False when no cache path is set; otherwise it creates the file if needed, opens a
    ''' new connection and tries to create the thumbs table (id, path, thumb, SIZE). When the table
    ''' already exists, CREATE TABLE throws, the error is logged and the function still returns
    ''' True.
    ''' </summary>
    Public Async Function CheckThumbDatabase() As Task(Of Boolean)
        Dim ConnectError As Exception
        Dim CommandError As Exception
        If Me.ThumbnailDbPath = "" Then
            Return False
        Else
            Try
                If Not FileIO.FileSystem.FileExists(ThumbnailDbPath) Then
                    SQLiteConnection.CreateFile(ThumbnailDbPath)
                End If
                Try
                    ' Each call builds a new connection object and stores it in thumbConnection.
                    thumbConnection = New SQLiteConnection(String.Format("Data Source={0};", ThumbnailDbPath))
                Catch ex As Exception
                    ConnectError = ex
                End Try
                If thumbConnection.State <> ConnectionState.Open Then thumbConnection.Open()
                Dim Command As New SQLiteCommand(String.Format("CREATE TABLE thumbs(id int IDENTITY (1,1) PRIMARY KEY, path nvarchar(255), thumb Varbinary(400),SIZE INT);", imList.ImageSize.Width), thumbConnection)
                Command.ExecuteNonQuery()
                ' Reached only when the table was just created; on the usual path the exception
                ' skips this wait.
                Await Task.Delay(100)
            Catch ex As Exception
                CommandError = ex
                Debug.WriteLine(CommandError.Message)
            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' Looks up a cached thumbnail by path and the current imList width, so one file can have a row
    ''' for each size. It returns Nothing when the cache is off, no row matches or the query fails,
    ''' and each lookup with the cache on waits 100 ms before returning.
    ''' </summary>
    Public Async Function LoadThumbnailFromDb(path As String) As Task(Of Image)
        Dim QueryError As Exception
        Try
            If Me.ThumbnailDbPath <> "" Then
                ' When no earlier call has created thumbConnection this line throws, and the outer
                ' Catch returns Nothing.
                If thumbConnection.State <> ConnectionState.Open Then thumbConnection.Open()

                Dim Command As New SQLiteCommand(String.Format("select *,CAST(THUMB as VARBINARY) FROM thumbs where  SIZE={0} and path=@path", imList.ImageSize.Width), thumbConnection)
                ' The path is bound as a parameter, so quotes or other characters in a file name
                ' cannot change the SQL.
                Command.Parameters.AddWithValue("@path", path)
                Dim Image As Image = Nothing
                Dim ReadError As Exception

                Try
                    Dim Reader As Data.Common.DbDataReader = Command.ExecuteReaderAsync.Result
                    If Reader.HasRows Then

                        Reader.Read()

                        ' Column 2 of SELECT * is thumb in the table's column order id, path,
                        ' thumb, SIZE; only the first matching row is read.
                        Image = ImageTools.Convertor.ImageFromByte(Reader.GetValue(2))
                    End If
                    Reader.Close()
                Catch ex As Exception
                    ReadError = ex
                    Debug.WriteLine(ReadError.Message)
                Finally

                End Try

                Await Task.Delay(100)
                Return Image

            End If
        Catch ex As Exception
            QueryError = ex
            Return Nothing
        End Try
        ' Reached when no cache path is set.
        Return Nothing
    End Function
End Class
