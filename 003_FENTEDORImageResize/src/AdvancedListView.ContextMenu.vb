' Supplies the picture for each list item and handles the right-click menus and toolbar of the
' explorer-style grid. GetThumb picks a source by lowercase extension: ImageMagick for ImageExt,
' Windows shell thumbnails for extensions in _selectedFiles, an SVG converter, a PSD loader, and
' file or shortcut-target icons for anything else, with LoadThumbnailFromDb and SaveThumbnail used
' around generation when ThumbnailDbPath is set. The menu handlers read the selection through
' NumberOfSelection, SelectedItem and SelectedItems. They either act directly (clipboard, open,
' run, delete, hide) or raise ContextMenuCommand with an ExplorerCommand for the host to carry
' out. ShowContextMenu picks the popup from ExplorerMode, and OnContextMenuOpening syncs the check
' marks of the view items before any of the five default popups appears.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Imports DevExpress.XtraGrid.Views.WinExplorer
Imports FENTEDOR.BaseTools
Imports DevExpress.XtraBars
Imports ImageMagick
Imports FENTEDOR.ImageTools
Imports FENTEDOR.BaseTools.FileTools
Imports FENTEDOR.Colors
Imports Microsoft.WindowsAPICodePack.Shell
Imports DevExpress.XtraPrinting


Partial Public Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region " Methods "

    ''' <summary>
    ''' Returns the image shown for Path, and every failure ends in the placeholder square built in
    ''' the Catch block. With ShowThumbnail on, directories go to GetImage and files are dispatched
    ''' by extension; with it off, files with an extension get a plain file icon. The branches run
    ''' in a fixed order, so an extension found in ImageExt takes the ImageMagick path even if it is
    ''' also in _selectedFiles.
    ''' </summary>
    Function GetThumb(Path As String) As Image
        ' Extension keeps the leading dot and is lowered, so "Photo.JPG" gives ".jpg", which is
        ' why it can be compared with ".svg" and ".psd" directly; a name without a dot gives an
        ' empty Ext.
        Dim Ext As String = FileIO.FileSystem.GetFileInfo(Path).Extension.ToLower
        Try
            Dim img As Image = Nothing
            If ShowThumbnail Then
                If Not File.GetAttributes(Path).HasFlag(FileAttributes.Directory) Then
                    If ImageExt.Contains(Ext) Then 'VYGENEROVAT MONIKU....
                        If GetIconSizeType() = DevExpress.Utils.Helpers.IconSizeType.Small Then

                        Else
                            ' Files of 5 bytes or less are not decoded and get GetImage instead.
                            ' For larger files the cache is read first, but only when a thumbnail
                            ' database path is configured, and generation runs only if that lookup
                            ' gave Nothing.
                            If FileIO.FileSystem.GetFileInfo(Path).Length > 5 Then
                                If ThumbnailDbPath <> "" Then img = LoadThumbnailFromDb(Path)
                                If img Is Nothing Then
                                    Dim magickImg As MagickImage = New MagickImage(Path)
                                    ' Both sides use the icon width, so the box is square; with
                                    ' IgnoreAspectRatio off, Thumbnail fits the picture inside it
                                    ' keeping its proportions, e.g. a 4000x2000 photo in a 96 box
                                    ' becomes 96x48.
                                    Dim geometry = New MagickGeometry(GetIconSize().Width, GetIconSize().Width)
                                    geometry.IgnoreAspectRatio = False
                                    magickImg.Thumbnail(geometry)
                                    Dim stream = New MemoryStream()
                                    ' Encodes the thumbnail into memory in the format chosen by
                                    ' this numeric MagickFormat value so System.Drawing can read
                                    ' it back; Position must return to 0 before Image.FromStream
                                    ' reads it.
                                    magickImg.Write(stream, CType(181, ImageMagick.MagickFormat))
                                    stream.Position = 0
                                    magickImg.Dispose()
                                    ' GDI+ keeps reading from the stream for the life of an image
                                    ' made by Image.FromStream, so tmp and the stream are released
                                    ' only when AlignImageForIcon returned a different image.
                                    Dim tmp As Image = Image.FromStream(stream)
                                    img = ResizeClass.AlignImageForIcon(tmp)
                                    If img IsNot tmp Then
                                        tmp.Dispose()
                                        stream.Dispose()
                                    End If
                                    ' The cache receives the result of the first alignment; the
                                    ' second alignment to GetIconSize below is applied to both
                                    ' cached and freshly made thumbnails.
                                    SaveThumbnail(Path, img)
                                End If
                                img = ResizeClass.AlignImageForIcon(img, GetIconSize())
                            Else
                                img = GetImage(Path)
                            End If
                        End If
                    ElseIf _selectedFiles.Contains(Ext) Then
                        If GetIconSizeType() = DevExpress.Utils.Helpers.IconSizeType.Small Then

                        Else
                            If FileIO.FileSystem.GetFileInfo(Path).Length > 5 Then
                                If ThumbnailDbPath <> "" Then img = LoadThumbnailFromDb(Path)
                                If img Is Nothing Then
                                    ' Uses the Windows shell thumbnail for the file, scales the
                                    ' extra-large bitmap to GetIconSize with ResizeImage before
                                    ' caching, and aligns it to the icon size afterwards like the
                                    ' image branch.
                                    Dim shell As ShellFile = ShellFile.FromFilePath(Path)
                                    img = shell.Thumbnail.ExtraLargeBitmap
                                    img = ResizeClass.ResizeImage(img, GetIconSize(), True)
                                    shell.Dispose()
                                    SaveThumbnail(Path, img)
                                End If
                                img = ResizeClass.AlignImageForIcon(img, GetIconSize())
                            Else
                                img = GetImage(Path)
                            End If
                        End If
                    ElseIf ".svg" = Ext Then
                        If GetIconSizeType() = DevExpress.Utils.Helpers.IconSizeType.Small Then

                        Else
                            If FileIO.FileSystem.GetFileInfo(Path).Length > 5 Then
                                'Nacist icon nahledu
                                If ThumbnailDbPath <> "" Then img = LoadThumbnailFromDb(Path)
                                ' SVG files are rendered at the icon width and cached as rendered;
                                ' unlike the image and shell branches, no AlignImageForIcon step
                                ' follows here.
                                If img Is Nothing Then
                                    'Nacit nahled
                                    img = Convertor.ImagreFromSvgFile(Path, GetIconSize().Width)
                                    SaveThumbnail(Path, img)
                                End If
                            Else
                                img = GetImage(Path)
                            End If
                        End If
                    ElseIf ".psd" = Ext Then
                        If GetIconSizeType() = DevExpress.Utils.Helpers.IconSizeType.Small Then

                        Else
                            If FileIO.FileSystem.GetFileInfo(Path).Length > 5 Then
                                'Nacist icon nahledu
                                If ThumbnailDbPath <> "" Then img = LoadThumbnailFromDb(Path)
                                If img Is Nothing Then
                                    'Nacit nahled
                                    img = FENTEDOR.ImageTools.Codes.LoadImage(Path)
                                    img = FENTEDOR.ImageTools.Resize.AlignImageForIcon(FENTEDOR.ImageTools.Resize.ResizeImage(img, GetIconSize(), True))
                                    SaveThumbnail(Path, img)
                                End If
                            Else
                                img = GetImage(Path)
                            End If
                        End If
                    Else
                        If Not Ext = "" Then
                            ' Shortcuts show their target rather than the link file: folder
                            ' targets through GetImage, file targets through the native file icon
                            ' at the current size type; a target that exists neither as file nor
                            ' folder leaves img Nothing for the placeholder below.
                            If Ext = ".lnk" Then
                                Dim target As String = GetShortcutTarget(Path)
                                If FileIO.FileSystem.FileExists(target) OrElse FileIO.FileSystem.DirectoryExists(target) Then
                                    If File.GetAttributes(target).HasFlag(FileAttributes.Directory) Then
                                        img = GetImage(target)
                                    Else
                                        img = NativeMethods.GetFileIcon(target, GetIconSizeType()).ToBitmap
                                    End If
                                Else
                                    img = Nothing
                                End If
                            Else
                                ' Any other extension gets the icon returned by
                                ' FileIcon.GetIconFrom at the current size type, converted to a
                                ' bitmap.
                                Dim Xy As FENTEDOR.BaseTools.FileTools.FileIcon = New FENTEDOR.BaseTools.FileTools.FileIcon(Path)
                                img = Xy.GetIconFrom(Path, GetIconSizeType(), True).ToBitmap
                            End If
                        Else
                            img = GetImage(Path)
                        End If
                    End If

                    ' A source that produced no image gets a square WhiteSmoke bitmap of the icon
                    ' width, which is passed to SaveThumbnail like a generated thumbnail.
                    If img Is Nothing Then
                        Dim tmpThumb As New Bitmap(GetIconSize().Width, GetIconSize().Width)
                        Using graphic As Graphics = Graphics.FromImage(tmpThumb), brush As New System.Drawing.SolidBrush(Color.WhiteSmoke)
                            graphic.FillRectangle(brush, New System.Drawing.Rectangle(0, 0, tmpThumb.Width, tmpThumb.Height))
                        End Using
                        SaveThumbnail(Path, tmpThumb)
                        img = tmpThumb
                    End If

                Else
                    img = GetImage(Path)
                End If
            Else
                ' With thumbnails off, files with an extension get FileIcon.FileIcon at the
                ' current size type; folders and names without an extension use GetImage.
                ' File.GetAttributes throws for a path that no longer exists, which ends in the
                ' Catch placeholder.
                If Not Ext = "" Then
                    If Not File.GetAttributes(Path).HasFlag(FileAttributes.Directory) Then
                        Dim ICO As New FileIcon(Path)
                        img = ICO.FileIcon(GetIconSizeType())
                    Else
                        img = GetImage(Path)
                    End If
                Else
                    img = GetImage(Path)
                End If
            End If
            Return img
        Catch ex As Exception
            ' Any failure gives a WhiteSmoke square of GetIconSize().Width on each side. Unlike
            ' the Nothing case above, this square is not saved to the cache.
            Dim tmpThumb As New Bitmap(GetIconSize().Width, GetIconSize().Width)
            Using graphic As Graphics = Graphics.FromImage(tmpThumb), brush As New System.Drawing.SolidBrush(Color.WhiteSmoke)
                graphic.FillRectangle(brush, New System.Drawing.Rectangle(0, 0, tmpThumb.Width, tmpThumb.Height))
            End Using

            Return tmpThumb
        End Try

    End Function

    ''' <summary>
    ''' Creates the COM shell object from a fixed CLSID, opens the link through CreateShortcut and
    ''' reads its TargetPath. Any failure is written to the console and gives String.Empty, so
    ''' callers must check the result before using it, as GetThumb does with FileExists and
    ''' DirectoryExists.
    ''' </summary>
    Public Function GetShortcutTarget(ByVal filePath As String) As String
        Try
            Dim shell As IWshRuntimeLibrary.WshShell = CType(Activator.CreateInstance(Marshal.GetTypeFromCLSID(New Guid("72C24DD5-D70A-438B-8A42-98424B88AFB8"))), IWshRuntimeLibrary.WshShell)
            Dim link = CType(shell.CreateShortcut(filePath), IWshRuntimeLibrary.IWshShortcut)
            Return link.TargetPath
        Catch ex As Exception
            Console.WriteLine($"Error reading shortcut: {ex.Message}")
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Renders a printable component to a bitmap by building a document on a new PrintingSystemBase
    ''' and exporting it as an image into a memory stream.
    ''' </summary>
    Private Function PrintableToBitmap(printable As DevExpress.XtraPrinting.IBasePrintable) As Bitmap

        Dim link As DevExpress.XtraPrintingLinks.PrintableComponentLinkBase = New DevExpress.XtraPrintingLinks.PrintableComponentLinkBase(New DevExpress.XtraPrinting.PrintingSystemBase())
        link.Component = printable
        link.CreateDocument(True)

        Dim imageStream As New MemoryStream()

        Dim imageExportOptions = New DevExpress.XtraPrinting.ImageExportOptions()
        ' PageRange "1" limits the export to the first page, so the returned bitmap shows only
        ' that page even for longer documents.
        imageExportOptions.ExportMode = ImageExportMode.SingleFilePageByPage
        imageExportOptions.PageRange = "1"

        link.ExportToImage(imageStream, imageExportOptions)
        imageStream.Position = 0
        Dim nimg As Bitmap
        Using streamImg As New Bitmap(imageStream)
            ' Copying into a new Bitmap detaches the result from the stream, so the stream can be
            ' closed and the returned bitmap stays usable.
            nimg = New Bitmap(streamImg)
        End Using
        imageStream.Close()

        Return nimg
    End Function

#End Region

#Region " Context Menu "

    ''' <summary>
    ''' Runs on right mouse-up over the grid and opens the menu at the screen cursor. With
    ''' ShowDefaultMenu, the popup is chosen by ExplorerMode, and a mode not listed shows nothing.
    ''' Otherwise CustomDevMenu wins over CustomContextMenu, and if neither is set no menu appears.
    ''' </summary>
    Private Sub ShowContextMenu(sender As Object, e As MouseEventArgs) Handles MainGrid.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If ShowDefaultMenu Then
                Select Case ExplorerMode
                    Case ExplorerModes.Desktop
                        popDesktop.ShowPopup(Control.MousePosition)
                    Case ExplorerModes.EdoWindow
                        popMenuEdoWindow.ShowPopup(Control.MousePosition)
                    Case ExplorerModes.Library
                        popLibrary.ShowPopup(Control.MousePosition)
                    Case ExplorerModes.QuickLaunch
                        popQuickLaunch.ShowPopup(Control.MousePosition)
                    Case ExplorerModes.Search
                        popSearch.ShowPopup(Control.MousePosition)
                End Select
            Else
                If Not CustomDevMenu Is Nothing Then
                    CustomDevMenu.ShowPopup(Control.MousePosition)
                ElseIf Not CustomContextMenu Is Nothing Then
                    CustomContextMenu.Show(Control.MousePosition)
                End If
            End If
        End If
    End Sub

    'BAR CONTEXT MENU--------------------------------------------------------------------------------------------------------------
    Private Sub ToggleShowHidden(sender As Object, e As ItemClickEventArgs) Handles bbiShowHiddenItems.ItemClick
        ' Flips the flag, mirrors it on the menu check, reloads the items so hidden files appear
        ' or vanish, then raises ViewStyleChanges so listeners learn of the new setting.
        ShowHidden = Not ShowHidden
        bbiShowHiddenItems.Checked = ShowHidden
        RefreshItems()
        RaiseEvent ViewStyleChanges(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Each view handler below passes a style from WinExplorerViewStyle to SetView with True as its
    ''' second argument; they differ only in the style.
    ''' </summary>
    Private Sub ViewAsList(sender As Object, e As ItemClickEventArgs) Handles chkList.ItemClick
        SetView(WinExplorerViewStyle.List, True)
    End Sub

    Private Sub ViewAsLarge(sender As Object, e As ItemClickEventArgs) Handles chkLarge.ItemClick
        SetView(WinExplorerViewStyle.Large, True)
    End Sub

    Private Sub ViewAsMedium(sender As Object, e As ItemClickEventArgs) Handles chkMedium.ItemClick
        SetView(WinExplorerViewStyle.Medium, True)
    End Sub

    Private Sub ViewAsSmall(sender As Object, e As ItemClickEventArgs) Handles chkSmall.ItemClick
        SetView(WinExplorerViewStyle.Small, True)
    End Sub

    Private Sub ViewAsTile(sender As Object, e As ItemClickEventArgs) Handles chkTile.ItemClick
        SetView(WinExplorerViewStyle.Tiles, True)
    End Sub

    Private Sub ViewAsExtraLarge(sender As Object, e As ItemClickEventArgs) Handles chkExtraLarge.ItemClick
        SetView(WinExplorerViewStyle.ExtraLarge, True)
    End Sub

    Private Sub ViewAsContent(sender As Object, e As ItemClickEventArgs) Handles chkContent.ItemClick
        SetView(WinExplorerViewStyle.Content, True)
    End Sub

    ''' <summary>
    ''' Shared BeforePopup handler for all five default popups. ContextMenuBeforePopup is raised
    ''' first so host handlers run before the check marks are synced. Both Default and Medium styles
    ''' check chkMedium, so the Medium item appears ticked for either.
    ''' </summary>
    Private Sub OnContextMenuOpening(sender As Object, e As CancelEventArgs) Handles popMenuEdoWindow.BeforePopup, popQuickLaunch.BeforePopup, popLibrary.BeforePopup, popDesktop.BeforePopup, popSearch.BeforePopup
        RaiseEvent ContextMenuBeforePopup(Me, New EventArgs())

        bbiShowHiddenItems.Checked = ShowHidden

        Select Case ExplorerView.OptionsView.Style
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
    End Sub

    ''' <summary>
    ''' Handles the buttons of the embedded button edit by index: 0 new folder, 1 refresh, 2 paste,
    ''' 3 copy, 4 cut. All default popups are hidden first so none stays open over the result.
    ''' </summary>
    Private Sub OnToolbarButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEdit1.ButtonClick
        popMenuEdoWindow.HidePopup()
        popDesktop.HidePopup()
        popLibrary.HidePopup()
        popQuickLaunch.HidePopup()
        popSearch.HidePopup()

        Select Case e.Button.Index
            Case 0 'Create Folder
                RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(Me.SelectedItems, ExplorerCommand.NewFolder))
            Case 1 'Refresh
                ' Refresh reloads the current folder from disk and then refreshes the view's data
                ' so the grid shows the reloaded items.
                LoadPath(CurrentPath)
                ExplorerView.RefreshData()
            Case 2 'PASTE
                Dim test As System.Collections.Specialized.StringCollection = Clipboard.GetFileDropList()
                Dim sList As New List(Of String)(0)
                For Each sel As String In test
                    sList.Add(sel)
                Next
            Case 3 'COPY 
                Dim sList As New List(Of String)(0)
                ' Copy and cut repeat the bbiCopy and bbiCut handlers: the selected paths go to
                ' SendToClipboard with Copy or Move, and nothing happens with an empty selection.
                If NumberOfSelection > 0 Then
                    For I As Integer = 0 To SelectedItems.Count - 1
                        sList.Add(SelectedItems(I).Path)
                    Next
                    Me.SendToClipboard(ClipboardEffect.Copy, sList.ToArray)
                    sList.Clear()
                End If
            Case 4 'CUT
                Dim sList As New List(Of String)(0)
                If NumberOfSelection > 0 Then
                    For I As Integer = 0 To SelectedItems.Count - 1
                        sList.Add(SelectedItems(I).Path)
                    Next
                    Me.SendToClipboard(ClipboardEffect.Move, sList.ToArray)
                    sList.Clear()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Puts the selected paths on the clipboard with the Move effect, marking them to be moved when
    ''' pasted. ToArray copies the list, so clearing sList afterwards does not affect what was sent.
    ''' </summary>
    Private Sub CutSelection(sender As Object, e As ItemClickEventArgs) Handles bbiCut.ItemClick
        Dim sList As New List(Of String)(0)
        If NumberOfSelection > 0 Then
            For I As Integer = 0 To SelectedItems.Count - 1
                sList.Add(SelectedItems(I).Path)
            Next
            Me.SendToClipboard(ClipboardEffect.Move, sList.ToArray)
            sList.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same as CutSelection, but with the Copy effect so a paste duplicates the files.
    ''' </summary>
    Private Sub CopySelection(sender As Object, e As ItemClickEventArgs) Handles bbiCopy.ItemClick
        Dim sList As New List(Of String)(0)
        If NumberOfSelection > 0 Then
            For I As Integer = 0 To SelectedItems.Count - 1
                sList.Add(SelectedItems(I).Path)
            Next
            Me.SendToClipboard(ClipboardEffect.Copy, sList.ToArray)
            sList.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Calls Open(False) on the single selected item or on each item of a multiple selection; with
    ''' nothing selected the handler does nothing.
    ''' </summary>
    Private Sub OpenSelectedItems(sender As Object, e As ItemClickEventArgs) Handles bbiOpen.ItemClick
        If NumberOfSelection = 1 Then
            If SelectedItem.IsFolder Then
                SelectedItem.Open(False)
            Else
                SelectedItem.Open(False)
            End If
        ElseIf NumberOfSelection > 1 Then
            For I As Integer = 0 To SelectedItems.Count - 1
                SelectedItems(I).Open(False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows the Windows "Open with" dialog by starting rundll32 with shell32's OpenAs_RunDLL entry
    ''' and the file path.
    ''' </summary>
    Private Sub RunSelectedFileExternally(sender As Object, e As ItemClickEventArgs) Handles bbiOpenWith.ItemClick
        If NumberOfSelection = 1 Then
            Try
                ' Folders are ignored without a message, and exceptions are shown as an error. The error
                ' below only covers a selection count other than 1, including 0.
                If Not SelectedItem.IsFolder Then
                    Dim HTA As New Diagnostics.Process
                    With HTA
                        Dim path As String = SelectedItem.Path
                        Dim File As New FENTEDOR.BaseTools.FileTools(path)
                        ' For a shortcut that FileTools does not report as an application, path is
                        ' replaced by the ShortcutLink target, so the dialog is offered for the
                        ' target file rather than the .lnk.
                        If path.ToString.EndsWith(".lnk") Then
                            If File.GeneralInfo.IsApplication Then

                            Else
                                If path.EndsWith(".lnk") Then
                                    Dim link As ShortcutLink
                                    link = New ShortcutLink(path)
                                    path = link.Path
                                End If
                            End If
                        End If
                        .StartInfo.FileName = "rundll32.exe"
                        .StartInfo.Arguments = "shell32.dll,OpenAs_RunDLL " & path
                    End With
                    HTA.Start()
                    HTA = Nothing
                End If
            Catch ex As Exception
                ShowError("Open With", ex.Message)
            End Try
        Else
            ShowError("Open With", "Supported just for single item and not for folders")
        End If
    End Sub

    ''' <summary>
    ''' Raised with no items, since adding does not depend on the current selection.
    ''' </summary>
    Private Sub AddItemCommand(sender As Object, e As ItemClickEventArgs) Handles bbiAddItem.ItemClick
        RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(Nothing, ExplorerCommand.AddItem))
    End Sub

    ''' <summary>
    ''' Hands the whole selection to the host as AddToBasket; an empty selection shows an error
    ''' instead of raising the command.
    ''' </summary>
    Private Sub AddSelectionToBasket(sender As Object, e As ItemClickEventArgs) Handles bbiAddToBasket.ItemClick
        If NumberOfSelection > 0 Then
            RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.AddToBasket))
        Else
            ShowError("Add to basket", "No items selected")
        End If
    End Sub

    ''' <summary>
    ''' Accepts zero or one selected item and passes SelectedItems so the host can create the folder
    ''' in the current path or in the selected one; two or more selected items give an error.
    ''' </summary>
    Private Sub AdvancedNewFolder(sender As Object, e As ItemClickEventArgs) Handles bbiAdvancedNewFolder.ItemClick
        If NumberOfSelection <= 1 Then
            RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.AdvancedNewFolder))
        Else
            ShowError("New Folder", "Only one folder can be selected")
        End If
    End Sub

    ''' <summary>
    ''' Raised with no selection check, so the host receives SelectedItems even when it is empty.
    ''' </summary>
    Private Sub ApplyFolderStructure(sender As Object, e As ItemClickEventArgs) Handles bbiApplyFolderStructure.ItemClick
        RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.ApplyStructure))
    End Sub

    Private Sub BatchNewFolder(sender As Object, e As ItemClickEventArgs) Handles bbibatchNewFolder.ItemClick
        If NumberOfSelection <= 1 Then
            RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.BatchNewFolder))
        Else
            ShowError("New Folder", "Only one folder can be selected")
        End If
    End Sub

    Private Sub ClearSelectionItems(sender As Object, e As ItemClickEventArgs) Handles bbiClearSelection.ItemClick
        ClearSelection()
    End Sub

    ''' <summary>
    ''' Joins the selected paths one per line with AppendLine, so two items give "first path", line
    ''' break, "second path", line break, including a break after the last one.
    ''' </summary>
    Private Sub CopyPathsToClipboard(sender As Object, e As ItemClickEventArgs) Handles bbiCopyPath.ItemClick
        If NumberOfSelection > 0 Then
            Dim sb As New StringBuilder
            For Each item As AdvancedListViewItem In SelectedItems
                sb.AppendLine(item.Path)
            Next
            Clipboard.SetText(sb.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation first; on Yes, each selected item is deleted, the view is reloaded
    ''' with RefreshItems, and a message is shown. No or an empty selection leaves the files
    ''' untouched.
    ''' </summary>
    Private Sub DeleteSelectedItems(sender As Object, e As ItemClickEventArgs) Handles bbiDeleteFromPC.ItemClick
        If NumberOfSelection >= 1 Then
            Dim dlg As DialogResult = MessageBoxMdu.ShowMessage(Me, "Do you want to delete selected items from PC ?", "Delete selected items from PC", MessageBoxButtons.YesNo)
            If dlg = DialogResult.Yes Then
                For Each item As AdvancedListViewItem In SelectedItems
                    item.Delete()
                Next
                RefreshItems()
                ShowError("Do you want to delete selected items from PC ?", "Done")
            End If
        Else
            ShowError("Do you want to delete selected items from PC ?", "No items selected")
        End If
    End Sub

    ''' <summary>
    ''' Calls ShowHide(True) on each selected item and reloads the current folder so the changed
    ''' hidden state shows at once.
    ''' </summary>
    Private Sub UnhideSelectedItems(sender As Object, e As ItemClickEventArgs) Handles bbiHideItem.ItemClick
        If NumberOfSelection >= 1 Then
            For Each item As AdvancedListViewItem In SelectedItems
                item.ShowHide(True)
            Next
            LoadPath(CurrentPath)
        Else
            ShowError("Are you sure you want to hide selected items ?", "No items selected")
        End If
    End Sub

    Private Sub NewFolderCommand(sender As Object, e As ItemClickEventArgs) Handles bbiNewFolder.ItemClick
        If NumberOfSelection <= 1 Then
            RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.NewFolder))
        Else
            ShowError("New Folder", "Only one folder can be selected")
        End If
    End Sub

    ''' <summary>
    ''' With nothing selected the current folder is opened through a temporary item built with index
    ''' -1; with one item that item is opened; more than one shows an error.
    ''' </summary>
    Private Sub OpenCurrentOrSelected(sender As Object, e As ItemClickEventArgs) Handles bbiOpenPath.ItemClick
        If NumberOfSelection = 0 Then
            Dim item As New AdvancedListViewItem(CurrentPath, -1)
            item.OpenPath()
        ElseIf NumberOfSelection = 1 Then
            SelectedItem.OpenPath()
        Else
            ShowError("Open file manager", "More than 1 folder selected")
        End If
    End Sub

    ''' <summary>
    ''' Follows the same 0, 1 or more rule as OpenCurrentOrSelected, but shows the file properties
    ''' instead.
    ''' </summary>
    Private Sub ShowPropertiesOfSelection(sender As Object, e As ItemClickEventArgs) Handles bbiProperties.ItemClick
        If NumberOfSelection = 0 Then
            Dim item As New AdvancedListViewItem(CurrentPath, -1)
            item.ShowFileProperties()
        ElseIf NumberOfSelection = 1 Then
            SelectedItem.ShowFileProperties()
        Else
            ShowError("Open file manager", "More than 1 folder selected")
        End If
    End Sub

    ''' <summary>
    ''' Raises RemoveItem for the host to take the selection out of the container; this handler does
    ''' not touch the files itself.
    ''' </summary>
    Private Sub RemoveSelectedItems(sender As Object, e As ItemClickEventArgs) Handles bbiRemoveItem.ItemClick
        If NumberOfSelection >= 1 Then
            RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.RemoveItem))
        Else
            ShowError("Remove from container", "No items selected")
        End If
    End Sub

    ''' <summary>
    ''' A single selected folder is opened in this view through LoadPath instead of being run; a
    ''' single file and each item of a multiple selection get Run(True).
    ''' </summary>
    Private Sub RunSelectedItems(sender As Object, e As ItemClickEventArgs) Handles bbiRunAsAdmin.ItemClick
        If NumberOfSelection = 1 Then
            If SelectedItem.IsFolder Then
                LoadPath(SelectedItem.Path)
            Else
                SelectedItem.Run(True)
            End If
        ElseIf NumberOfSelection > 1 Then
            For I As Integer = 0 To SelectedItems.Count - 1
                SelectedItems(I).Run(True)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Raised only for exactly one selected folder; a single selected file does nothing, and any
    ''' other count shows the error.
    ''' </summary>
    Private Sub SaveFolderStructureCommand(sender As Object, e As ItemClickEventArgs) Handles bbiSaveFolderStructure.ItemClick
        If NumberOfSelection = 1 Then
            If SelectedItem.IsFolder Then
                RaiseEvent ContextMenuCommand(Me, New ContextMenuEventArgs(SelectedItems, ExplorerCommand.SaveFolderStructure))
            End If
        Else
            ShowError("Remove from container", "No items selected")
        End If
    End Sub

    ''' <summary>
    ''' Select all and invert selection delegate to the control's own selection methods, which
    ''' decide what the selection becomes.
    ''' </summary>
    Private Sub SelectAllCommand(sender As Object, e As ItemClickEventArgs) Handles bbiSelectAll.ItemClick
        SelectAllItems()
    End Sub

    Private Sub InvertSelection(sender As Object, e As ItemClickEventArgs) Handles bbiSelectInverse.ItemClick
        SelectInverse()
    End Sub
#End Region

End Class
