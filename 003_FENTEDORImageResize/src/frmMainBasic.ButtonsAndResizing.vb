' Handles the main form's path-editor buttons, ribbon items, rotation and preview toggles, and
' turns source images into resized JPEG output. The button handlers on the two path editors either
' open a folder in the shell, show a path-list dialog or show a folder picker, and store a chosen
' path back into the editor's items. Rotation, the two toggles and reset change form state
' (_rotationAngle and the check buttons) and then call RefreshPreview so the preview follows. The
' ResizeImage overloads read a file into memory, decode it with ReadBitmapFrame, draw it at the
' target size through ResizeHelper or ResizeHelperWithoutWatermark, and encode the result with
' EncodeJpeg. The background worker runs ProcessImages and then closes the form or reports
' completion on the UI thread.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.WinExplorer

Imports ImageMagick
Imports FENTEDOR.BaseTools
Imports FENTEDOR.ImageTools
Imports FENTEDOR.Colors.Core
Imports FENTEDOR.Language.BaseTools
Imports FENTEDOR.Colors.Tools
Imports FENTEDOR.Colors.Palette
Imports DevExpress.XtraEditors.Controls

Partial Public Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Buttons"
    ''' <summary>
    ''' The button index picks the action: 1 opens the folder behind the current choice in the
    ''' shell, 2 edits the stored list of move targets, and 3 picks a new folder. Any other index
    ''' does nothing.
    ''' </summary>
    Private Sub OnOriginalPathButtonPressed(ByVal b As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtMoveOriginalTo.ButtonClick
        If e.Button.Index = 1 Then
            Try
                ' SelectedIndex 0 to 2 are the fixed entries: the selected image's folder, My
                ' Documents and My Pictures. Any other index, including -1 for typed text, is
                ' handled as a path taken from the text.
                If Me.txtMoveOriginalTo.SelectedIndex = 0 Then
                    ' The parent folder is opened only when exactly one image is selected; zero or
                    ' several selections show the same message.
                    If Me.lvItems.NumberOfSelection = 1 Then
                        Process.Start(FileIO.FileSystem.GetParentPath(Me.lvItems.SelectedItems(0).Path))
                    Else
                        MessageBoxMdu.ShowMessage(Me, "Bitte wählen Sie nur ein Bild.", "Mehrfach Auswahl nicht möglich.", MessageBoxButtons.OK)

                    End If

                ElseIf Me.txtMoveOriginalTo.SelectedIndex = 1 Then

                    Try
                        System.Diagnostics.Process.Start(My.Computer.FileSystem.SpecialDirectories.MyDocuments)
                    Catch ex As Exception

                    End Try
                ElseIf Me.txtMoveOriginalTo.SelectedIndex = 2 Then

                    Try
                        System.Diagnostics.Process.Start(My.Computer.FileSystem.SpecialDirectories.MyPictures)
                    Catch ex As Exception

                    End Try
                Else

                    Try
                        ' Only the text before the first backslash is opened, so "D:\Archive\Old"
                        ' gives "D:". A failure to start the shell is swallowed.
                        Dim fold As String = Me.txtMoveOriginalTo.Text.Split(New Char() {"\"c})(0).Trim
                        Process.Start(fold)


                    Catch ex As Exception
                    End Try
                End If


            Catch ex As Exception

            End Try
        ElseIf e.Button.Index = 2 Then
            ' The dialog is modal, so the list is rebuilt only after it closes. Clearing first
            ' stops the settings list from being added on top of the old entries.
            Dim f As New frmOriginalPaths
            f.ShowDialog(Me)
            Me.txtMoveOriginalTo.Properties.Items.Clear()
            Me.txtMoveOriginalTo.Properties.Items.AddRange(mduCodes.MySettings.MoveOriginalList.ToArray)

            ' Disposed explicitly, since a form shown with ShowDialog is not disposed when it
            ' closes.
            f.Dispose()
        ElseIf e.Button.Index = 3 Then
            Using mainOpenFolder As OpenFolderDialog = New OpenFolderDialog()


                With mainOpenFolder

                    ' The start folder follows the placeholder token in the text. With
                    ' "<PathOfSelectedFile>" it uses the folder of the first listed item, not the
                    ' selection, and falls back to no start folder if that directory no longer
                    ' exists.
                    If Me.lvItems.ItemCount > 0 AndAlso Me.txtMoveOriginalTo.Text.Contains("<PathOfSelectedFile>") Then
                        .InitialFolder = FileIO.FileSystem.GetParentPath(Me.lvItems.ListItems(0).Path)
                        If FileIO.FileSystem.DirectoryExists(.InitialFolder) = False Then
                            .InitialFolder = ""
                        End If
                    ElseIf Me.txtMoveOriginalTo.Text.Contains("<MyDocuments>") Then
                        .InitialFolder = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    ElseIf Me.txtMoveOriginalTo.Text.Contains("<MyPictures>") Then
                        .InitialFolder = My.Computer.FileSystem.SpecialDirectories.MyPictures
                    End If

                    ' Cancelling the picker leaves both the items and the current value unchanged;
                    ' a chosen folder is appended and made current.
                    If .ShowDialog(Me) = DialogResult.OK Then
                        Me.txtMoveOriginalTo.Properties.Items.Add(.SelectedPath)
                        Me.txtMoveOriginalTo.EditValue = (.SelectedPath)
                    End If
                End With

            End Using

        End If
    End Sub

    Private Sub OnSaveToButtonPressed(ByVal b As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtSaveTo.ButtonClick
        ' Index 0 does nothing, 1 opens the folder for the current choice, 2 opens the output
        ' options, and 3 picks a folder.
        Select Case e.Button.Index
            Case 0

            Case 1
                ' The fixed entries here are 0 for the image folder, 1 for My Documents, 2 for My
                ' Pictures and 3 for Desktop. Anything else opens the full text as a path, unlike
                ' the move editor, which cuts the text at the first backslash.
                If Me.txtSaveTo.SelectedIndex = 0 Then
                    If Me.lvItems.NumberOfSelection = 1 Then

                        Try
                            Process.Start(FileIO.FileSystem.GetParentPath(Me.lvItems.SelectedItems(0).Path))

                        Catch ex As Exception
                        End Try

                    Else

                        MessageBoxMdu.ShowMessage(Me, "Bitte wählen Sie nur ein Bild.", "Mehrfach Auswahl nicht möglich.", MessageBoxButtons.OK)
                    End If

                ElseIf Me.txtSaveTo.SelectedIndex = 1 Then
                    System.Diagnostics.Process.Start(My.Computer.FileSystem.SpecialDirectories.MyDocuments)
                ElseIf Me.txtSaveTo.SelectedIndex = 2 Then
                    System.Diagnostics.Process.Start(My.Computer.FileSystem.SpecialDirectories.MyPictures)
                ElseIf Me.txtSaveTo.SelectedIndex = 3 Then
                    System.Diagnostics.Process.Start(My.Computer.FileSystem.SpecialDirectories.Desktop)

                Else

                    Try
                        Dim fold As String = Me.txtSaveTo.Text
                        Process.Start(fold)

                    Catch ex As Exception
                    End Try

                End If
            Case 2

                ' Reuses the output-options click handler, with both event arguments passed as
                ' Nothing.
                OnOutputOptionsClick(Nothing, Nothing)

            Case 3
                Using mainOpenFolder As OpenFolderDialog = New OpenFolderDialog()

                    With mainOpenFolder


                        ' When images are loaded, the picker starts in the first item's folder
                        ' whatever entry is selected. Only an empty list falls back to the fixed
                        ' entries, and index 0 or typed text then leaves the start folder unset.
                        If Me.lvItems.ItemCount > 0 Then
                            .InitialFolder = FileIO.FileSystem.GetParentPath(Me.lvItems.ListItems(0).Path)
                        Else

                            If Me.txtSaveTo.SelectedIndex = 1 Then
                                .InitialFolder = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                            ElseIf Me.txtSaveTo.SelectedIndex = 2 Then
                                .InitialFolder = My.Computer.FileSystem.SpecialDirectories.MyPictures
                            ElseIf Me.txtSaveTo.SelectedIndex = 3 Then
                                .InitialFolder = My.Computer.FileSystem.SpecialDirectories.Desktop

                            End If

                        End If


                        If .ShowDialog(Me) = DialogResult.OK Then

                            Me.txtSaveTo.Properties.Items.Add(.SelectedPath)
                            Me.txtSaveTo.EditValue = (.SelectedPath)
                        End If


                    End With

                End Using

        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Runs whenever the preview image changes. Images larger than the box in either dimension are
    ''' zoomed to fit, and smaller ones are shown at their own pixel size. In a 600×400 box, a
    ''' 1200×800 image switches to Zoom and a 300×200 one to Clip. With zero or several selections,
    ''' the mode is left as it was.
    ''' </summary>
    Private Sub UpdatePreviewSizeMode(b As Object, e As EventArgs) Handles pbPreview.ImageChanged

        Try
            If Me.pbPreview.Image IsNot Nothing Then
                If Me.lvItems.NumberOfSelection = 1 Then

                    If Me.pbPreview.Image.Width > Me.pbPreview.Width OrElse Me.pbPreview.Image.Height > Me.pbPreview.Height Then
                        Me.pbPreview.Properties.SizeMode = PictureSizeMode.Zoom
                    Else
                        Me.pbPreview.Properties.SizeMode = PictureSizeMode.Clip
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#Region "RibbonBar"
    ''' <summary>
    ''' Sets the shared edition before re-running InitializeFormAsync with empty arguments, so the
    ''' re-initialization takes place under the new edition.
    ''' </summary>
    Private Sub SetStandardEdition(b As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiBasic.ItemClick
        LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Standard
        Me.InitializeFormAsync(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Follows the same sequence as SetStandardEdition, for the Pro edition.
    ''' </summary>
    Private Sub SetProfessionalEdition(b As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiPro.ItemClick
        LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Pro
        Me.InitializeFormAsync(Nothing, Nothing)
    End Sub

    Private Sub RefreshThumbnails(b As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRefresh.ItemClick
        Me.lvItems.RefreshThumb()
    End Sub
#End Region

    ''' <summary>
    ''' Only sets _cancelRequested, and only when the answer is Yes. The handler itself neither
    ''' stops the worker nor closes the form, so any stop has to come from code that reads the flag.
    ''' </summary>
    Private Sub ConfirmExit(b As Object, e As EventArgs) Handles btnCancel.Click
        If MessageBoxMdu.ShowMessage(Me, My.Resources.Sure_Abort, My.Resources.Code1_application_is_being_aborted, MessageBoxButtons.YesNo) = DialogResult.Yes Then Me._cancelRequested = True
    End Sub


    Private Sub OnProcessImagesWork(b As Object, e As DoWorkEventArgs) Handles bgProcess.DoWork
        ' ProcessImages runs synchronously on the worker thread, so the close or the completion
        ' message below comes only after it returns.
        ProcessImages()


        ' This runs on the worker's thread, so the form is closed and the message shown on the
        ' form's own thread.
        If Me.chkClose.Checked Then
            Me.Invoke(Sub() Me.Close())
        Else


            Me.Invoke(Sub() MessageBoxMdu.ShowMessage(Me, My.Resources.FertigVerkleinert, My.Resources.Done, MessageBoxButtons.OK))
        End If


    End Sub

#Region "Rotate"

    ''' <summary>
    ''' Left rotation steps the angle back by 90 degrees: 0→270→180→90→0. Any angle outside these
    ''' values resets to 0. Every branch refreshes the preview before the label shows the new angle.
    ''' </summary>
    Private Sub RotateLeft(b As Object, e As EventArgs) Handles btnRotateL.Click
        If Me._rotationAngle = 0 Then
            Me._rotationAngle = 270
            Me.RefreshPreview()
        ElseIf Me._rotationAngle = 270 Then
            Me._rotationAngle = 180
            Me.RefreshPreview()
        ElseIf Me._rotationAngle = 180 Then
            Me._rotationAngle = 90
            Me.RefreshPreview()
        Else
            Me._rotationAngle = 0
            Me.RefreshPreview()
        End If
        Me.Label2.Text = String.Format(My.Resources.Rotationen_f0_, Me._rotationAngle)
    End Sub

    ''' <summary>
    ''' Right rotation runs the reverse cycle, 0→90→180→270→0, and also resets any unexpected angle
    ''' to 0.
    ''' </summary>
    Private Sub RotateRight(b As Object, e As EventArgs) Handles btnRotateR.Click
        If Me._rotationAngle = 0 Then
            Me._rotationAngle = 90
            Me.RefreshPreview()
        ElseIf Me._rotationAngle = 90 Then
            Me._rotationAngle = 180
            Me.RefreshPreview()
        ElseIf Me._rotationAngle = 180 Then
            Me._rotationAngle = 270
            Me.RefreshPreview()
        Else
            Me._rotationAngle = 0
            Me.RefreshPreview()
        End If

        Me.Label2.Text = String.Format(My.Resources.Rotationen_f0_, Me._rotationAngle)
    End Sub

#End Region

    ''' <summary>
    ''' The angle is zeroed before the toggles are unchecked. Unchecking a checked toggle raises its
    ''' CheckedChanged handler, which already refreshes the preview with angle 0. The final call
    ''' still refreshes when neither toggle was checked.
    ''' </summary>
    Private Sub ResetView(b As Object, e As EventArgs) Handles btnReseteffects.Click
        Me.lvItems.ClearSelection()
        Me._rotationAngle = 0
        Me.Label2.Text = String.Format(My.Resources.Rotationen_f0_, Me._rotationAngle)
        Me.btnVert.Checked = False
        Me.btnHor.Checked = False
        Me.RefreshPreview()
    End Sub


    ''' <summary>
    ''' Both toggles react the same way, with a full preview refresh.
    ''' </summary>
    Private Sub OnPreviewRefresh(b As Object, e As EventArgs) Handles btnVert.CheckedChanged
        Me.RefreshPreview()
    End Sub

    Private Sub OnSettingsChanged(b As Object, e As EventArgs) Handles btnHor.CheckedChanged
        Me.RefreshPreview()
    End Sub


    ''' <summary>
    ''' Runs when the view-mode menu opens, so the check marks match the current list style. Some
    ''' styles share one check: Default and Medium mark normal view, and List and Small mark list
    ''' view. Content marks none.
    ''' </summary>
    Private Sub SyncViewModeChecks(b As Object, e As EventArgs) Handles bbiViewMode.Popup
        Select Case Me.lvItems.ViewMode
            Case WinExplorerViewStyle.Content

            Case WinExplorerViewStyle.[Default]
                Me.chkNormalView.Checked = True
            Case WinExplorerViewStyle.ExtraLarge
                Me.chkExtraLarge.Checked = True
            Case WinExplorerViewStyle.Large
                Me.chkLarge.Checked = True
            Case WinExplorerViewStyle.List
                Me.chkListView.Checked = True
            Case WinExplorerViewStyle.Medium
                Me.chkNormalView.Checked = True
            Case WinExplorerViewStyle.Small
                Me.chkListView.Checked = True
            Case WinExplorerViewStyle.Tiles
                Me.chkTiles.Checked = True
        End Select
    End Sub


    ''' <summary>
    ''' Produces a watermarked JPEG of exactly width×height and keeps the source's property items.
    ''' The image is stretched, so the caller decides the aspect ratio.
    ''' </summary>
    Public Sub ResizeImage(ByVal sourceFile As String, ByVal width As Integer, ByVal height As Integer, ByVal targetFile As String)

        Dim bytes As Byte() = File.ReadAllBytes(sourceFile)
        ' The source is released at once, so targetFile may be the source itself.
        Dim pI As PropertyItem()
        Using source As New Bitmap(sourceFile)
            pI = source.PropertyItems
        End Using

        Using stream As Stream = New MemoryStream(bytes)
            Dim isBitmapFrame As System.Windows.Media.Imaging.BitmapFrame = ReadBitmapFrame(stream)
            Dim x As Integer = width
            Dim y As Integer = height
            Dim resized = ResizeHelper(isBitmapFrame, x, y, System.Windows.Media.BitmapScalingMode.HighQuality)

            ' The JPEG bytes are written once, then reloaded through GDI+ so the source's property
            ' items can be attached and the file saved again over the same path.
            Dim NB = EncodeJpeg(resized)
            File.WriteAllBytes(targetFile, NB)
            Using resizedStream As New MemoryStream(NB)
                ' The bitmap is saved while its MemoryStream is still open, which GDI+ needs for
                ' an image created from a stream.
                Dim bm As Bitmap = New Bitmap(resizedStream)
                For Each pp In pI
                    bm.SetPropertyItem(pp)
                Next
                bm.Save(targetFile)
                bm.Dispose()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Follows the same path as ResizeImage but without the watermark layer and without copying
    ''' property items, so the target receives only the encoded JPEG.
    ''' </summary>
    Public Sub ResizeImage2(ByVal sourceFile As String, ByVal width As Integer, ByVal height As Integer, ByVal targetFile As String)
        Dim bytes As Byte() = File.ReadAllBytes(sourceFile)

        Using stream As Stream = New MemoryStream(bytes)
            Dim isBitmapFrame As System.Windows.Media.Imaging.BitmapFrame = ReadBitmapFrame(stream)
            Dim x As Integer = width
            Dim y As Integer = height
            Dim resized = ResizeHelperWithoutWatermark(isBitmapFrame, x, y, System.Windows.Media.BitmapScalingMode.HighQuality)
            Dim NB = EncodeJpeg(resized)
            File.WriteAllBytes(targetFile, NB)
        End Using
    End Sub

    ''' <summary>
    ''' Converts the Image to a stream, decodes it as a frame and writes it to targetFile as JPEG.
    ''' </summary>
    Public Sub ResizeImage2(ByVal sourceFile As Image, ByVal width As Integer, ByVal height As Integer, ByVal targetFile As String)

        Using stream As Stream = Convertor.StreamFromImage(sourceFile)
            Dim isBitmapFrame As System.Windows.Media.Imaging.BitmapFrame = ReadBitmapFrame(stream)

            Dim NB = EncodeJpeg(isBitmapFrame)
            File.WriteAllBytes(targetFile, NB)
        End Using
    End Sub


    ''' <summary>
    ''' Returns the watermarked, resized JPEG as bytes instead of writing a file; property items are
    ''' not carried over.
    ''' </summary>
    Public Function ResizeImage(ByVal sourceFile As String, ByVal width As Integer, ByVal height As Integer) As Byte()
        Dim bytes As Byte() = File.ReadAllBytes(sourceFile)

        Using stream As Stream = New MemoryStream(bytes)
            Dim isBitmapFrame As System.Windows.Media.Imaging.BitmapFrame = ReadBitmapFrame(stream)
            Dim x As Integer = width
            Dim y As Integer = height
            Dim resized = ResizeHelper(isBitmapFrame, x, y, System.Windows.Media.BitmapScalingMode.HighQuality)
            Dim NB = EncodeJpeg(resized)
            Return NB
        End Using
    End Function

    ''' <summary>
    ''' Draws the photo stretched into a width×height rectangle, then the GetWatermark image over
    ''' the same rectangle. Later children of a group draw on top, so the watermark overlays the
    ''' photo. At 96 DPI one device-independent unit is one pixel, so an 800×600 call yields an
    ''' 800×600 bitmap.
    ''' </summary>
    Public Function ResizeHelper(photo As System.Windows.Media.Imaging.BitmapFrame, width As Integer, height As Integer, scalingMode As System.Windows.Media.BitmapScalingMode) As System.Windows.Media.Imaging.BitmapFrame
        Dim group As System.Windows.Media.DrawingGroup
        Dim bmpSize As System.Windows.Media.DrawingVisual
        Dim bmpContext As System.Windows.Media.DrawingContext
        group = New System.Windows.Media.DrawingGroup()
        ' The scaling mode is set on the group, so it applies to both drawings.
        System.Windows.Media.RenderOptions.SetBitmapScalingMode(group, scalingMode)
        group.Children.Add(New ImageDrawing(photo, New System.Windows.Rect(0, 0, width, height)))
        group.Children.Add(New ImageDrawing(GetWatermark(width, height), New System.Windows.Rect(0, 0, width, height)))
        bmpSize = New System.Windows.Media.DrawingVisual
        bmpContext = bmpSize.RenderOpen
        bmpContext.DrawDrawing(group)

        Dim resizedImage = New RenderTargetBitmap(width, height, 96, 96, PixelFormats.[Default])

        ' The context has to be closed before Render, because a DrawingVisual's content is
        ' committed only on Close.
        bmpContext.Close()
        resizedImage.Render(bmpSize)
        ' Wrapping the render target in a BitmapFrame gives EncodeJpeg the same type that
        ' ReadBitmapFrame produces.
        Dim resizedPhoto As System.Windows.Media.Imaging.BitmapFrame = System.Windows.Media.Imaging.BitmapFrame.Create(resizedImage)

        Return resizedPhoto
    End Function


    ''' <summary>
    ''' Identical to ResizeHelper apart from the watermark drawing; size and DPI handling must be
    ''' kept the same in both.
    ''' </summary>
    Public Function ResizeHelperWithoutWatermark(photo As System.Windows.Media.Imaging.BitmapFrame, width As Integer, height As Integer, scalingMode As System.Windows.Media.BitmapScalingMode) As System.Windows.Media.Imaging.BitmapFrame
        Dim group As System.Windows.Media.DrawingGroup
        Dim bmpSize As System.Windows.Media.DrawingVisual
        Dim bmpContext As System.Windows.Media.DrawingContext
        group = New System.Windows.Media.DrawingGroup()
        System.Windows.Media.RenderOptions.SetBitmapScalingMode(group, scalingMode)
        group.Children.Add(New ImageDrawing(photo, New System.Windows.Rect(0, 0, width, height)))
        bmpSize = New System.Windows.Media.DrawingVisual
        bmpContext = bmpSize.RenderOpen
        bmpContext.DrawDrawing(group)

        Dim resizedImage = New RenderTargetBitmap(width, height, 96, 96, PixelFormats.[Default])

        bmpContext.Close()
        resizedImage.Render(bmpSize)
        Dim resizedPhoto As System.Windows.Media.Imaging.BitmapFrame = System.Windows.Media.Imaging.BitmapFrame.Create(resizedImage)

        Return resizedPhoto
    End Function

End Class
