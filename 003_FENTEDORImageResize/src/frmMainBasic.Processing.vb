' Adds, removes and checks the images in the work list, keeps the list's view style, filter and
' file-moving settings in MySettings, and runs the batch job that turns each checked file into an
' output image. OnStartClick checks the list, loads the watermark image and calls ProcessImages.
' ProcessImages disables most controls through ChangeMode, works through the items on the UI
' thread, and enables them again when it finishes or is cancelled. The list's DataSource rows and
' _selectedFiles must stay in step with lvItems: every add and remove updates both, and column 3
' of each row holds the item's check state. Each change ends with UpdateStats so the counters
' match the list.
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.WinExplorer
Imports FENTEDOR.ImageTools
Imports FENTEDOR.BaseTools
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraPrinting
Imports FENTEDOR.DataBase

Partial Public Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub OnRemoveClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRemoveSelection.ItemClick
        ' Both counts must be positive. Otherwise only an OK box is shown, and UpdateStats still
        ' runs.
        If lvItems.NumberOfSelection > 0 AndAlso lvItems.ItemCount > 0 Then
            If MessageBoxMdu.ShowMessage(Me, "Remove selected files from the list ?", "Remove Files", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Dim mselection = lvItems.SelectedItems
                ' Walks the selection from last to first so that, if the selection shrinks as
                ' items are removed, the entries not yet visited keep their index. Each path is
                ' removed from both _selectedFiles and the view.
                For ken As Integer = mselection.Count - 1 To 0 Step -1
                    _selectedFiles.Remove(mselection(ken).Path)
                    lvItems.RemoveItem(mselection(ken).Path)
                Next
            End If
        Else
            MessageBoxMdu.ShowMessage(Me, "Remove selected files from the list ?", "No Items in list !", MessageBoxButtons.OK)
        End If
        UpdateStats()
    End Sub

    Private Sub OnListViewMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' MousePosition is in screen coordinates, so the popup opens at the pointer wherever
            ' the list sits on the form.
            cmsListViewContextMenu.ShowPopup(MousePosition)
        End If
    End Sub

    Private Sub OnListViewModeClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkListView.CheckedChanged
        ' CheckedChanged fires both when a view button is checked and when it is unchecked. Acting
        ' only on Checked means only the newly chosen style is applied and saved.
        If chkListView.Checked Then
            lvItems.ViewMode = WinExplorerViewStyle.List
            MySettings.LvViewMode = lvItems.ViewMode
        End If
    End Sub

    Private Sub OnNormalViewClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkNormalView.CheckedChanged
        If chkNormalView.Checked Then
            lvItems.ViewMode = WinExplorerViewStyle.Medium
            MySettings.LvViewMode = lvItems.ViewMode
        End If
    End Sub

    Private Sub OnLargeViewClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkLarge.CheckedChanged
        If chkLarge.Checked Then
            lvItems.ViewMode = WinExplorerViewStyle.Large
            MySettings.LvViewMode = lvItems.ViewMode
        End If
    End Sub

    Private Sub OnExtraLargeViewClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkExtraLarge.CheckedChanged
        If chkExtraLarge.Checked Then
            lvItems.ViewMode = WinExplorerViewStyle.ExtraLarge
            MySettings.LvViewMode = lvItems.ViewMode
        End If
    End Sub

    Private Sub OnTilesViewClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkTiles.CheckedChanged
        If chkTiles.Checked Then
            lvItems.ViewMode = WinExplorerViewStyle.Tiles
            MySettings.LvViewMode = lvItems.ViewMode
        End If
    End Sub


    Private Sub OnCheckAllClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiSelectAll.ItemClick
        ' Without a bound table there are no check states to change.
        If lvItems.DataSource Is Nothing Then Exit Sub

        ' Wrapping the row edits in Begin/EndDataUpdate makes the view redraw once after the loop,
        ' not once per row.
        lvItems.ExplorerView.BeginDataUpdate()
        For i As Integer = 0 To lvItems.DataSource.Rows.Count - 1
            lvItems.DataSource.Rows(i).Item(3) = True
        Next
        lvItems.ExplorerView.EndDataUpdate()
    End Sub

    Private Sub OnInvertCheckClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiSelectInverse.ItemClick
        If lvItems.DataSource Is Nothing Then Exit Sub

        lvItems.ExplorerView.BeginDataUpdate()
        For i As Integer = 0 To lvItems.DataSource.Rows.Count - 1
            ' Item(3) is the check column. Negating it flips every row, so with 5 rows of which 2
            ' are checked, afterwards the other 3 are checked.
            lvItems.DataSource.Rows(i).Item(3) = Not lvItems.DataSource.Rows(i).Item(3)
        Next
        lvItems.ExplorerView.EndDataUpdate()
    End Sub

    Private Sub OnUncheckAllClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiSelectNone.ItemClick
        If lvItems.DataSource Is Nothing Then Exit Sub

        lvItems.ExplorerView.BeginDataUpdate()
        For i As Integer = 0 To lvItems.DataSource.Rows.Count - 1
            lvItems.DataSource.Rows(i).Item(3) = False
        Next
        lvItems.ExplorerView.EndDataUpdate()
    End Sub

    Private Sub OnDragEnter(sender As Object, e As DragEventArgs) Handles pbPreview.DragOver, lvItems.DragOver
        'Ενεργοποιεί το DragandDrop Effect
        If e.Data.GetData(DataFormats.FileDrop) IsNot Nothing Then
            ' Copy is shown only when the drag carries a file list, so text or other data cannot
            ' be dropped.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub OnDragDrop(sender As Object, e As DragEventArgs) Handles pbPreview.DragDrop, lvItems.DragDrop
        Try
            Dim temp = e.Data.GetData(DataFormats.FileDrop)
            Dim SubFolder As New List(Of String)() With {
                .Capacity = 0
            }
            ' A dropped folder contributes only its top-level files. Extensions are lowercased
            ' before the lookup in SupportedExtensions, so ".JPG" and ".jpg" are treated alike.
            ' Other files are dropped silently.
            For Each item As String In temp
                If IsDir(item) Then
                    'The dragged item is a directory,search files to get them in the subfolder list variable
                    For Each itemX In FileIO.FileSystem.GetFiles(item, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
                        Dim ext As String = FileIO.FileSystem.GetFileInfo(itemX).Extension.ToLower
                        If SupportedExtensions.Contains(ext) Then
                            SubFolder.Add(itemX)
                        End If
                    Next
                Else
                    'The dragged item is a file not direcotory
                    Dim ext As String = FileIO.FileSystem.GetFileInfo(item).Extension.ToLower
                    If SupportedExtensions.Contains(ext) Then
                        SubFolder.Add(item)
                    End If
                End If
            Next

            ' Answering No clears the current list before the dropped files are added; answering
            ' Yes keeps it.
            If _selectedFiles.Count > 0 Then
                ' Answering No clears both the list and the view before the dropped files are
                ' added.
                If MessageBoxMdu.ShowMessage(Me, "Keep the previous entries in list ?", "Image Resize", MessageBoxButtons.YesNo) = DialogResult.No Then
                    _selectedFiles.Clear()
                    lvItems.ClearItems()
                Else
                End If
            End If

            _selectedFiles.AddRange(SubFolder.ToArray)
            ' The whole accumulated _selectedFiles is passed to the view, not only the newly
            ' dropped files.
            lvItems.AddItems(_selectedFiles.ToArray)

        Catch ex As Exception
        End Try
        ' Any exception in the drop is swallowed, but the stats are still refreshed.
        UpdateStats()
    End Sub

    Private Sub OnShowTextWatermarkClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiWaterMark.ItemClick
        _textMark.Show()
    End Sub

    Private Sub OnShowImageWatermarkClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiImageMark.ItemClick
        _imageMark.Show()
    End Sub

    Private Sub OnShowGridWatermarkClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiGrid.ItemClick
        _gridMark.Show()
    End Sub

    Public Sub RefreshPreview()
        ' With nothing selected the current preview bitmap is disposed.
        If lvItems.NumberOfSelection = 0 Then
            If pbPreview.Image IsNot Nothing Then pbPreview.Image.Dispose()
        Else
            ' When output preview is on, RenderPreview gets the selected path. Otherwise the
            ' unprocessed file is loaded straight into the picture box.
            If chkPreview.Checked Then
                RenderPreview(lvItems.SelectedItem.Path)
            Else
                pbPreview.Image = ImageCodes.LoadImage(lvItems.SelectedItem.Path)
            End If
        End If
    End Sub

    Public Sub ChangeMode(IsFree As Boolean)
        ' One switch for busy (False) and idle (True): Cancel is enabled only while busy, and the
        ' editing controls only while idle.
        btnCancel.Enabled = Not IsFree
        btnResize.Enabled = IsFree
        bbiWaterMark.Enabled = IsFree
        RibbonPageGroup1.Enabled = IsFree
        RibbonPageGroup7.Enabled = IsFree

        lvItems.Enabled = IsFree
        chkPreview.Enabled = IsFree
        ucResizeOptions.Enabled = IsFree
        txtFilter.Enabled = IsFree
        txtFilterValue.Enabled = IsFree
        chkMoveOriginalFiles.Enabled = IsFree
        chkOverwiteOrig.Enabled = IsFree
        txtSaveTo.Enabled = IsFree
        txtNaminOptions.Enabled = IsFree
        txtFormat.Enabled = IsFree
        btnRotateL.Enabled = IsFree
        btnRotateR.Enabled = IsFree
        btnReseteffects.Enabled = IsFree
        btnVert.Enabled = IsFree
        btnHor.Enabled = IsFree

        GridWatermarkUC1.Enabled = IsFree
        TextWatermarkUC1.Enabled = IsFree
        ImageWatermarkUC1.Enabled = IsFree

        ' The blanket enable above is then corrected by the dependent rules. txtFilterValue
        ' follows the blur choice, and the overwrite and move-to controls follow
        ' chkMoveOriginalFiles. Passing Nothing is enough because neither handler reads its
        ' arguments.
        OnFilterChanged(Nothing, Nothing)
        OnMoveOriginalChanged(Nothing, Nothing)
    End Sub

    Public Sub ProcessImages()
        Dim LvItemList = lvItems.ListItems

        ChangeMode(False)


        ' The progress bar is reset through Invoke when called off its thread, so the reset works
        ' from either thread.
        If prgProgress.InvokeRequired = True Then
            prgProgress.Invoke(Sub() prgProgress.Position = 0)
        Else
            prgProgress.Position = 0
        End If

        ' _outputFolders collects each distinct destination folder of this run for the open-output
        ' step at the end.
        _outputFolders.Clear()

        For i As Integer = 0 To LvItemList.Count - 1
            Try
                ' Checked before each item. The DoEvents call below lets a click on the Cancel
                ' button, which ChangeMode(False) enabled, be handled between items. On cancel the
                ' controls are restored and the thumbnails refreshed before leaving.
                If _cancelRequested Then
                    ChangeMode(True)
                    lvItems.RefreshThumb()
                    Exit Sub
                End If

                ' Row i of DataSource is read as the check state of entry i of ListItems, so the
                ' two must share the same order. Unchecked items are skipped but still advance the
                ' progress bar.
                If CBool(lvItems.DataSource.Rows(i).Item(3)) Then
                    Dim Photo As Image = FENTEDOR.ImageTools.Codes.LoadImage(LvItemList(i).Path)
                    If Photo IsNot Nothing Then


                        ' Auto leaves the size untouched. InstaFit always keeps the aspect ratio
                        ' and then passes the result through AlignImageForIcon. Every other mode
                        ' uses the ratio checkbox.
                        If ucResizeOptions.ResizeMode <> ResizeModes.Auto Then
                            If ucResizeOptions.ResizeMode = ResizeModes.InstaFit Then
                                Photo = FENTEDOR.ImageTools.Resize.ResizeImage(Photo, CalculateTargetSize(ucResizeOptions.ResizeMode, Photo.Size), True)
                            Else
                                Photo = FENTEDOR.ImageTools.Resize.ResizeImage(Photo, CalculateTargetSize(ucResizeOptions.ResizeMode, Photo.Size), ucResizeOptions.chkRatio.Checked)
                            End If
                        Else

                        End If

                        If ucResizeOptions.ResizeMode = ResizeModes.InstaFit Then
                            Photo = FENTEDOR.ImageTools.Resize.AlignImageForIcon(Photo)
                        End If


                        Dim graph As Graphics = Graphics.FromImage(Photo)
                        With graph
                            .TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                        End With


                        ' The filter and all three watermarks are applied only in the PROI
                        ' edition.
                        If LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.PROI Then

                            ' Filter index 0 means no filter, and 1 to 5 pick sepia, X-ray,
                            ' negative, grayscale and Gaussian blur. Only the blur reads
                            ' txtFilterValue as its strength.
                            If txtFilter.SelectedIndex = 0 Then
                            ElseIf txtFilter.SelectedIndex = 1 Then
                                Photo = Filter_Sepia(Photo)
                            ElseIf txtFilter.SelectedIndex = 2 Then
                                Photo = Filter_Xray(Photo)
                            ElseIf txtFilter.SelectedIndex = 3 Then
                                Photo = Filter_Negative(Photo)
                            ElseIf txtFilter.SelectedIndex = 4 Then
                                Photo = Filter_GrayScale(Photo)
                            ElseIf txtFilter.SelectedIndex = 5 Then
                                Dim filter = New SuperfastBlur.GaussianBlur(Photo)
                                Photo = filter.Process(txtFilterValue.Value)
                            End If

                        End If

                        If LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.PROI Then
                            DrawGridWatermark(Photo, graph)
                            DrawTextWatermark(Photo, graph)
                            DrawImageWatermark(Photo, graph)
                        End If

                        graph.Dispose()

                        Dim RotationAngle As Integer = 0
                        ' The two toggles are packed into one code: 1 means horizontal only
                        ' (FlipX), 2 means vertical only (FlipY), and 3 means both. The name
                        ' RotationAngle holds this flip code, not an angle.
                        If btnVert.Checked = True AndAlso btnHor.Checked = True Then
                            RotationAngle = 3
                        ElseIf btnVert.Checked = True AndAlso btnHor.Checked = False Then
                            RotationAngle = 2
                        ElseIf btnVert.Checked = False AndAlso btnHor.Checked = True Then
                            RotationAngle = 1
                        Else
                            RotationAngle = 0
                        End If

                        ' The stored rotation of 90, 180 or 270 degrees is applied first and the
                        ' flip second. Any other value leaves the orientation unchanged.
                        If _rotationAngle = 90 Then
                            Photo.RotateFlip(RotateFlipType.Rotate90FlipNone)
                        ElseIf _rotationAngle = 180 Then
                            Photo.RotateFlip(RotateFlipType.Rotate180FlipNone)
                        ElseIf _rotationAngle = 270 Then
                            Photo.RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End If

                        If RotationAngle = 1 Then
                            Photo.RotateFlip(RotateFlipType.RotateNoneFlipX)
                        ElseIf RotationAngle = 2 Then
                            Photo.RotateFlip(RotateFlipType.RotateNoneFlipY)
                        ElseIf RotationAngle = 3 Then
                            Photo.RotateFlip(RotateFlipType.RotateNoneFlipXY)
                        End If

                        ' The file name is built after rotation, so it receives the final size.
                        ' For example, a 600x400 result rotated by 90 gives 400x600.
                        Dim NewItemName As String = BuildOutputFileName(LvItemList(i).Path, i, Photo.Size)
                        Dim NewFilePath As String = BuildOutputPath(LvItemList(i).Path, NewItemName, txtFormat.Text)


                        ' For InstaFit with a background image in txtBack.Tag, a clone of that
                        ' image is stretched over the whole canvas and the photo is drawn on top.
                        ' Cloning keeps the image stored in the Tag from being disposed. Without
                        ' that image, any non-transparent colour from cpBack is applied as the
                        ' background instead.
                        If ucResizeOptions.txtBack.Tag IsNot Nothing AndAlso ucResizeOptions.ResizeMode = ResizeModes.InstaFit Then
                            Dim bitmap As New Bitmap(Photo.Width, Photo.Height)
                            Using graphic = Graphics.FromImage(bitmap)
                                Dim back = CType(CType(ucResizeOptions.txtBack.Tag, Image).Clone(), Image)
                                graphic.DrawImage(back, New Rectangle(0, 0, Photo.Width, Photo.Height), New Rectangle(0, 0, back.Width, back.Height), GraphicsUnit.Pixel)
                                graphic.DrawImage(Photo, New Rectangle(0, 0, Photo.Width, Photo.Height), New Rectangle(0, 0, Photo.Width, Photo.Height), GraphicsUnit.Pixel)
                                back.Dispose()
                            End Using
                            Photo = bitmap.Clone()
                            bitmap.Dispose()
                        Else
                            If ucResizeOptions.cpBack.Color <> Color.Transparent Then
                                Photo = FENTEDOR.ImageTools.Filters.SetImageBackColor(Photo, ucResizeOptions.cpBack.Color)
                            End If
                        End If

                        ' The compressor gets the complement of the setting, so a setting of 30
                        ' passes 70. The choice depends on the source file's extension: GIF, PNG
                        ' and WebP sources are never compressed here.
                        If MySettings.JpgCompression Then
                            If LvItemList(i).Extension.ToLower <> ".gif" AndAlso LvItemList(i).Extension.ToLower <> ".png" AndAlso LvItemList(i).Extension.ToLower <> ".webp" Then
                                Photo = FENTEDOR.ImageTools.Compressor.Compress(Photo, 100 - MySettings.JpgCompressionValue)
                            End If
                        End If

                        Try
                            ' Folders are lowercased so that paths differing only in case are
                            ' recorded once. If this step fails, the folder is simply not
                            ' recorded.
                            Dim Direcotry As String = FileIO.FileSystem.GetParentPath(NewFilePath).ToLower
                            If _outputFolders.Contains(Direcotry) = False Then _outputFolders.Add(Direcotry)
                        Catch ex As Exception
                        End Try

                        ' The finished image, at its current dimensions, goes to ResizeImage2 with
                        ' the target path. Photo is disposed right after and is not used again.
                        ResizeImage2(Photo, Photo.Width, Photo.Height, NewFilePath)
                        Photo.Dispose()


                        If chkMoveOriginalFiles.Checked Then
                            ' Originals go to the folder from GetOriginalPath, which is created
                            ' first if needed. Nothing is moved when the target equals the source
                            ' path.
                            Dim OriginalPath As String = GetOriginalPath(txtMoveOriginalTo.Text, LvItemList(i).Path)
                            Dim NewOriginalFilePath As String = Path.Combine(OriginalPath, LvItemList(i).ItemName)
                            FileIO.FileSystem.CreateDirectory(OriginalPath)
                            If NewOriginalFilePath <> LvItemList(i).Path Then
                                If FileIO.FileSystem.FileExists(NewOriginalFilePath) AndAlso chkOverwiteOrig.Checked = True Then
                                    FileIO.FileSystem.MoveFile(LvItemList(i).Path, NewOriginalFilePath, True)
                                ElseIf FileIO.FileSystem.FileExists(NewOriginalFilePath) AndAlso chkOverwiteOrig.Checked = False Then
                                    ' Without overwrite, a free name is found by prefixing a
                                    ' counter. For photo.jpg the names tried are "0 photo.jpg", "1
                                    ' photo.jpg" and so on until one does not exist.
                                    Dim FileNumber As Integer = 0
                                    NewOriginalFilePath = Path.Combine(OriginalPath, String.Format("{0} {1}", FileNumber, LvItemList(i).ItemName))
                                    While FileIO.FileSystem.FileExists(NewOriginalFilePath) = True
                                        FileNumber += 1
                                        NewOriginalFilePath = Path.Combine(OriginalPath, String.Format("{0} {1}", FileNumber, LvItemList(i).ItemName))
                                    End While
                                    FileIO.FileSystem.MoveFile(LvItemList(i).Path, NewOriginalFilePath, True)
                                Else
                                    FileIO.FileSystem.MoveFile(LvItemList(i).Path, NewOriginalFilePath, True)
                                End If
                            Else

                            End If
                        End If
                    End If
                End If

                ' The division gives a percentage of items done, so item 3 of 4 sets 75. An
                ' exception anywhere in an item skips the rest of that item, including this
                ' update, and the loop goes on.
                prgProgress.Position = ((i + 1) / LvItemList.Count) * 100
                ' Pumps pending UI messages while the loop runs on the UI thread, which keeps the
                ' window responsive and lets cancel input arrive.
                Application.DoEvents()
            Catch ex As Exception
            End Try
            ' A full collection, with finalizers run between two passes, releases each item's
            ' bitmaps before the next file is loaded.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Next

        ' After moving the originals, the listed paths no longer point at the files, so the list
        ' is emptied.
        If chkMoveOriginalFiles.Checked Then
            _selectedFiles.Clear()
            lvItems.ClearItems()
            UpdateStats()
        End If

        If chkOpenOutput.Checked Then
            ' With exactly one output folder it opens directly. Otherwise, whether there are none
            ' or several, the user is asked once and each folder is opened in turn. Failures to
            ' open are ignored.
            If _outputFolders.Count = 1 Then
                Try
                    Process.Start(_outputFolders.First)
                Catch ex As Exception
                End Try
            Else
                If MessageBoxMdu.ShowMessage(Me, "Open all output directories?", "Open Output Directories", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    For i As Integer = 0 To _outputFolders.Count - 1
                        Try
                            Process.Start(_outputFolders(i))
                        Catch ex As Exception
                        End Try
                    Next
                End If
            End If
        End If

        ChangeMode(True)
        lvItems.RefreshThumb()
    End Sub

    Private Sub OnStartClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResize.Click
        ' The cancel flag is cleared before validation so that a stale request from an earlier run
        ' cannot stop this one.
        _cancelRequested = False
        If lvItems.ItemCount = 0 Then
            MessageBoxMdu.ShowMessage(Me, "Add files in the list to process.", "Add Files", MessageBoxButtons.OK)
        ElseIf lvItems.HasCheckedItems = False Then
            MessageBoxMdu.ShowMessage(Me, "Check the files to select the correct checkboxes to process.", "Add Files", MessageBoxButtons.OK)
        Else
            ' The watermark image is reloaded for every run, so changes made since the last run
            ' take effect.
            _backgroundImage = Nothing
            _backgroundImage = LoadWatermarkImage()
            ' ProcessImages runs synchronously, so the close or completion message comes only
            ' after it returns. That includes a cancelled run.
            ProcessImages()
            If chkClose.Checked Then
                Me.Close()
            Else
                MessageBoxMdu.ShowMessage(Me, "Oparation Completed Successfully!", "Image Resize", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Public Function CovertTo24Bit(_Bit As Image) As Bitmap
        ' Drawing onto a new 24bpp bitmap drops the alpha channel. The source is left undisposed,
        ' and the caller owns the returned bitmap.
        Dim _New As New Bitmap(_Bit.Width, _Bit.Height, Imaging.PixelFormat.Format24bppRgb)
        Using graphic1 As Graphics = Graphics.FromImage(_New)
            graphic1.DrawImage(_Bit, 0, 0)
        End Using
        Return _New
    End Function

    Private Sub OnPreviewCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreview.CheckedChanged
        ' The setting is saved only when the user is editing the control, not when its value is
        ' set from code.
        If chkPreview.IsEditorActive Then MySettings.ShowOutputPreview = chkPreview.Checked
        RefreshPreview()
    End Sub

    Private Sub OnFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MySettings.ExitWhenFinished = chkClose.Checked
        MySettings.SaveSettings()
    End Sub


    Private Sub OnFilterChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.SelectedIndexChanged
        ' The strength box is enabled only for the blur filter (index 5).
        If txtFilter.SelectedIndex = 5 Then
            txtFilterValue.Enabled = True
        Else
            txtFilterValue.Enabled = False
        End If

        ' A change made from code, such as the call from ChangeMode, neither saves the setting nor
        ' redraws the preview.
        If txtFilter.IsEditorActive Then
            MySettings.Filter = txtFilter.SelectedIndex
            RefreshPreview()
        End If
    End Sub

    Private Sub OnFilterValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilterValue.EditValueChanged
        If txtFilterValue.IsEditorActive Then
            MySettings.FilterValue = txtFilterValue.Value
            RefreshPreview()
        End If
    End Sub

    Private Sub OnMoveOriginalChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMoveOriginalFiles.CheckedChanged
        ' The overwrite option and the move-to folder are enabled only while moving originals is
        ' on.
        If chkMoveOriginalFiles.IsEditorActive Then MySettings.MoveOriginal = chkMoveOriginalFiles.Checked
        chkOverwiteOrig.Enabled = chkMoveOriginalFiles.Checked
        txtMoveOriginalTo.Enabled = chkMoveOriginalFiles.Checked
    End Sub

    Private Sub OnMoveToChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMoveOriginalTo.SelectedIndexChanged
        ' EditValue is cast to String, so the combo is expected to hold folder text.
        If txtMoveOriginalTo.IsEditorActive Then MySettings.DefaultMoveTo = CType(txtMoveOriginalTo.EditValue, String)
    End Sub
End Class
