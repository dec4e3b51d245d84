' Collects image file paths from a file picker, a folder picker, drops onto the status label, or a
' list file named by mduCodes.ListPath, then either converts them to one chosen format or hands
' them to mduCodes.ImageFiles for resizing. Every source feeds the shared Items list. The folder,
' drop and list-file sources filter by an extension list picked by license edition, and the
' interactive sources offer to clear the list first. btnConvert_Click walks Items: it loads each
' image on a worker task, fills it with cpBack's colour when that is not Transparent, names the
' output with BuildTargetPath, and saves through Magick.NET for WebP or the WPF encoders
' otherwise. wasRunning and areWeClosing let Cancel stop that loop between items, and SwitchModes
' locks the controls while it runs.
Imports DevExpress.Utils
Imports ImageMagick
Imports System.IO
Imports System.Windows.Media.Imaging
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports FENTEDOR.BaseTools
Imports FENTEDOR.ImageTools

Public Class frmConvertor

    ''' <summary>
    ''' Shared working list of source paths: the add handlers and the Shown handler append to it,
    ''' btnConvert_Click iterates it and btnResize_Click copies it out. No source checks for
    ''' duplicates, so one path can appear twice.
    ''' </summary>
    Public Property Items As List(Of String) = New List(Of String)() With {.Capacity = 0}

    ''' <summary>
    ''' Returns paths whose lowercased extension is in the edition's list, so 'A.PNG' matches but
    ''' 'b.tiff' and files with no extension do not. When Path has subdirectories the user chooses
    ''' between the SuperFastSearch results and a top-level scan; with none, only the top-level scan
    ''' runs.
    ''' </summary>
    Public Function GetImageList(Path As String) As List(Of String)
        Dim RetVal As List(Of String) = New List(Of String)() With {.Capacity = 0}
        Dim ExtensionsAllowed As String()

        ' The Professional branch gets seven extensions and the other branch adds .pic, .heic and
        ' .jxl. Neither list has .webp, unlike the lists in the Shown and drop handlers.
        If FENTEDOR.BaseTools.LicenseCodes.CurrentSoftwareEdition = FENTEDOR.BaseTools.LicenseCodes.SoftwareEdition.Professional Then
            ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg"}
        Else
            ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg", ".pic", ".heic", ".jxl"}
        End If


        If FileIO.FileSystem.GetDirectories(Path).Count > 0 Then
            If FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Search in subdirectories ?", "Subdirectories will be searched and filenames added in the same list , disable this option to make search only on current directory", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' The wait form covers only the indexed search; the top-level scans run without
                ' it.
                ssmPleaseWait.ShowWaitForm()
                Dim Indexer = New FENTEDOR.IndexEngine.SuperFastSearch()
                Indexer.Search(Path)
                Dim files As List(Of String) = Indexer.FoundFiles
                For Each item In files
                    If ExtensionsAllowed.Contains(FileIO.FileSystem.GetFileInfo(item).Extension.ToLower) Then RetVal.Add(item)
                Next
                ssmPleaseWait.CloseWaitForm()
            Else
                For Each item In FileIO.FileSystem.GetFiles(Path, FileIO.SearchOption.SearchTopLevelOnly, {"*.*"})
                    If ExtensionsAllowed.Contains(FileIO.FileSystem.GetFileInfo(item).Extension.ToLower) Then RetVal.Add(item)
                Next
            End If
        Else
            For Each item In FileIO.FileSystem.GetFiles(Path, FileIO.SearchOption.SearchTopLevelOnly, {"*.*"})
                If ExtensionsAllowed.Contains(FileIO.FileSystem.GetFileInfo(item).Extension.ToLower) Then RetVal.Add(item)
            Next
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Same filter as GetImageList, but subdirectories are always searched without asking. This is
    ''' the variant used when loading from mduCodes.ListPath at startup.
    ''' </summary>
    Public Function GetImageListForced(_Path As String) As List(Of String)
        Dim RetVal As List(Of String) = New List(Of String)() With {.Capacity = 0}
        Dim ExtensionsAllowed As String()

        If FENTEDOR.BaseTools.LicenseCodes.CurrentSoftwareEdition = FENTEDOR.BaseTools.LicenseCodes.SoftwareEdition.Professional Then
            ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg"}
        Else
            ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg", ".pic", ".heic", ".jxl"}
        End If


        ' Any subdirectory at all sends the whole folder through SuperFastSearch. The wait form is
        ' left to the caller, because the Shown handler shows its own around its loop.
        If FileIO.FileSystem.GetDirectories(_Path).Count > 0 Then
            Dim Indexer = New FENTEDOR.IndexEngine.SuperFastSearch()
            Indexer.Search(_Path)
            Dim files As List(Of String) = Indexer.FoundFiles
            For Each item In files
                If ExtensionsAllowed.Contains(FileIO.FileSystem.GetFileInfo(item).Extension.ToLower) Then RetVal.Add(item)
            Next
        Else
            For Each item In FileIO.FileSystem.GetFiles(_Path, FileIO.SearchOption.SearchTopLevelOnly, {"*.*"})
                If ExtensionsAllowed.Contains(FileIO.FileSystem.GetFileInfo(item).Extension.ToLower) Then RetVal.Add(item)
            Next
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Builds the output path in txtPath from the base name and the lowercased format text, and
    ''' never returns a name that already exists. For 'photo' as PNG it returns 'photo.png' if that
    ''' is free, else 'photo_0.png', then 'photo_1.png' and so on. Items are processed one after
    ''' another, so two sources with the same base name get distinct suffixes: the first is written
    ''' before the second is named.
    ''' </summary>
    Private Function BuildTargetPath(ByVal FileName As String) As String
        Dim strTarget As String = $".{txtFormat.Text.ToLower}"
        Dim strRes As String = ""
        strRes = Path.Combine(txtPath.Text, FileName & strTarget)
        If Not FileIO.FileSystem.FileExists(strRes) Then Return strRes

        Dim Deduper = 0
        strRes = Path.Combine(txtPath.Text, FileName & "_" & CStr(Deduper) & strTarget)
        While FileIO.FileSystem.FileExists(strRes)
            Deduper += 1
            strRes = Path.Combine(txtPath.Text, FileName & "_" & CStr(Deduper) & strTarget)
        End While
        Return strRes
    End Function

    ''' <summary>
    ''' Picks the encoder by the target's extension. A name ending in '.webp' (the WEBP entry, index
    ''' 4) goes through Magick.NET from the image's bytes, and everything else goes through the WPF
    ''' path chosen by txtFormat.SelectedIndex. The match is case sensitive, which works because
    ''' BuildTargetPath lowercases the extension.
    ''' </summary>
    Public Sub SaveImage(sourceFile As Image, targetFile As String)
        If targetFile.EndsWith(".webp") Then
            Dim bytes = FENTEDOR.ImageTools.Convertor.ByteFromImage(sourceFile)
            Dim imgMagick = New MagickImage(bytes)
            ' An exception from Write is not caught here; it reaches btnConvert_Click through the
            ' worker task and marks the item failed.
            imgMagick.Write(targetFile, MagickFormat.WebP)
            imgMagick.Dispose()
        Else
            SaveImageWpf(sourceFile, targetFile)
        End If
    End Sub

    ''' <summary>
    ''' The WPF encoders sit in a method of their own, so SaveImage (and its WebP branch) runs
    ''' where WPF is missing; there this call throws and the caller records the file as failed.
    ''' </summary>
    Private Sub SaveImageWpf(sourceFile As Image, targetFile As String)
        ' The Using keeps the source stream open until the bytes are written. This is needed
        ' because ReadBitmapFrame decodes with BitmapCacheOption.None, so the frame's pixels are
        ' read from the stream when the encoder saves.
        Using oStream = FENTEDOR.ImageTools.Convertor.StreamFromImage(sourceFile)
            Dim bm As BitmapFrame = ReadBitmapFrame(oStream)
            Dim result = ConvertBitmapFrame(bm, txtFormat.SelectedIndex)
            IO.File.WriteAllBytes(targetFile, result)
        End Using
    End Sub

    ''' <summary>
    ''' Decodes only the first frame, so later pages of a multi-frame source are dropped.
    ''' PreservePixelFormat hands the source's pixel format to the encoder, and IgnoreColorProfile
    ''' skips embedded colour profiles. Nothing is cached, so the caller must keep streamPhoto open
    ''' while the frame is in use.
    ''' </summary>
    Public Function ReadBitmapFrame(ByVal streamPhoto As Stream) As BitmapFrame
        Dim photoDecoder As BitmapDecoder = BitmapDecoder.Create(streamPhoto, BitmapCreateOptions.PreservePixelFormat Or BitmapCreateOptions.IgnoreColorProfile, BitmapCacheOption.None)
        Return photoDecoder.Frames(0)
    End Function

    ''' <summary>
    ''' Encodes one frame into a byte array. _ImageFormat follows the order frmConvertor_Load gives
    ''' txtFormat: 0 PNG, 1 JPEG, 2 BMP, 3 TIF. Index 4 (WEBP) is sent to Magick.NET by SaveImage,
    ''' so it never reaches these encoders.
    ''' </summary>
    Private Function ConvertBitmapFrame(ByVal _bmFrame As BitmapFrame, ByVal _ImageFormat As Integer) As Byte()
        Using oStream As New IO.MemoryStream()
            Select Case _ImageFormat
                Case 0
                    Dim encoder As New PngBitmapEncoder
                    encoder.Frames.Add(_bmFrame)
                    encoder.Save(oStream)
                    'put all photo together in this oStream
                    Return oStream.ToArray
                Case 1
                    Dim encoder As New JpegBitmapEncoder
                    ' 100 is the top of the encoder's 1 to 100 range, so compression loss is
                    ' lowest at the cost of larger files.
                    encoder.QualityLevel = 100
                    encoder.Frames.Add(_bmFrame)
                    encoder.Save(oStream)
                    Return oStream.ToArray
                Case 2
                    Dim encoder As New BmpBitmapEncoder
                    encoder.Frames.Add(_bmFrame)
                    encoder.Save(oStream)
                    Return oStream.ToArray
                Case 3
                    Dim encoder As New TiffBitmapEncoder
                    encoder.Frames.Add(_bmFrame)
                    encoder.Save(oStream)
                    Return oStream.ToArray
                Case Else
            End Select
        End Using
    End Function

    ''' <summary>
    ''' Any failure to read attributes, such as a missing path or denied access, counts as 'not a
    ''' directory', so the drop handler then treats the path as a file.
    ''' </summary>
    Public Function IsDir(_path As String) As Boolean
        Try
            Return (File.GetAttributes(_path).HasFlag(FileAttributes.Directory))
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    Private Sub btnAddFile_Click(sender As Object, e As EventArgs) Handles btnAddFile.Click
        Try
            ' The clear prompt comes before the dialog, so answering Yes empties the list even if
            ' the dialog is then cancelled.
            If Items.Count > 0 Then
                If FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Do you want to clear current list before adding more ?", "Clear list", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Items.Clear()
                Else
                    'continue
                End If
            End If
            ' Only Standard gets the shorter filter. The dialog matches the pattern after the bar,
            ' not the description, and the 'All Files' entry lets any type through.
            If FENTEDOR.BaseTools.LicenseCodes.CurrentSoftwareEdition = FENTEDOR.BaseTools.LicenseCodes.SoftwareEdition.Standard Then
                ofdFile.Filter = "Image files (*.psd;*.tga;*.jp*;*.PNG;*.tif*;*.DWG; *.ico)|*.png;*.jpg;*.jpeg;*.tif*;*.dwg|All Files (*.*)|*.*"
            Else
                ofdFile.Filter = "Image files (*.psd;*.tga;*.jp*;*.PNG;*.pic;*.webp; *.heic; *.tif*;*.DWG; *.ico)|*.png;*.jpg;*.heic;*.webp;*.jpeg;*.tif*;*.dwg;*.pic|All Files (*.*)|*.*"
            End If

            If ofdFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Picked files skip the extension check used by the other sources. An unreadable
                ' type is caught only during conversion, where either a Nothing from LoadImage or
                ' an exception records it as failed.
                Items.AddRange(ofdFile.FileNames)
            End If

            ' This check recurs around every label update. In click handlers it is false, so the
            ' direct assignment runs.
            If lblStatus.InvokeRequired Then
                lblStatus.Invoke(New UiInvokeAction(Sub() lblStatus.Text = $"{Items.Count} images loaded for resize"))
            Else
                lblStatus.Text = $"{Items.Count} images loaded for resize"
            End If
        Catch ex As Exception
            FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Resizer error", ex.Message, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub btnAddFolder_Click(sender As Object, e As EventArgs) Handles btnAddFolder.Click
        Using ofd As New OpenFolderDialog
            ' Here the folder is chosen first and the clear prompt follows, so cancelling the
            ' dialog leaves Items untouched.
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                If Items.Count > 0 Then
                    If FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Do you want to clear current list before adding more ?", "Clear list", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        Items.Clear()
                    Else
                        'continue
                    End If
                End If
                Dim files As List(Of String) = GetImageList(ofd.SelectedPath)
                ' An empty result adds nothing and leaves Items as it was, apart from any clear,
                ' and the user is told instead.
                If files.Count > 0 Then
                    Items.AddRange(files.ToArray)
                Else
                    FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "No files loaded , check directory or selected extensions", "Nothing was added", MessageBoxButtons.OK)
                End If
                If lblStatus.InvokeRequired Then
                    lblStatus.Invoke(New UiInvokeAction(Sub() lblStatus.Text = $"{Items.Count} images loaded for resize"))
                Else
                    lblStatus.Text = $"{Items.Count} images loaded for resize"
                End If
            End If
        End Using
    End Sub

    Private Sub txtPath_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtPath.ButtonClick
        Using ofd As New OpenFolderDialog
            If ofd.ShowDialog(Me) = DialogResult.OK Then
                txtPath.Text = ofd.SelectedPath
            End If
        End Using
    End Sub

    Private Sub cpPicker_SelectedColorChanged(sender As Object, e As EventArgs) Handles cpPicker.SelectedColorChanged
        ' Keeps cpBack, the colour the conversion actually reads, in step with the picker.
        cpBack.Color = cpPicker.SelectedColor
    End Sub

    Private Sub cpBack_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles cpBack.ButtonClick
        'Index example
        '0 : lookin btn
        '1 : other
        '2: close lookin btn
        If e.Button.Index = 1 Then
            Dim cReplaced = New RepositoryItemColorPickEdit()
            cReplaced.ColorDialogOptions.AllowTransparency = False
            Dim PickerForm As New DevExpress.XtraEditors.ColorPick.Picker.FrmColorPicker(cReplaced)
            PickerForm.StartPosition = FormStartPosition.CenterScreen
            PickerForm.SelectedColor = Color.FromArgb(CInt(sender.Color.R), CInt(sender.Color.G), CInt(sender.Color.B))
            PickerForm.TopMost = True
            If PickerForm.ShowDialog(Me) = DialogResult.OK Then
                sender.Color = PickerForm.SelectedColor
            End If
            PickerForm.Dispose()
        ElseIf e.Button.Index = 2 Then
            ' Transparent is the value the conversion treats as 'no background fill'.
            cpBack.Color = Color.Transparent
        End If

    End Sub

    ''' <summary>
    ''' Disables the editing controls while a conversion runs and re-enables them afterwards.
    ''' btnCancel is not touched, so it can still interrupt. AllowDrop on lblStatus is switched too,
    ''' so nothing can be dropped into Items mid-run.
    ''' </summary>
    Public Sub SwitchModes(Enable As Boolean)
        btnResize.Enabled = Enable
        btnAddFile.Enabled = Enable
        btnAddFolder.Enabled = Enable
        txtFormat.Enabled = Enable
        txtPath.Enabled = Enable
        btnConvert.Enabled = Enable
        cpPicker.Enabled = Enable
        cpBack.Enabled = Enable
        lblStatus.AllowDrop = Enable

    End Sub
    ''' <summary>
    ''' wasRunning is true from the start of btnConvert_Click's loop until its normal end.
    ''' areWeClosing is set by btnCancel_Click and read by that loop before each item.
    ''' </summary>
    Private wasRunning As Boolean = False
    Private areWeClosing As Boolean = False
    ''' <summary>
    ''' While a conversion runs, exiting needs confirmation. On Yes the loop stops at its next item
    ''' check: the item in progress still finishes, and the final message and SwitchModes(True) are
    ''' skipped.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If wasRunning = True Then
            If FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Conversion is running, are you sure you want to exit ?", "Confirmation", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                areWeClosing = True
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            End If
        Else
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        End If
    End Sub

    Private Sub btnResize_Click(sender As Object, e As EventArgs) Handles btnResize.Click
        ' Abort sets this exit apart from Cancel and from the OK set after a conversion. AddRange
        ' appends to whatever mduCodes.ImageFiles already holds.
        DialogResult = Windows.Forms.DialogResult.Abort
        mduCodes.ImageFiles.AddRange(Items)
        Close()
    End Sub

    Private Sub cpFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtFormat.SelectedIndexChanged
        'Check if format is png
        If txtFormat.SelectedIndex = 0 OrElse txtFormat.SelectedIndex = 4 Then
            cpBack.Color = Color.Transparent
        Else
            If cpBack.Color = Color.Transparent Then cpBack.Color = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Checks that there are items and an output folder, then converts one item at a time. Each
    ''' item's load, fill and save run on a worker task, and awaiting it returns to the UI thread
    ''' for progress updates before the next item starts. A failure is recorded per item and the
    ''' loop moves on.
    ''' </summary>
    Private Async Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        Dim FailedItems As List(Of String)
        If Not Items.Any Then
            FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Convert", "No items to convert", MessageBoxButtons.OK)
            Exit Sub
        Else
            If txtPath.Text.Trim = "" Then
                FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Select a path to save files", "No path selected", MessageBoxButtons.OK)
                Exit Sub
            Else
                SwitchModes(False)
                FailedItems = New List(Of String)() With {.Capacity = 0}
                wasRunning = True
            End If
        End If

        For Each Current As String In Items
            'Escape from while loop of conversion running and closing dialog was executed
            If areWeClosing = True Then Exit Sub
            Try
                ' The task returns True even when LoadImage yields Nothing; that case is recorded
                ' in FailedItems inside the task rather than through the Catch.
                Dim Converted As Boolean = Await Task.Run(Function()
                                                               Dim img As Image = ImageTools.Codes.LoadImage(Current)

                                                               If img IsNot Nothing Then
                                                                   ' The fill runs only when cpBack is not Transparent,
                                                                   ' that is when a format other than PNG or WEBP is
                                                                   ' chosen or the user picked a colour.
                                                                   If Not cpBack.Color = Color.Transparent Then
                                                                       img = FENTEDOR.ImageTools.Filters.SetImageBackColor(img, cpBack.Color)
                                                                   End If

                                                                   Dim targetFile As String = BuildTargetPath(IO.Path.GetFileNameWithoutExtension(Current))

                                                                   SaveImage(img, targetFile)
                                                                   img.Dispose()
                                                               Else
                                                                   'Cannot load image format
                                                                   FailedItems.Add(Current)
                                                               End If
                                                               Return True
                                                           End Function)

                ' Progress comes from the item's position. The 3rd of 8 items gives 3 / 8 * 100 =
                ' 37.5, which becomes 38 as the Integer Position and shows as 37.5 % in the label.
                ' IndexOf finds the first match, so a duplicate path reports the position of its
                ' first copy.
                ProgressBarControl1.Position = ((Items.IndexOf(Current) + 1) / Items.Count) * 100
                Application.DoEvents()

                If lblStatus.InvokeRequired Then
                    lblStatus.Invoke(New UiInvokeAction(Sub() lblStatus.Text = $"{Items.Count} images loaded, {Items.Count} images to resize, resizing {Items.IndexOf(Current) + 1} {Math.Round(((Items.IndexOf(Current) + 1) / Items.Count * 100), 2)} %"))
                Else
                    lblStatus.Text = $"{Items.Count} images loaded, {Items.Count} images to resize, resizing {Items.IndexOf(Current) + 1} {Math.Round(((Items.IndexOf(Current) + 1) / Items.Count * 100), 2)} %"
                End If

            Catch ex As Exception
                ' Any exception from loading, filling, naming or saving arrives here through the
                ' Await, and the status then adds the running error count.
                FailedItems.Add(Current)
                If lblStatus.InvokeRequired Then
                    lblStatus.Invoke(New UiInvokeAction(Sub() lblStatus.Text = $"{Items.Count} images loaded, {Items.Count} images to resize, resizing {Items.IndexOf(Current) + 1} has {FailedItems.Count} errors {Math.Round(((Items.IndexOf(Current) + 1) / Items.Count * 100), 2)} %"))
                Else
                    lblStatus.Text = $"{Items.Count} images loaded, {Items.Count} images to resize, resizing {Items.IndexOf(Current) + 1} has {FailedItems.Count} errors {Math.Round(((Items.IndexOf(Current) + 1) / Items.Count * 100), 2)} %"
                End If
            End Try
        Next

        ' Failures are listed one path per line after the loop, however each one was detected.
        If FailedItems.Count > 0 Then
            FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, $"{FailedItems.Count} of {Items.Count} images could not be converted:{vbCrLf}{String.Join(vbCrLf, FailedItems)}", "Conversion completed with errors", MessageBoxButtons.OK)
        Else
            FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Conversion completed", "Success", MessageBoxButtons.OK)
        End If
        wasRunning = False
        areWeClosing = False
        SwitchModes(True)
        ' Process.Start with a folder path opens that folder in the shell. This step and the
        ' auto-close run only when Cancel did not stop the loop.
        If chkOpen.Checked Then
            Process.Start(txtPath.Text)
        End If
        If chkClose.Checked Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Preloads the items listed in the file at mduCodes.ListPath, if one is set, then shows the item
    ''' count.
    ''' </summary>
    Private Async Sub frmConvertor_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            ' The splash screen may be absent or already closed, so any error while hiding it is
            ' ignored.
            If (My.Application.SplashScreen IsNot Nothing) Then My.Application.SplashScreen.Hide()
        Catch ex As Exception
        End Try
        Me.Icon = mduCodes.SoftwareIcon
        If mduCodes.ListPath <> "" Then
            Dim ExtensionsAllowed As String()
            If FENTEDOR.BaseTools.LicenseCodes.CurrentSoftwareEdition = FENTEDOR.BaseTools.LicenseCodes.SoftwareEdition.Professional Then
                ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg"}
            Else
                ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg", ".pic", ".heic", ".jxl", ".webp"}
            End If


            ssmPleaseWait.ShowWaitForm()

            ' The short await returns control to the message loop so the wait form can paint
            ' before the file reading below, which runs on the UI thread.
            Await Task.Delay(200)

            Dim Lines As String() = File.ReadAllLines(mduCodes.ListPath)
            ' Starts at 1, so the first line of the file is never treated as a path. Each later
            ' line is trimmed, and one that does not exist is skipped, as GetAttributes throws for it.
            For i As Integer = 1 To Lines.Count - 1
                If Not (File.Exists(Lines(i).Trim) OrElse Directory.Exists(Lines(i).Trim)) Then Continue For
                If File.GetAttributes(Lines(i).Trim).HasFlag(FileAttributes.Directory) Then
                    ' Folder results must pass GetImageListForced's list and then this one, so
                    ' only extensions in both are kept. .webp, which only this list has, therefore
                    ' survives only for lines that name a file directly.
                    Dim myfiles As List(Of String) = GetImageListForced(Lines(i).Trim)
                    For Each item In myfiles
                        If ExtensionsAllowed.Contains(IO.Path.GetExtension(item).ToLower) Then Items.Add(item)
                    Next
                Else
                    If ExtensionsAllowed.Contains(IO.Path.GetExtension(Lines(i).Trim).ToLower) Then Items.Add(Lines(i).Trim)
                End If
            Next

            ' Cleared so the list file is read once; any later pass through this handler only
            ' refreshes the count.
            mduCodes.ListPath = ""
            Await Task.Delay(200)
            ssmPleaseWait.CloseWaitForm()

        End If

        If lblStatus.InvokeRequired Then
            lblStatus.Invoke(New UiInvokeAction(Sub() lblStatus.Text = $"{Items.Count} images loaded for resize"))
        Else
            lblStatus.Text = $"{Items.Count} images loaded for resize"
        End If

    End Sub

    Private Sub frmConvertor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Rebuilds the format choices on each load. Their order sets the indices that
        ' ConvertBitmapFrame and cpFormat_SelectedIndexChanged rely on. Only the non-Professional
        ' branch offers WEBP, so index 4 exists only there.
        txtFormat.Properties.Items.Clear()
        If FENTEDOR.BaseTools.LicenseCodes.CurrentSoftwareEdition = FENTEDOR.BaseTools.LicenseCodes.SoftwareEdition.Professional Then
            txtFormat.Properties.Items.AddRange({"PNG", "JPEG", "BMP", "TIF"})
        Else
            txtFormat.Properties.Items.AddRange({"PNG", "JPEG", "BMP", "TIF", "WEBP"})
        End If
    End Sub

    Private Sub lblStatus_DragDrop(sender As Object, e As DragEventArgs) Handles lblStatus.DragDrop
        Try
            ' Collects dropped files and the top-level contents of dropped folders, filtered by
            ' the edition's list, and only then asks whether to clear Items, so a Yes replaces the
            ' list with the drop. Dropped folders are not searched below their top level, unlike
            ' in GetImageList.
            ssmPleaseWait.ShowWaitForm()

            Dim ExtensionsAllowed As String()

            If FENTEDOR.BaseTools.LicenseCodes.CurrentSoftwareEdition = FENTEDOR.BaseTools.LicenseCodes.SoftwareEdition.Professional Then
                ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg"}
            Else
                ExtensionsAllowed = {".png", ".jpg", ".jpeg", ".psd", ".tga", ".tif", ".dwg", ".pic", ".heic", ".jxl", ".webp"}
            End If


            Dim Dropped = e.Data.GetData(DataFormats.FileDrop)

            Dim FilesFound As List(Of String) = New List(Of String)() With {.Capacity = 0}

            For Each item As String In Dropped
                If IsDir(item) = True Then
                    For Each file In FileIO.FileSystem.GetFiles(item, FileIO.SearchOption.SearchTopLevelOnly, {"*.*"})
                        Dim ext = FileIO.FileSystem.GetFileInfo(file).Extension.ToLower
                        If ExtensionsAllowed.Contains(ext) Then FilesFound.Add(file)
                    Next
                Else
                    Dim ext = FileIO.FileSystem.GetFileInfo(item).Extension.ToLower
                    If ExtensionsAllowed.Contains(ext) Then FilesFound.Add(item)
                End If
            Next

            If Items.Count > 0 Then
                If FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, "Do you want to clear current list before adding more ?", "Clear list", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Items.Clear()
                Else
                    'continue
                End If
            End If

            Items.AddRange(FilesFound.ToArray)

            If lblStatus.InvokeRequired Then
                lblStatus.Invoke(New UiInvokeAction(Sub() lblStatus.Text = $"{Items.Count} images loaded for resize"))
            Else
                lblStatus.Text = $"{Items.Count} images loaded for resize"
            End If

        Catch ex As Exception
            ' On any error Items keeps whatever was added before the failure and the count is
            ' refreshed. The Finally closes the wait form in every case.
            If lblStatus.InvokeRequired Then
                lblStatus.Invoke(New UiInvokeAction(Sub() lblStatus.Text = $"{Items.Count} images loaded for resize"))
            Else
                lblStatus.Text = $"{Items.Count} images loaded for resize"
            End If

        Finally
            ssmPleaseWait.CloseWaitForm()
        End Try

    End Sub

    Private Sub lblStatus_DragOver(sender As Object, e As DragEventArgs) Handles lblStatus.DragOver
        ' Copy is offered for any file drop, even one with no supported images; the filtering
        ' happens on drop.
        If e.Data.GetData(DataFormats.FileDrop) IsNot Nothing Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

End Class

''' <summary>
''' Parameterless delegate that carries the label-update lambdas to Control.Invoke.
''' </summary>
Public Delegate Sub UiInvokeAction()
