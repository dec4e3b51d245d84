' Builds the watermark layer that output images are stamped with, provides GDI+ color filters and
' WPF frame decode and encode helpers, and wires the main form's load and convert-button handlers.
' GetWatermark draws the grid, text and image layers onto one bitmap in that order, so later
' layers cover earlier ones. It then turns that bitmap into a byte array and back into a WPF
' BitmapFrame through ReadBitmapFrame. The load handler copies MySettings into the controls,
' applies visibility by edition and fills _selectedFiles from a list file. The convert button
' hands _selectedFiles to frmConvertor and then either shows the main form again or ends the
' process.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Media.Imaging
Imports DevExpress.XtraBars
Imports FENTEDOR.BaseTools
Imports FENTEDOR.Colors
Imports FENTEDOR.ImageTools
Partial Public Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Every layer reads its options from MySettings at call time, so the result follows the
    ''' current settings. Width and height should match the image the layer will cover, because
    ''' every alignment is computed against them.
    ''' </summary>
    Public Function GetWatermark(width As Integer, height As Integer) As BitmapFrame
        ' Format24bppRgb has no alpha channel, so the finished layer stores no transparency of its
        ' own. The opacity settings only control how each layer blends over what is already drawn
        ' in this bitmap.
        Dim BitmapTargetWML As New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
        Dim b As Byte()
        Using Gr As Graphics = Graphics.FromImage(BitmapTargetWML)
            Dim grid As WatermarkGrid = MySettings.WatermarkGridOptions
            If grid.Enabled Then
                ' Opacity is a percentage turned into an alpha byte. With 50, 50 / 100 * 255 =
                ' 127.5, which converts to 128. A value above 100 gives more than 255, which
                ' Color.FromArgb rejects with an exception.
                Dim gridPen As New Pen(Color.FromArgb(grid.GridOpacity / 100 * 255, ColorHelper.HEXtoColor(grid.GridColor)), grid.Thickness)
                gridPen.DashStyle = Drawing2D.DashStyle.Solid
                gridPen.Width = grid.Thickness
                If grid.RotatedGrid Then
                    ' Diagonal lines have to start beyond the bitmap's edges to reach every
                    ' corner, so the loop runs to twice the larger side.
                    Dim MaxDimension As Integer = Math.Max(BitmapTargetWML.Width, BitmapTargetWML.Height) * 2
                    Dim i As Integer
                    ' Each line runs from (i, 0) to (0, i), which gives 45-degree lines spaced
                    ' CellWidth apart along the top edge. On a 400x300 target with CellWidth 50, i
                    ' goes 0, 50, …, 800.
                    For i = 0 To MaxDimension Step grid.CellWidth
                        Gr.DrawLine(gridPen, i, 0, 0, i)
                    Next
                    ' Lines from (i, 0) to (i + Height, Height) slope the other way. Starting at
                    ' -Height lets lines that begin left of the bitmap still cross its lower-left
                    ' area; for a 400x300 target, i runs from -300 to 400.
                    For i = -BitmapTargetWML.Height To Math.Max(BitmapTargetWML.Width, BitmapTargetWML.Height) Step grid.CellWidth
                        Gr.DrawLine(gridPen, i, 0, i + BitmapTargetWML.Height, BitmapTargetWML.Height)
                    Next
                Else
                    ' CellWidth must be positive. With 0 the For counter never advances, and a
                    ' negative step never reaches the upper bound.
                    For x As Integer = 0 To BitmapTargetWML.Width Step grid.CellWidth
                        Gr.DrawLine(gridPen, x, 0, x, BitmapTargetWML.Height)
                    Next
                    For y As Integer = 0 To BitmapTargetWML.Height Step grid.CellWidth
                        Gr.DrawLine(gridPen, 0, y, BitmapTargetWML.Width, y)
                    Next
                End If
                gridPen.Dispose()
            End If

            Dim texts As WatermarkText = MySettings.WatermarkTextOptions
            If texts.Enabled Then
                ' fdefault starts as a regular font, and fregular keeps a second reference to that
                ' object. If building a styled font throws, fdefault stays regular and the text is
                ' still drawn.
                Dim fdefault As New Font(texts.Font, texts.FontSize, FontStyle.Regular)
                Dim fregular As Font = fdefault
                ' A Font constructor throws when the family cannot take the requested style. The
                ' empty Catch keeps the regular font in that case.
                Try
                    Select Case texts.FontStyle
                        Case WatermarkText.WatermarkTextFontStyle.Regular
                            fdefault = New Font(texts.Font, texts.FontSize, FontStyle.Regular)
                        Case WatermarkText.WatermarkTextFontStyle.Bold
                            fdefault = New Font(texts.Font, texts.FontSize, FontStyle.Bold)
                        Case WatermarkText.WatermarkTextFontStyle.Italic
                            fdefault = New Font(texts.Font, texts.FontSize, FontStyle.Italic)
                        Case WatermarkText.WatermarkTextFontStyle.Underline
                            fdefault = New Font(texts.Font, texts.FontSize, FontStyle.Underline)
                        Case WatermarkText.WatermarkTextFontStyle.BoldItalic
                            fdefault = New Font(texts.Font, texts.FontSize, FontStyle.Bold Or FontStyle.Italic)
                        Case WatermarkText.WatermarkTextFontStyle.BoldUnderline
                            fdefault = New Font(texts.Font, texts.FontSize, FontStyle.Bold Or FontStyle.Underline)
                    End Select
                Catch ex As Exception

                End Try
                ' The box is the measured text plus 20 pixels in each direction. Text that
                ' measures 100x20 gives a 120x40 box.
                Dim textSize As SizeF = Gr.MeasureString(texts.Text, fdefault)
                Dim textRect As New RectangleF(0, 0, textSize.Width + 20, textSize.Height + 20)
                ' Alignment positions the box against the target. With a 120x40 box on 800x600,
                ' BottomRight gives X = 680, Y = 560, and Center gives X = 340, Y = 280.
                Select Case MySettings.WatermarkTextOptions.Alignment
                    Case WatermarkText.Watermark_Alignment.BottomCenter
                        textRect.Y = BitmapTargetWML.Height - textRect.Height
                        textRect.X = (BitmapTargetWML.Width - textRect.Width) / 2

                    Case WatermarkText.Watermark_Alignment.BottomLeft
                        textRect.Y = BitmapTargetWML.Height - textRect.Height
                        textRect.X = 0

                    Case WatermarkText.Watermark_Alignment.BottomRight
                        textRect.Y = BitmapTargetWML.Height - textRect.Height
                        textRect.X = BitmapTargetWML.Width - textRect.Width

                    Case WatermarkText.Watermark_Alignment.Center
                        textRect.Y = (BitmapTargetWML.Height - textRect.Height) / 2
                        textRect.X = (BitmapTargetWML.Width - textRect.Width) / 2

                    Case WatermarkText.Watermark_Alignment.CenterLeft
                        textRect.Y = (BitmapTargetWML.Height - textRect.Height) / 2
                        textRect.X = 0

                    Case WatermarkText.Watermark_Alignment.CenterRight
                        textRect.Y = (BitmapTargetWML.Height - textRect.Height) / 2
                        textRect.X = BitmapTargetWML.Width - textRect.Width
                    Case WatermarkText.Watermark_Alignment.TopCenter
                        textRect.Y = 0
                        textRect.X = (BitmapTargetWML.Width - textRect.Width) / 2
                    Case WatermarkText.Watermark_Alignment.TopLeft
                        textRect.Y = 0
                        textRect.X = 0
                    Case WatermarkText.Watermark_Alignment.TopRight
                        textRect.Y = 0
                        textRect.X = BitmapTargetWML.Width - textRect.Width
                End Select
                ' The background fills the whole box before padding is applied, so padding only
                ' insets the text inside the filled area.
                If texts.TextBackColorEnabled Then
                    Dim brs As New SolidBrush(Color.FromArgb(texts.TextBackColorOpacity / 100 * 255, ColorHelper.HEXtoColor(texts.TextBackColor)))
                    Gr.FillRectangle(brs, textRect)
                    brs.Dispose()
                End If
                ' Padding moves and shrinks the rectangle. With Left 5, Right 5, Top 3 and Bottom
                ' 3, a 120x40 box at (680, 560) becomes 110x34 at (685, 563).
                textRect.Y += texts.PaddingText.Top
                textRect.X += texts.PaddingText.Left

                textRect.Width -= (texts.PaddingText.Left + texts.PaddingText.Right)
                textRect.Height -= (texts.PaddingText.Top + texts.PaddingText.Bottom)
                If texts.Enabled Then
                    Dim brs As New SolidBrush(Color.FromArgb(texts.FontOpacity / 100 * 255, ColorHelper.HEXtoColor(texts.FontColor)))
                    Dim drawFormat As New StringFormat
                    With drawFormat
                        ' Text is centered both ways inside the padded rectangle, so the 20-pixel
                        ' margin is split evenly around it.
                        .Alignment = StringAlignment.Center
                        .LineAlignment = StringAlignment.Center
                    End With
                    Gr.DrawString(texts.Text, fdefault, brs, textRect, drawFormat)
                    brs.Dispose()
                    drawFormat.Dispose()
                End If
                fdefault.Dispose()
                ' When a styled font replaced fdefault, the first regular font is still
                ' undisposed. When none did, both names point to the same object, and this check
                ' stops it being disposed twice.
                If fregular IsNot fdefault Then fregular.Dispose()
            End If

            Dim Watermark As WatermarkImage = MySettings.WatermarkImageOptions
            If Watermark.Enabled Then

                Dim imgWatermark As Image = Codes.LoadImage(Watermark.ImagePath)
                ' The Using disposes the loaded original once its resized copy has been assigned
                ' to imgWatermark.
                Using loaded As Image = imgWatermark
                    imgWatermark = FENTEDOR.ImageTools.Resize.ResizeImage(loaded, New Size(Watermark.Width, Watermark.Height), Watermark.AspectRatio)
                End Using
                ' The rectangle takes the resized image's own size, so alignment uses the final
                ' watermark dimensions and not the Width and Height options.
                Dim imageRect As New RectangleF(0, 0, imgWatermark.Width, imgWatermark.Height)

                Select Case MySettings.WatermarkImageOptions.Alignment
                    Case WatermarkImage.Watermark_Alignment.BottomCenter
                        imageRect.Y = BitmapTargetWML.Height - imageRect.Height
                        imageRect.X = (BitmapTargetWML.Width - imageRect.Width) / 2
                    Case WatermarkImage.Watermark_Alignment.BottomLeft
                        imageRect.Y = BitmapTargetWML.Height - imageRect.Height
                        imageRect.X = 0
                    Case WatermarkImage.Watermark_Alignment.BottomRight
                        imageRect.Y = BitmapTargetWML.Height - imageRect.Height
                        imageRect.X = BitmapTargetWML.Width - imageRect.Width
                    Case WatermarkImage.Watermark_Alignment.Center
                        imageRect.Y = (BitmapTargetWML.Height - imageRect.Height) / 2
                        imageRect.X = (BitmapTargetWML.Width - imageRect.Width) / 2
                    Case WatermarkImage.Watermark_Alignment.CenterLeft
                        imageRect.Y = (BitmapTargetWML.Height - imageRect.Height) / 2
                        imageRect.X = 0
                    Case WatermarkImage.Watermark_Alignment.CenterRight
                        imageRect.Y = (BitmapTargetWML.Height - imageRect.Height) / 2
                        imageRect.X = BitmapTargetWML.Width - imageRect.Width
                    Case WatermarkImage.Watermark_Alignment.TopCenter
                        imageRect.Y = 0
                        imageRect.X = (BitmapTargetWML.Width - imageRect.Width) / 2
                    Case WatermarkImage.Watermark_Alignment.TopLeft
                        imageRect.Y = 0
                        imageRect.X = 0
                    Case WatermarkImage.Watermark_Alignment.TopRight
                        imageRect.Y = 0
                        imageRect.X = BitmapTargetWML.Width - imageRect.Width
                End Select
                ' The image is drawn only when the path is non-empty and the file exists at
                ' drawing time.
                If Watermark.Enabled Then
                    If Watermark.ImagePath <> "" Then
                        If FileIO.FileSystem.FileExists(Watermark.ImagePath) Then
                            ' SetOpacity makes a new image from the resized one, and the Using
                            ' disposes the resized one. Only the faded copy is drawn and then
                            ' disposed.
                            Using resized As Image = imgWatermark
                                imgWatermark = Filters.SetOpacity(resized, Watermark.Opacity)
                            End Using
                            ' DrawImage at a point draws at the image's own size, so the watermark
                            ' is not scaled again here.
                            Gr.DrawImage(imgWatermark, imageRect.X, imageRect.Y)
                            imgWatermark.Dispose()
                        End If
                    End If
                End If
            End If
        End Using
        ' The GDI+ bitmap becomes bytes and is decoded again as a WPF frame, which lets it go to
        ' WPF encoders such as EncodeJpeg. The bitmap is disposed before decoding because only the
        ' bytes are needed.
        b = Convertor.ByteFromImage(BitmapTargetWML)
        BitmapTargetWML.Dispose()
        Using imageStream As Stream = New MemoryStream(b)
            Return ReadBitmapFrame(imageStream)
        End Using
    End Function
    Public Function ReadBitmapFrame(ByVal streamPhoto As Stream) As BitmapFrame
        ' BitmapCacheOption.OnLoad reads the whole stream during Create, so the caller may close
        ' the stream once this returns. PreservePixelFormat keeps the source format, and
        ' IgnoreColorProfile skips embedded color profiles. Only the first frame is returned, so
        ' later frames of a multi-frame source are dropped.
        Dim decoder As BitmapDecoder = BitmapDecoder.Create(streamPhoto, BitmapCreateOptions.PreservePixelFormat Or BitmapCreateOptions.IgnoreColorProfile, BitmapCacheOption.OnLoad)
        Return decoder.Frames(0)
    End Function
    ''' <summary>
    ''' The frame is written with JpegBitmapEncoder's default quality, and the bytes are copied out
    ''' before the stream is disposed.
    ''' </summary>
    Private Function EncodeJpeg(ByVal s As BitmapFrame) As Byte()
        Using jpegStream As New MemoryStream()
            Dim btyeEncoder As New JpegBitmapEncoder()
            btyeEncoder.Frames.Add(s)
            btyeEncoder.Save(jpegStream)
            Return jpegStream.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' The ColorMatrix builds each output channel as a weighted sum of the input R, G and B. Alpha
    ''' and the translation row stay identity.
    ''' </summary>
    Public Function Filter_Sepia(ByVal img As Image) As Image
        Dim mtxsp As New ImageAttributes()
        Dim cmSepia As New Imaging.ColorMatrix(New Single()() _
                                               {
        New Single() {0.393F, 0.349F, 0.272F, 0.0F, 0.0F},
        New Single() {0.769F, 0.686F, 0.534F, 0.0F, 0.0F},
        New Single() {0.189F, 0.168F, 0.131F, 0.0F, 0.0F},
        New Single() {0.0F, 0.0F, 0.0F, 1.0F, 0.0F},
        New Single() {0.0F, 0.0F, 0.0F, 0.0F, 1.0F}
        }
        )
        mtxsp.SetColorMatrix(cmSepia)
        ' Drawing goes into a new bitmap of the same size, so the input image is left unchanged.
        Dim bmSepia As New Bitmap(img.Width, img.Height)
        Using g As Graphics = Graphics.FromImage(bmSepia)
            g.DrawImage(img,
                           New Rectangle(0, 0, img.Width, img.Height),
                           0, 0, img.Width, img.Height,
                           GraphicsUnit.Pixel, mtxsp)
        End Using
        Return bmSepia
    End Function

    ''' <summary>
    ''' Unlike the sepia and grayscale filters, this draws over the input image itself and returns
    ''' that same instance.
    ''' </summary>
    Public Function Filter_Negative(ByVal img As Image) As Image
        Dim attribs As New ImageAttributes()
        Dim matrixItems As New Imaging.ColorMatrix()

        ' Scale -1 together with translation 1 maps each channel c to 1 - c. A red value of 0.2
        ' becomes 0.8, and alpha is unchanged.
        matrixItems.Matrix00 = -1
        matrixItems.Matrix11 = -1
        matrixItems.Matrix22 = -1
        matrixItems.Matrix40 = 1
        matrixItems.Matrix41 = 1
        matrixItems.Matrix42 = 1

        attribs.SetColorMatrix(matrixItems)

        Dim rect As New Rectangle(0, 0, img.Width, img.Height)

        ' The source and destination are the same image, so the input is changed in place.
        Dim graphic As Graphics = Graphics.FromImage(img)
        graphic.DrawImage(img, rect, rect.X, rect.Y,
            rect.Width, rect.Height, GraphicsUnit.Pixel,
            attribs)
        graphic.Dispose()

        Return img
    End Function
    ''' <summary>
    ''' Shared, so it needs no form instance. It returns a new bitmap and leaves the input as it
    ''' was.
    ''' </summary>
    Public Shared Function Filter_GrayScale(ByVal img As Image) As Image
        Try
            Dim newBitmap As New Bitmap(img.Width, img.Height)
            Using g As Graphics = Graphics.FromImage(newBitmap)
            ' R, G and B each get the same weighted sum. The weights add up to 1.0, so white (1,
            ' 1, 1) stays at 0.3 + 0.59 + 0.11 = 1.0.
            Dim grayMatrix As Imaging.ColorMatrix = New Imaging.ColorMatrix(New Single()() {New Single() {0.3F, 0.3F, 0.3F, 0, 0}, New Single() {0.59F, 0.59F, 0.59F, 0, 0}, New Single() {0.11F, 0.11F, 0.11F, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}})
            Dim attributes As ImageAttributes = New ImageAttributes()
            attributes.SetColorMatrix(grayMatrix)
            g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attributes)
            End Using
            Return newBitmap
        Catch ex As Exception
            ' Any failure, such as an invalid input image, returns Nothing instead of throwing, so
            ' callers must check for Nothing.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Filters.XRay does the work here; this only exposes it on the form.
    ''' </summary>
    Public Function Filter_Xray(ByVal img As Bitmap) As Image
        Return Filters.XRay(img)
    End Function
    ''' <summary>
    ''' The main form is hidden while frmConvertor runs modally. Afterwards the form either comes
    ''' back or End stops the whole process at once.
    ''' </summary>
    Private Sub OnDialogItemClick(b As Object, e As ItemClickEventArgs) Handles bbiConvert.ItemClick
        Dim mdu As New frmConvertor()
        If _selectedFiles.Count > 0 Then
            ' Files are passed to the converter only when the user answers Yes. The converter
            ' opens either way.
            If MessageBoxMdu.ShowMessage(Me, "Restore Files " & vbNewLine & _selectedFiles.Count & " Files ", "Restore", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                mdu.Items.AddRange(_selectedFiles.ToArray())
            End If
            Me.Hide()
            Dim rslt As DialogResult = mdu.ShowDialog(Me)
            ' Abort always brings the main form back. OK brings it back only while _selectedFiles
            ' still has entries; every other result ends the application.
            Select Case rslt
                Case DialogResult.Abort
                    Me.Show()
                Case DialogResult.OK
                    If _selectedFiles.Any Then
                        Me.Show()
                    Else
                        End
                    End If
                Case Else
                    End
            End Select
        Else
            ' With nothing selected, only Abort returns to the main form; any other result ends
            ' the application.
            Me.Hide()
            Dim rslt As DialogResult = mdu.ShowDialog(Me)
            If rslt = DialogResult.Abort Then
                Me.Show()
            Else
                End
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the first selected item is previewed, so there must be at least one selection.
    ''' </summary>
    Private Sub ProcessSelectedItem()
        RenderPreview(lvItems.SelectedItems(0).Path())
    End Sub

    ''' <summary>
    ''' Loads the first selected item's file with Codes.LoadImage, which gives a fresh image on each
    ''' call.
    ''' </summary>
    Private Function LoadSelectedImage() As Image
        Return Codes.LoadImage(lvItems.SelectedItems(0).Path())
    End Function

    ''' <summary>
    ''' As an Async Sub, the Load handler returns at the first incomplete Await, so the form can
    ''' appear while the list file is still being imported.
    ''' </summary>
    Private Async Sub InitializeFormAsync(b As Object, e As EventArgs) Handles Me.Load
        MainWin = Me
        MySettings.LoadSettings()
        ' The Premium edition gets seven extensions. Every other edition also gets webp, heic and
        ' heif. Every later extension check uses lowercase values from this list.
        SupportedExtensions = If(LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Premium, {".png", ".jpeg", ".jpg", ".gif", ".bmp", ".ico", ".tiff"}, {".png", ".jpeg", ".jpg", ".gif", ".bmp", ".ico", ".tiff", ".webp", ".heic", ".heif"})
        _textMark = TextWatermarkUC1 : _imageMark = ImageWatermarkUC1 : _gridMark = GridWatermarkUC1
        Me.Text = My.Application.Info.ProductName + " - " + LicenseCodes.CurrentSoftwareEdition.ToString
        LicenseCodes.SoftwareIcon = mduCodes.SoftwareIcon
        ' The filter is reset to 0 before it is copied into txtFilter, so the filter selection
        ' always starts at index 0.
        MySettings.Filter = 0
        ' Only Personal and Professional change visibility here. Any other edition keeps the
        ' layout's existing visibility.
        Select Case LicenseCodes.CurrentSoftwareEdition
            Case LicenseCodes.SoftwareEdition.Personal
                grpFilters.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                grpOriginalFiles.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                grpTextW.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                grpImageW.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                grpGridW.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.RibbonPageGroup7.Visible = False
                ucResizeOptions.SetOptionMode(True)
                txtNaminOptions.Enabled = False
            Case LicenseCodes.SoftwareEdition.Professional
                grpFilters.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                grpOriginalFiles.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                LayoutControlItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                grpTextW.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                grpImageW.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                grpGridW.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.RibbonPageGroup7.Visible = True
                ucResizeOptions.SetOptionMode(False)
                txtNaminOptions.Enabled = True
        End Select

        ' Files handed over in ImageFiles are listed before the file read from mduCodes.ListPath is
        ' processed.
        If ImageFiles.Count > 0 Then
            lvItems.AddItems(ImageFiles.ToArray())
        End If
        ' A view mode outside these five cases leaves every view check box unchanged.
        Select Case MySettings.LvViewMode
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Medium
                chkNormalView.Checked = True
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.List
                chkListView.Checked = True
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Large
                chkLarge.Checked = True
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.ExtraLarge
                chkExtraLarge.Checked = True
            Case DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Tiles
                chkTiles.Checked = True
        End Select
        ' The saved theme and Explorer menu choice are checked again (their handlers run).
        If MySettings.DarkMode Then chkDark.Checked = True Else chkLight.Checked = True
        If MySettings.ShellMenu Then bbiEnabled.Checked = True Else bbiDisabled.Checked = True
        ' Settings go into the controls here. Any change handlers those controls raise will see
        ' the loaded values.
        With ucResizeOptions
            .ResizeMode = MySettings.ResizeMode
            .txtCompress.Value = MySettings.JpgCompressionValue
            .chkCompression.Checked = MySettings.JpgCompression
            .txtHeight.Value = MySettings.CustomHeight
            .txtIconSize.EditValue = MySettings.IconSize
            .txtPercent.Value = MySettings.Percentage
            .txtWidth.Value = MySettings.CustomWidth
            .chkRatio.Checked = MySettings.AspectRatio

            txtFilter.SelectedIndex = MySettings.Filter
            txtFilterValue.Value = MySettings.FilterValue
            chkPreview.Checked = MySettings.ShowOutputPreview

            chkMoveOriginalFiles.Checked = MySettings.MoveOriginal
            txtMoveOriginalTo.Properties.Items.AddRange(MySettings.MoveOriginalList.ToArray())
            txtMoveOriginalTo.EditValue = MySettings.DefaultMoveTo
            chkOverwiteOrig.Checked = MySettings.OverwriteOriginal
            chkClose.Checked = MySettings.ExitWhenFinished

            txtSaveTo.Properties.Items.AddRange(MySettings.Outputs.ToArray())
            txtFormat.EditValue = MySettings.DefaultFormat
            txtNaminOptions.Text = MySettings.NamingFormat

            ' The first entry of the newly filled output list is selected, so a saved default is
            ' not used here.
            txtSaveTo.SelectedIndex = 0
        End With

        ' Called directly so the move-original handling runs once for the value just loaded.
        Call OnMoveOriginalChanged(Nothing, Nothing)
        ' A non-empty ListPath means a file list was handed over. It is imported behind a wait
        ' form, with short awaited pauses before and after the work.
        If mduCodes.ListPath <> "" Then
            ssmPleaseWait.ShowWaitForm()
            Await Task.Delay(200)
            Dim Rows As String() = System.IO.File.ReadAllLines(mduCodes.ListPath)
            ' The first line of the file is skipped. Every later line, after trimming, that is not an
            ' existing path is skipped, because GetAttributes throws for a missing file and for an empty
            ' line.
            For i = 1 To Rows.Count - 1
                If Not (System.IO.File.Exists(Rows(i).Trim) OrElse System.IO.Directory.Exists(Rows(i).Trim)) Then Continue For
                ' A directory is expanded through GetImageListForced, and only entries with a
                ' supported extension are kept. A single file is kept under the same extension
                ' check.
                If System.IO.File.GetAttributes(Rows(i).Trim).HasFlag(System.IO.FileAttributes.Directory) Then
                    Dim f As List(Of String) = GetImageListForced(Rows(i).Trim)
                    For Each item As String In f
                        If SupportedExtensions.Contains(IO.Path.GetExtension(item).ToLower) Then _selectedFiles.Add(item)
                    Next
                Else
                    If SupportedExtensions.Contains(IO.Path.GetExtension(Rows(i).Trim).ToLower) Then _selectedFiles.Add(Rows(i).Trim)
                End If
            Next
            ' Only the files gathered from the list file are added here. The status label then
            ' shows the total row count, which also includes any ImageFiles added earlier.
            lvItems.AddItems(_selectedFiles.ToArray())
            lblStats.Text = String.Format(My.Resources.NumberFiles, lvItems.ExplorerView.RowCount)
            ' ListPath is cleared so the same list file is not imported again.
            mduCodes.ListPath = ""
            Await Task.Delay(200)
            ssmPleaseWait.CloseWaitForm()
        End If
        ' Cleared only at the very end, after the awaited import, so the flag stays set through
        ' all loading work.
        _IsLoading = False
    End Sub

End Class
