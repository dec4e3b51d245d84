' Builds the main window's live preview and output file names, and handles its ribbon commands for
' themes, shell menu, licensing, help links and the file list. RenderPreview loads the source
' image and applies the current options in a fixed order: resize, filter, watermarks, rotation and
' flip, background and compression. The finished bitmap replaces the image in pbPreview.
' BuildOutputPath turns the chosen save target into a unique file path. GetOriginalPath expands
' folder placeholders in a path. Both the add and the clear handlers keep _selectedFiles in step
' with lvItems, and each ends with UpdateStats so the counters match the list.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports FENTEDOR.BaseTools
Imports FENTEDOR.ImageTools
Imports ImageResize.Resources

Partial Public Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Returns the target path for one output image, or String.Empty when txtSaveTo is blank. If a
    ''' file already exists at that name, a counter is appended after the Str_Text_UnderLine
    ''' separator, starting at 0. For example, if photo.jpg and photo&lt;sep&gt;0.jpg both exist,
    ''' the method returns photo&lt;sep&gt;1.jpg.
    ''' </summary>
    Private Function BuildOutputPath(path As String, imageName As String, ext As String) As String
        ' This marker value means the output keeps the source's extension. The extension is
        ' lowercased so that the format comparisons below match.
        If ext = "*get original format*" Then
            ext = System.IO.Path.GetExtension(path).ToLower
        End If

        Dim FullPath As String = String.Empty
        ' txtSaveTo holds either one of the fixed resource captions or a literal folder path. Each
        ' caption is matched exactly, and any other non-empty text is treated as a directory.
        If txtSaveTo.Text = mduResources.Str_Text_SameFolder Then
            ' The extension is switched to .png only when saving beside the source. Other targets
            ' keep the extension unchanged.
            If ext = ".gif" OrElse ext = ".webp" OrElse ext = ".tif" OrElse ext = ".jpe" Then
                ext = ".png"
            End If
            FullPath = System.IO.Path.Combine(FileIO.FileSystem.GetParentPath(path), imageName & ext)

            ' The first candidate has no counter. The numbered form is only tried when the plain
            ' name is already taken.
            If FileIO.FileSystem.FileExists(FullPath) Then
                Dim cont As Integer = 0
                FullPath = System.IO.Path.Combine(FileIO.FileSystem.GetParentPath(path), imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Do While FileIO.FileSystem.FileExists(FullPath)
                    cont = cont + 1
                    FullPath = System.IO.Path.Combine(FileIO.FileSystem.GetParentPath(path), imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Loop
            End If
        ElseIf txtSaveTo.Text = mduResources.Str_Text_Documents Then
            FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, imageName & ext)

            If FileIO.FileSystem.FileExists(FullPath) Then
                Dim cont As Integer = 0
                FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Do While FileIO.FileSystem.FileExists(FullPath)
                    cont = cont + 1
                    FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Loop
            End If
        ElseIf txtSaveTo.Text = mduResources.Str_Text_Images Then
            FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, imageName & ext)

            If FileIO.FileSystem.FileExists(FullPath) Then
                Dim cont As Integer = 0
                FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Do While FileIO.FileSystem.FileExists(FullPath)
                    cont = cont + 1
                    FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Loop
            End If
        ElseIf txtSaveTo.Text = mduResources.Str_Text_Desktop Then
            FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, imageName & ext)

            If FileIO.FileSystem.FileExists(FullPath) Then
                Dim cont As Integer = 0
                FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Do While FileIO.FileSystem.FileExists(FullPath)
                    cont = cont + 1
                    FullPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                Loop
            End If
        Else
            ' When txtSaveTo is blank, FullPath stays String.Empty, and that is returned to the
            ' caller.
            If txtSaveTo.Text <> String.Empty Then
                FullPath = System.IO.Path.Combine(txtSaveTo.Text, imageName & ext)

                If FileIO.FileSystem.FileExists(FullPath) Then
                    Dim cont As Integer = 0
                    FullPath = System.IO.Path.Combine(txtSaveTo.Text, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                    Do While FileIO.FileSystem.FileExists(FullPath)
                        cont = cont + 1
                        FullPath = System.IO.Path.Combine(txtSaveTo.Text, imageName & mduResources.Str_Text_UnderLine & cont & ext)
                    Loop
                End If
            End If
        End If

        Return FullPath
    End Function

    ''' <summary>
    ''' Expands at most one of the ThisImage, MyDocuments or MyPictures placeholders, because the
    ''' checks form an ElseIf chain. The image-folder placeholder is replaced separately afterwards.
    ''' For example, with the source C:\Pics\Trip\a.jpg, the ThisImage placeholder becomes
    ''' C:\Pics\Trip, and the folder placeholder becomes Trip.
    ''' </summary>
    Public Function GetOriginalPath(path As String, baseImage As String) As String
        If path.Contains(mduResources.Var_ThisImage) Then
            path = path.Replace(mduResources.Var_ThisImage, FileIO.FileSystem.GetParentPath(baseImage))
        ElseIf path.Contains(mduResources.Var_MyDocuments) Then
            path = path.Replace(mduResources.Var_MyDocuments, My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        ElseIf path.Contains(mduResources.Var_MyPictures) Then
            path = path.Replace(mduResources.Var_MyPictures, My.Computer.FileSystem.SpecialDirectories.MyPictures)
        End If
        If path.Contains(mduResources.Str_ImageFolder) Then
            path = path.Replace(mduResources.Str_ImageFolder, FileIO.FileSystem.GetName(FileIO.FileSystem.GetParentPath(baseImage)))
        End If

        Return path
    End Function

    ''' <summary>
    ''' Rebuilds the preview for one file using the current option controls. Any exception clears
    ''' the picture box instead of showing a partial result.
    ''' </summary>
    Private Sub RenderPreview(path As String)
        Try
            If pbPreview.Image IsNot Nothing Then
                pbPreview.Image.Dispose()
            End If
            ' A clone of the wait image is shown, and DoEvents lets it paint before the slower
            ' loading and processing start. This clone is the image disposed at the swap near the
            ' end.
            pbPreview.Image = Resources2.PleaseWait.Clone

            Application.DoEvents()
            Dim img As Image = Nothing
            img = ImageTools.Codes.LoadImage(path)

            ' The untouched source size is stored in the Tag before any resizing, so other code
            ' can read the original dimensions.
            ucResizeOptions.lblSize.Tag = img.Size
            ucResizeOptions.lblSize.Text = $"Size: {img.Size.Width}x{img.Size.Height}"

            If ucResizeOptions.ResizeMode <> mduCodes.ResizeModes.None Then
                If ucResizeOptions.ResizeMode = mduCodes.ResizeModes.InstaFit Then
                    ' InstaFit always keeps the aspect ratio. The other modes use the ratio
                    ' checkbox.
                    img = ImageTools.Resize.ResizeImage(img, CalculateTargetSize(ucResizeOptions.ResizeMode, img.Size), True)
                Else
                    img = ImageTools.Resize.ResizeImage(img, CalculateTargetSize(ucResizeOptions.ResizeMode, img.Size), ucResizeOptions.chkRatio.Checked)
                End If
            End If
            If ucResizeOptions.ResizeMode = mduCodes.ResizeModes.InstaFit Then
                img = ImageTools.Resize.AlignImageForIcon(img)
            End If

            ' The filter is chosen by list position: 0 applies none, 1 to 4 apply a fixed effect,
            ' and 5 applies a Gaussian blur with the radius taken from txtFilterValue.
            If txtFilter.SelectedIndex = 0 Then
            ElseIf txtFilter.SelectedIndex = 1 Then
                img = Filter_Sepia(img)
            ElseIf txtFilter.SelectedIndex = 2 Then
                img = Filter_Xray(img)
            ElseIf txtFilter.SelectedIndex = 3 Then
                img = Filter_Negative(img)
            ElseIf txtFilter.SelectedIndex = 4 Then
                img = Filter_GrayScale(img)
            ElseIf txtFilter.SelectedIndex = 5 Then
                Dim filter As New SuperfastBlur.GaussianBlur(img)
                img = filter.Process(Convert.ToInt32(txtFilterValue.Value))
            End If

            ' A single Graphics object with high-quality settings is shared by all three watermark
            ' passes. It is disposed only after the last pass.
            Dim ghr As Graphics = Graphics.FromImage(img)
            With ghr
                .TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            End With

            DrawGridWatermark(img, ghr)

            DrawTextWatermark(img, ghr)

            ' The watermark image is reloaded before DrawImageWatermark runs, so the preview
            ' reflects any change to that setting.
            _backgroundImage = LoadWatermarkImage()
            DrawImageWatermark(img, ghr)
            ghr.Dispose()

            ' The flip code works like this: 1 is horizontal only, 2 is vertical only and 3 is
            ' both. Rotation is applied first and the flip second. Rotate180FlipX gives a vertical
            ' flip, and Rotate180FlipNone gives both flips together.
            Dim intFlip As Integer = 0
            If btnVert.Checked AndAlso btnHor.Checked Then
                intFlip = 3
            ElseIf btnVert.Checked AndAlso Not btnHor.Checked Then
                intFlip = 2
            ElseIf Not btnVert.Checked AndAlso btnHor.Checked Then
                intFlip = 1
            Else
                intFlip = 0
            End If
            If _rotationAngle = 90 Then
                img.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ElseIf _rotationAngle = 180 Then
                img.RotateFlip(RotateFlipType.Rotate180FlipNone)
            ElseIf _rotationAngle = 270 Then
                img.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End If
            If intFlip = 1 Then
                img.RotateFlip(RotateFlipType.RotateNoneFlipX)
            ElseIf intFlip = 2 Then
                img.RotateFlip(RotateFlipType.Rotate180FlipX)
            ElseIf intFlip = 3 Then
                img.RotateFlip(RotateFlipType.Rotate180FlipNone)
            End If

            ' For InstaFit with a backdrop image in txtBack.Tag, a clone of the backdrop is
            ' stretched to the image's size and the image is drawn on top. In every other case, a
            ' non-transparent colour from cpBack fills the background.
            If ucResizeOptions.txtBack.Tag IsNot Nothing AndAlso ucResizeOptions.ResizeMode = mduCodes.ResizeModes.InstaFit Then
                Dim b As New Bitmap(img.Width, img.Height)
                Using g As Graphics = Graphics.FromImage(b)
                    Dim clonbas As Image = DirectCast(ucResizeOptions.txtBack.Tag, Image).Clone()
                    g.DrawImage(clonbas, New Rectangle(0, 0, img.Width, img.Height), New Rectangle(0, 0, clonbas.Width, clonbas.Height), GraphicsUnit.Pixel)
                    g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), New Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel)
                    clonbas.Dispose()
                End Using
                img = b.Clone()
                b.Dispose()
            Else
                If ucResizeOptions.cpBack.Color <> Color.Transparent Then
                    img = ImageTools.Filters.SetImageBackColor(img, ucResizeOptions.cpBack.Color)
                End If
            End If


            '***** Start Of Compress *****
            Dim aNoF As String() = {".png", ".tif", ".jpe"}
            ' The exclusion list is checked against the source file's extension, not the output
            ' format. The setting holds the compression strength, so quality is its complement.
            ' For example, a value of 30 calls Compress with 70.
            If mduCodes.MySettings.JpgCompression AndAlso Not aNoF.Contains(FileIO.FileSystem.GetFileInfo(path).Extension.ToLower) Then
                img = FENTEDOR.ImageTools.Compressor.Compress(img, 100 - mduCodes.MySettings.JpgCompressionValue)
            End If
            '***** End Of Compress *****

            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
            ' Here the wait clone set earlier is disposed, and then the finished image takes its
            ' place.
            If pbPreview.Image IsNot Nothing Then
                pbPreview.Image.Dispose()
            End If
            pbPreview.Image = img

        Catch ex As Exception
            pbPreview.Image = Nothing
            pbPreview.Refresh()
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the wait image immediately without rendering anything. Unlike RenderPreview, it
    ''' assigns the resource directly rather than a clone.
    ''' </summary>
    Public Sub PleaseWait()
        If pbPreview.Image IsNot Nothing Then
            pbPreview.Image.Dispose()
        End If
        pbPreview.Image = Resources2.PleaseWait
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Maps keys to list commands by calling the click handlers with Nothing for sender and e.
    ''' Ctrl+A selects all rows, Delete removes items and Escape clears the checks. The Modifiers
    ''' test needs Control alone, so Ctrl+Shift+A does nothing.
    ''' </summary>
    Private Sub HandleShortcutKeys(sender As Object, e As KeyEventArgs)
        If e.Modifiers = Keys.Control AndAlso e.KeyCode = [Keys].A Then
            OnCheckAllClick(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.Delete Then
            OnRemoveClick(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.Escape Then
            OnUncheckAllClick(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Fires on every CheckedChanged, but acts only when the item becomes checked. The paired item
    ''' unchecking therefore does nothing. Both theme handlers pass the same first argument and
    ''' differ only in the second one.
    ''' </summary>
    Private Sub OnLightThemeClick(sender As Object, e As ItemClickEventArgs) Handles chkLight.CheckedChanged
        If chkLight.Checked Then
            mduCodes.MySettings.DarkMode = False
            ' Layout is suspended while the skin changes, so the form relayouts once afterwards.
            Me.SuspendLayout()
            WindowsFormsSettings.DefaultLookAndFeel.SetSkinStyle(mduCodes.GetStringNumbers(290317607956971443UL), mduCodes.GetStringNumbers(290317385554600179UL))
            Me.ResumeLayout()
        End If
    End Sub

    Private Sub chkDark_Checked(sender As Object, e As ItemClickEventArgs) Handles chkDark.CheckedChanged
        If chkDark.Checked Then
            mduCodes.MySettings.DarkMode = True
            Me.SuspendLayout()
            WindowsFormsSettings.DefaultLookAndFeel.SetSkinStyle(mduCodes.GetStringNumbers(290317607956971443UL), mduCodes.GetStringNumbers(290317385554600489UL))
            Me.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' The setting is stored before RefreshShellMenuHandler is called, so the refresh sees the new
    ''' value.
    ''' </summary>
    Private Sub OnShellMenuEnabledClick(sender As Object, e As ItemClickEventArgs) Handles bbiEnabled.CheckedChanged
        If bbiEnabled.Checked Then
            mduCodes.MySettings.ShellMenu = True
            mduCodes.RefreshShellMenuHandler()
        End If
    End Sub

    Private Sub OnShellMenuDisabledClick(sender As Object, e As ItemClickEventArgs) Handles bbiDisabled.CheckedChanged
        If bbiDisabled.Checked Then
            mduCodes.MySettings.ShellMenu = False
            mduCodes.RefreshShellMenuHandler()
        End If
    End Sub

    ''' <summary>
    ''' After the dialog closes, the combo is refilled from the saved settings so any edits appear,
    ''' and the first entry is selected.
    ''' </summary>
    Private Sub OnMoveOriginalToClick(sender As Object, e As ItemClickEventArgs) Handles bbiMoveSettings.ItemClick
        Dim frm As New frmOriginalPaths
        frm.ShowDialog(Me)
        frm.Dispose()

        txtMoveOriginalTo.Properties.Items.Clear()
        txtMoveOriginalTo.Properties.Items.AddRange(mduCodes.MySettings.MoveOriginalList.ToArray)
        txtMoveOriginalTo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Refills the save-target list that BuildOutputPath compares against. It also reloads the
    ''' default format and naming pattern from the settings the dialog may have changed.
    ''' </summary>
    Private Sub OnOutputOptionsClick(sender As Object, e As ItemClickEventArgs) Handles bbiOutputOptions.ItemClick
        Dim frm As New frmOutputOptions
        frm.ShowDialog(Me)
        frm.Dispose()

        txtSaveTo.Properties.Items.Clear()
        txtSaveTo.Properties.Items.AddRange(mduCodes.MySettings.Outputs.ToArray)

        txtFormat.EditValue = mduCodes.MySettings.DefaultFormat
        txtNaminOptions.Text = mduCodes.MySettings.NamingFormat
    End Sub

    Private Sub OnLicenseClick(sender As Object, e As ItemClickEventArgs) Handles bbiActivate.ItemClick
        ' ShowActivate is switched on only for this one ShowMessage call and then reset, so other
        ' license messages appear without it.
        With mstLicenser
            .ShowActivate = True
            .ShowMessage(Me)
            .ShowActivate = False
        End With
    End Sub

    Private Sub OnDeactivateClick(sender As Object, e As ItemClickEventArgs) Handles bbiDeactivate.ItemClick
        mstLicenser.Deactivate()
    End Sub

    Private Sub OnLicenseDetailsClick(sender As Object, e As ItemClickEventArgs) Handles bbiLicenseDetails.ItemClick
        mstLicenser.ShowLicenseDetails()
    End Sub

    Private Sub OnOpenInstallFolderClick(sender As Object, e As ItemClickEventArgs) Handles bbiHelpContent.ItemClick
        Try
            ' If the help file is missing or cannot be opened, the error is silently ignored.
            Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "ImageResizeMdu.pdf"))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OnWhatsNewClick(sender As Object, e As ItemClickEventArgs) Handles bbiWhatsNew.ItemClick
        mstLicenser.ShowWhatsNew()
    End Sub

    Private Sub OnCheckUpdateClick(sender As Object, e As ItemClickEventArgs) Handles bbiUpdate.ItemClick
        mstLicenser.CheckForUpdate()
    End Sub

    Private Sub OnOpenWebsiteClick(sender As Object, e As ItemClickEventArgs) Handles bbiTelvaLin.ItemClick
        Try
            Process.Start(Resources2.TELVALIN)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub bbiImageResize_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiImageResize.ItemClick
        Try
            Process.Start(Resources2.IMAGERESIZE)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OnAboutClick(sender As Object, e As ItemClickEventArgs) Handles bbiAbout.ItemClick
        mstLicenser.ShowAbout()
    End Sub

    ''' <summary>
    ''' The label shows the view's RowCount, while ucResizeOptions receives lvItems.ItemCount.
    ''' </summary>
    Private Sub UpdateStats()
        lblStats.Text = String.Format(My.Resources.NumberFiles, lvItems.ExplorerView.RowCount)
        ucResizeOptions.NumberOfFiles = lvItems.ItemCount()
    End Sub

    Private Sub OnAddFilesClick(sender As Object, e As ItemClickEventArgs) Handles bbiAddFiles.ItemClick
        Try
            ' When files are already listed, the user chooses whether to replace them. Answering
            ' No keeps them, and the new picks are appended.
            If _selectedFiles.Count > 0 Then
                If MessageBoxMdu.ShowMessage(Me, "", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    _selectedFiles.Clear()
                    lvItems.ClearItems()
                End If
            End If

            If LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Free Then
                ofdFile.Filter = ""
            Else
                ofdFile.Filter = ""
            End If

            If ofdFile.ShowDialog(Me) = DialogResult.OK Then
                ' The whole accumulated _selectedFiles array is passed to AddItems, not only the
                ' new file names.
                _selectedFiles.AddRange(ofdFile.FileNames)
                lvItems.AddItems(_selectedFiles.ToArray)
            End If
        Catch ex As Exception
            ' Errors are reported in a message box, and UpdateStats still runs afterwards.
            MessageBoxMdu.ShowMessage(Me, "", ex.Message, MessageBoxButtons.OK)
        End Try
        UpdateStats()
    End Sub

    Private Sub OnAddFolderClick(sender As Object, e As ItemClickEventArgs) Handles bbiAddFolder.ItemClick
        Using dlg As New OpenFolderDialog()
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' The replace prompt appears only after a folder is chosen, so cancelling the
                ' folder dialog leaves the list unchanged.
                If _selectedFiles.Count > 0 Then
                    If MessageBoxMdu.ShowMessage(Me, "", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        _selectedFiles.Clear()
                        lvItems.ClearItems()
                    End If
                End If

                Dim files As List(Of String) = GetImageList(dlg.SelectedPath)
                ' If the folder has no images, the user is told and the existing list is left as
                ' it was.
                If files.Count > 0 Then
                    _selectedFiles.AddRange(files.ToArray)
                    lvItems.AddItems(_selectedFiles.ToArray)
                Else
                    MessageBoxMdu.ShowMessage(Me, "", "", MessageBoxButtons.OK)
                End If
                lblStats.Text = String.Format("", lvItems.ExplorerView.RowCount)
            End If
        End Using
        ' Runs on every path, including cancel, and sets the final text of lblStats.
        UpdateStats()
    End Sub

    Private Sub OnClearListClick(sender As Object, e As ItemClickEventArgs) Handles bbiClearList.ItemClick
        ' Emptiness is judged from the grid's data source rows. An empty list gets a notice
        ' instead of a confirmation prompt.
        If lvItems.DataSource.Rows.Count > 0 Then
            If MessageBoxMdu.ShowMessage(Me, "", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                _selectedFiles.Clear()
                lvItems.ClearItems()
            End If
        Else
            MessageBoxMdu.ShowMessage(Me, "", "", MessageBoxButtons.OK)
        End If
        UpdateStats()
    End Sub

End Class
