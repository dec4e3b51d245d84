' Collects the image files of a folder, paints grid, text and image watermarks onto a picture,
' works out resize target sizes and builds output file names from a naming template. GetImageList
' sets the shared SupportedExtensions array and asks the user whether to search subfolders;
' GetImageListForced reuses whatever that array already holds and always recurses when subfolders
' exist. The three Draw methods read their options from MySettings on every call and draw through
' the Graphics passed in, using the given image only for its width and height. CalculateTargetSize
' reads the ucResizeOptions controls, and BuildOutputFileName reads the txtNaminOptions template.
Imports System.Drawing.Imaging
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSplashScreen
Imports FENTEDOR.BaseTools
Imports FENTEDOR.Colors
Imports FENTEDOR.ImageTools
Imports DevExpress.Utils.Menu
Imports FENTEDOR.IndexEngine

Partial Public Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Returns full paths of the folder's files whose lowercased extension is in
    ''' SupportedExtensions, so "photo.JPG" matches ".jpg" and a file with no extension never
    ''' matches. The edition check runs first because the filters below and GetImageListForced all
    ''' read the array it assigns.
    ''' </summary>
    Public Function GetImageList(_Path As String) As List(Of String)
        Dim listFiles As New List(Of String) With {
            .Capacity = 0
        }

        If BaseTools.LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Premium Then
            SupportedExtensions = {".png", ".jpeg", ".jpg", ".gif", ".bmp", ".ico", ".tiff"}
        Else
            SupportedExtensions = {".png", ".jpeg", ".jpg", ".gif", ".bmp", ".ico", ".tiff", ".webp", ".heic", ".heif"}
        End If

        ' Only a folder that has subfolders triggers the prompt; Yes walks the whole tree, while
        ' No, like a folder with no subfolders, takes top-level files only.
        If FileIO.FileSystem.GetDirectories(_Path).Count > 0 Then
            If MessageBoxMdu.ShowMessage(Me, "this folder contains subfolders, do you want to import images recursively (with subfolders)? 
'No': will import only top level images", "Recursive  import", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                ' The wait form is shown only around the recursive search and is closed once
                ' filtering ends.
                ssmPleaseWait.ShowWaitForm()
                Dim Finder As New SuperFastSearch


                Finder.Search(_Path)


                Dim myFiles = Finder.FoundFiles
                For Each _item In myFiles
                    If SupportedExtensions.Contains(FileIO.FileSystem.GetFileInfo(_item).Extension.ToLower) Then
                        listFiles.Add(_item)
                    End If
                Next

                ssmPleaseWait.CloseWaitForm()

            Else
                For Each _item In FileIO.FileSystem.GetFiles(_Path, FileIO.SearchOption.SearchTopLevelOnly, "*")
                    If SupportedExtensions.Contains(FileIO.FileSystem.GetFileInfo(_item).Extension.ToLower) Then
                        listFiles.Add(_item)
                    End If
                Next
            End If
        Else
            For Each _item In FileIO.FileSystem.GetFiles(_Path, FileIO.SearchOption.SearchTopLevelOnly, "*")
                If SupportedExtensions.Contains(FileIO.FileSystem.GetFileInfo(_item).Extension.ToLower) Then
                    listFiles.Add(_item)
                End If
            Next
        End If

        Return listFiles
    End Function

    ''' <summary>
    ''' Same filtering as GetImageList but with no prompt, no wait form and no edition check, so it
    ''' depends on SupportedExtensions having been set before, for example by an earlier
    ''' GetImageList call.
    ''' </summary>
    Public Function GetImageListForced(_Path As String) As List(Of String)
        Dim listFiles As New List(Of String) With {
            .Capacity = 0
        }

        If FileIO.FileSystem.GetDirectories(_Path).Count > 0 Then

            Dim Finder As New SuperFastSearch


            Finder.Search(_Path)


            Dim myFiles = Finder.FoundFiles
            For Each _item In myFiles
                If SupportedExtensions.Contains(FileIO.FileSystem.GetFileInfo(_item).Extension.ToLower) Then
                    listFiles.Add(_item)
                End If
            Next

        Else
            For Each _item In FileIO.FileSystem.GetFiles(_Path, FileIO.SearchOption.SearchTopLevelOnly, "*")
                If SupportedExtensions.Contains(FileIO.FileSystem.GetFileInfo(_item).Extension.ToLower) Then
                    listFiles.Add(_item)
                End If
            Next
        End If

        Return listFiles
    End Function
    ''' <summary>
    ''' Any failure to read the attributes, such as a missing path or denied access, yields False
    ''' instead of an exception.
    ''' </summary>
    Public Function IsDir(ByVal _path As String) As Boolean
        Try
            Return File.GetAttributes(_path).HasFlag(FileAttributes.Directory)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The grid colour's alpha scales GridOpacity from 0-100 to 0-255, so 40 gives 102 and 50 gives
    ''' 127.5, which rounds to 128. CellWidth is the spacing in pixels for both line directions.
    ''' </summary>
    Private Sub DrawGridWatermark(_newImage As Image, g As Graphics)
        Dim GridOptions = MySettings.WatermarkGridOptions
        If GridOptions.Enabled = True Then
            Dim p As New Pen(Color.FromArgb(GridOptions.GridOpacity / 100 * 255, ColorHelper.HEXtoColor(GridOptions.GridColor)), GridOptions.Thickness)
            p.DashStyle = Drawing2D.DashStyle.Solid
            p.Width = GridOptions.Thickness
            If GridOptions.RotatedGrid = True Then

                ' Each line from (x,0) to (0,x) runs up and to the right. Going up to twice the
                ' larger side covers the far corner, which needs x up to width plus height, so for
                ' 800x600 the loop runs to 1600 against the 1400 needed.
                Dim xMax = Math.Max(_newImage.Width, _newImage.Height) * 2
                For x = 0 To xMax Step GridOptions.CellWidth
                    g.DrawLine(p, x, 0, 0, x)
                Next

                Dim yMax = Math.Max(_newImage.Width, _newImage.Height)
                ' These lines run down and to the right from (y,0) to (y+H,H). Starting at -Height
                ' lets lines that enter through the left edge still cross the image, so for
                ' 800x600 y goes from -600 to 800.
                For y = -_newImage.Height To yMax Step GridOptions.CellWidth
                    g.DrawLine(p, y, 0, y + _newImage.Height, _newImage.Height)
                Next
            Else
                For x = 0 To _newImage.Width Step GridOptions.CellWidth
                    g.DrawLine(p, x, 0, x, _newImage.Height)
                Next

                For y = 0 To _newImage.Height Step GridOptions.CellWidth
                    g.DrawLine(p, 0, y, _newImage.Width, y)
                Next
            End If
            p.Dispose()


        End If
        GridOptions = Nothing
    End Sub

    Private Sub DrawTextWatermark(_newImage As Image, g As Graphics)
        Dim TextOptions = MySettings.WatermarkTextOptions
        If TextOptions.Enabled = True Then
            ' regularFont keeps the first font so it can be disposed at the end when a styled font
            ' replaces usedFont. If a styled Font constructor throws, the empty Catch leaves
            ' usedFont as this regular font.
            Dim usedFont As New Font(TextOptions.Font, TextOptions.FontSize, FontStyle.Regular)
            Dim regularFont As Font = usedFont
            Try
                Select Case TextOptions.FontStyle
                    Case WatermarkText.WatermarkTextFontStyle.Regular
                        usedFont = New Font(TextOptions.Font, TextOptions.FontSize, FontStyle.Regular)
                    Case WatermarkText.WatermarkTextFontStyle.Bold
                        usedFont = New Font(TextOptions.Font, TextOptions.FontSize, FontStyle.Bold)
                    Case WatermarkText.WatermarkTextFontStyle.Italic
                        usedFont = New Font(TextOptions.Font, TextOptions.FontSize, FontStyle.Italic)
                    Case WatermarkText.WatermarkTextFontStyle.Underline
                        usedFont = New Font(TextOptions.Font, TextOptions.FontSize, FontStyle.Underline)
                    Case WatermarkText.WatermarkTextFontStyle.BoldItalic
                        usedFont = New Font(TextOptions.Font, TextOptions.FontSize, FontStyle.Bold Or FontStyle.Italic)
                    Case WatermarkText.WatermarkTextFontStyle.BoldUnderline
                        usedFont = New Font(TextOptions.Font, TextOptions.FontSize, FontStyle.Bold Or FontStyle.Italic)
                End Select
            Catch ex As Exception

            End Try

            ' The box is the measured text plus 20 pixels each way, and the alignment cases move
            ' it inside the image. For an 800x600 image and a 120x40 box, BottomRight gives X=680,
            ' Y=560, and Center gives X=340, Y=280.
            Dim stringSize = g.MeasureString(TextOptions.Text, usedFont)
            Dim DrawArea As New RectangleF(0, 0, stringSize.Width + 20, stringSize.Height + 20) 'dummy space

            Select Case MySettings.WatermarkTextOptions.Alignment
                Case WatermarkText.Watermark_Alignment.BottomCenter
                    'Bottom Center
                    DrawArea.Y = _newImage.Height - CInt(DrawArea.Height)
                    DrawArea.X = CInt((_newImage.Width - DrawArea.Width) / 2)
                Case WatermarkText.Watermark_Alignment.BottomLeft
                    'Bottom Left
                    DrawArea.Y = _newImage.Height - CInt(DrawArea.Height)
                    DrawArea.X = 0
                Case WatermarkText.Watermark_Alignment.BottomRight
                    'Bottom Right
                    DrawArea.Y = _newImage.Height - CInt(DrawArea.Height)
                    DrawArea.X = CInt(_newImage.Width - DrawArea.Width)
                Case WatermarkText.Watermark_Alignment.Center
                    'Middle Center
                    DrawArea.Y = CInt((_newImage.Height - DrawArea.Height) / 2)
                    DrawArea.X = CInt((_newImage.Width - DrawArea.Width) / 2)
                Case WatermarkText.Watermark_Alignment.CenterLeft
                    'Middle Left
                    DrawArea.Y = CInt((_newImage.Height - DrawArea.Height) / 2)
                    DrawArea.X = 0
                Case WatermarkText.Watermark_Alignment.CenterRight
                    'Middle Right
                    DrawArea.Y = CInt((_newImage.Height - DrawArea.Height) / 2)
                    DrawArea.X = CInt(_newImage.Width - DrawArea.Width)

                Case WatermarkText.Watermark_Alignment.TopCenter
                    'Top Center
                    DrawArea.Y = 0
                    DrawArea.X = CInt((_newImage.Width - DrawArea.Width) / 2)
                Case WatermarkText.Watermark_Alignment.TopLeft
                    'Top Left
                    DrawArea.Y = 0
                    DrawArea.X = 0
                Case WatermarkText.Watermark_Alignment.TopRight
                    'Top Right
                    DrawArea.Y = 0
                    DrawArea.X = CInt(_newImage.Width - DrawArea.Width)
            End Select


            ' The background fills the full box before padding is applied, so the coloured area
            ' stays larger than the padded area the text is centred in.
            If TextOptions.TextBackColorEnabled = True Then
                Dim backBrush As SolidBrush = New SolidBrush(Color.FromArgb(TextOptions.TextBackColorOpacity / 100 * 255, ColorHelper.HEXtoColor(TextOptions.TextBackColor)))
                g.FillRectangle(backBrush, DrawArea)
                backBrush.Dispose()
            End If

            ' Padding shrinks the box from each side; with 5 pixels on every side, a 120x40 box
            ' becomes 110x30 at an offset of (5,5).
            DrawArea.Y = DrawArea.Y + TextOptions.PaddingText.Top
            DrawArea.X = DrawArea.X + TextOptions.PaddingText.Left
            DrawArea.Width = DrawArea.Width - (TextOptions.PaddingText.Left + TextOptions.PaddingText.Right)
            DrawArea.Height = DrawArea.Height - (TextOptions.PaddingText.Top + TextOptions.PaddingText.Bottom)

            If TextOptions.Enabled = True Then
                ' Font opacity uses the same 0-100 to 0-255 scaling as the grid, and the
                ' StringFormat centres the text both ways inside the padded box.
                Dim watermarkBrush As SolidBrush = New SolidBrush(Color.FromArgb(TextOptions.FontOpacity / 100 * 255, ColorHelper.HEXtoColor(TextOptions.FontColor)))
                Dim sf As New StringFormat
                With sf
                    .Alignment = StringAlignment.Center
                    .LineAlignment = StringAlignment.Center
                End With

                g.DrawString(TextOptions.Text, usedFont, watermarkBrush, DrawArea, sf)
                watermarkBrush.Dispose()
                sf.Dispose()
            End If
            ' When no style case replaced usedFont, both variables point to the same font, and the
            ' IsNot test keeps it from being disposed twice.
            usedFont.Dispose()
            If regularFont IsNot usedFont Then regularFont.Dispose()
        End If
        TextOptions = Nothing
    End Sub

    ''' <summary>
    ''' Draws only when image watermarks are enabled and _backgroundImage is set, and it always
    ''' draws a clone so the shared _backgroundImage can be reused for the next picture.
    ''' </summary>
    Private Sub DrawImageWatermark(_newImage As Image, g As Graphics)
        Dim ImageOptions = MySettings.WatermarkImageOptions
        If ImageOptions.Enabled = True AndAlso _backgroundImage IsNot Nothing Then

            Dim watermarkImage As Image = Nothing
            ' The image loaded from ImagePath is disposed at once; what gets positioned and drawn
            ' is the clone of _backgroundImage taken next.
            watermarkImage = Codes.LoadImage(ImageOptions.ImagePath)
            If watermarkImage IsNot Nothing Then watermarkImage.Dispose()

            watermarkImage = _backgroundImage.Clone


            If watermarkImage Is Nothing Then Return

            ' The box takes the watermark's own pixel size, with no scaling here, so a watermark
            ' larger than the picture gets negative coordinates and is clipped by the Graphics.
            Dim DrawArea As New RectangleF(0, 0, watermarkImage.Width, watermarkImage.Height) 'dummy space


            Select Case MySettings.WatermarkImageOptions.Alignment
                Case ImageResize.WatermarkImage.Watermark_Alignment.BottomCenter
                    'Bottom Center
                    DrawArea.Y = _newImage.Height - CInt(DrawArea.Height)
                    DrawArea.X = CInt((_newImage.Width - DrawArea.Width) / 2)
                Case ImageResize.WatermarkImage.Watermark_Alignment.BottomLeft
                    'Bottom Left
                    DrawArea.Y = _newImage.Height - CInt(DrawArea.Height)
                    DrawArea.X = 0
                Case ImageResize.WatermarkImage.Watermark_Alignment.BottomRight
                    'Bottom Right
                    DrawArea.Y = _newImage.Height - CInt(DrawArea.Height)
                    DrawArea.X = CInt(_newImage.Width - DrawArea.Width)
                Case ImageResize.WatermarkImage.Watermark_Alignment.Center
                    'Middle Center
                    DrawArea.Y = CInt((_newImage.Height - DrawArea.Height) / 2)
                    DrawArea.X = CInt((_newImage.Width - DrawArea.Width) / 2)
                Case ImageResize.WatermarkImage.Watermark_Alignment.CenterLeft
                    'Middle Left
                    DrawArea.Y = CInt((_newImage.Height - DrawArea.Height) / 2)
                    DrawArea.X = 0
                Case ImageResize.WatermarkImage.Watermark_Alignment.CenterRight
                    'Middle Right
                    DrawArea.Y = CInt((_newImage.Height - DrawArea.Height) / 2)
                    DrawArea.X = CInt(_newImage.Width - DrawArea.Width)

                Case ImageResize.WatermarkImage.Watermark_Alignment.TopCenter
                    'Top Center
                    DrawArea.Y = 0
                    DrawArea.X = CInt((_newImage.Width - DrawArea.Width) / 2)
                Case ImageResize.WatermarkImage.Watermark_Alignment.TopLeft
                    'Top Left
                    DrawArea.Y = 0
                    DrawArea.X = 0
                Case ImageResize.WatermarkImage.Watermark_Alignment.TopRight
                    'Top Right
                    DrawArea.Y = 0
                    DrawArea.X = CInt(_newImage.Width - DrawArea.Width)
            End Select


            If ImageOptions.Enabled = True Then
                ' Drawing also requires ImagePath to name an existing file, even though the pixels
                ' come from _backgroundImage. The Using block disposes the clone once SetOpacity
                ' has returned the faded image that replaces it.
                If ImageOptions.ImagePath <> "" AndAlso FileIO.FileSystem.FileExists(ImageOptions.ImagePath) Then
                    Using copy As Image = watermarkImage
                        watermarkImage = Filters.SetOpacity(copy, ImageOptions.Opacity)
                    End Using
                    g.DrawImage(watermarkImage, DrawArea.X, DrawArea.Y)
                    ' Only the copy and its faded image are disposed; _backgroundImage stays for
                    ' the next picture.
                    watermarkImage.Dispose()
                End If
            End If
        End If
        ImageOptions = Nothing
    End Sub

    Public Sub RefreshThumbnail()
        lvItems.RefreshThumb()
    End Sub

    ''' <summary>
    ''' Loads the file at ImagePath and stretches it onto a new bitmap of the configured Width and
    ''' Height. A missing file or any load or drawing error returns Nothing.
    ''' </summary>
    Private Function LoadWatermarkImage() As Image
        Try
            If FileIO.FileSystem.FileExists(MySettings.WatermarkImageOptions.ImagePath) Then
                Dim _imagePicked As Bitmap = New Bitmap(MySettings.WatermarkImageOptions.ImagePath)
                Dim newImage As Bitmap = New Bitmap(MySettings.WatermarkImageOptions.Width, MySettings.WatermarkImageOptions.Height)
                Dim g As Graphics = Graphics.FromImage(newImage)
                ' The destination rectangle is drawn one pixel larger than the bitmap in each
                ' direction, so the source fills the whole target.
                g.DrawImage(_imagePicked, 0, 0, newImage.Width + 1, newImage.Height + 1)
                _imagePicked.Dispose()
                Return newImage
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the output size for the selected mode; any mode not listed falls through to Nothing,
    ''' which is an empty 0x0 Size. With 50 percent, a 1000x600 image becomes 500x300.
    ''' </summary>
    Private Function CalculateTargetSize(_ResizeMode As mduCodes.ResizeModes, imgSize As Size) As Size
        Select Case _ResizeMode
            Case mduCodes.ResizeModes.PERCENTAGE
                Return New Size((imgSize.Width * ucResizeOptions.txtPercent.Value) / 100, (imgSize.Height * ucResizeOptions.txtPercent.Value) / 100)
            Case mduCodes.ResizeModes.FIXED_ICON
                ' Only the number before "x" is parsed, so "64x64" gives a 64x64 square, and text
                ' without a leading number throws here.
                Dim s = Integer.Parse(ucResizeOptions.txtIconSize.Text.Split("x")(0).Trim())
                Return New Size(s, s)

            Case mduCodes.ResizeModes.PRESET_HD
                Return New Size(854, 480)
            Case mduCodes.ResizeModes.PRESET_FHD
                Return New Size(1366, 768)
            Case mduCodes.ResizeModes.PRESET_4K
                Return New Size(1920, 1080)
            Case mduCodes.ResizeModes.WIDTH_PROPORTIONAL
                ' The height keeps the aspect ratio: a width of 400 on a 1000x600 image gives
                ' 400*600/1000 = 240.
                Return New Size(ucResizeOptions.txtWidth.Value, ((ucResizeOptions.txtWidth.Value * imgSize.Height) / imgSize.Width))
            Case mduCodes.ResizeModes.HEIGHT_PROPORTIONAL
                Return New Size((ucResizeOptions.txtHeight.Value * imgSize.Width) / imgSize.Height, ucResizeOptions.txtHeight.Value)
            Case mduCodes.ResizeModes.FIXED_DIMENSIONS
                Return New Size(ucResizeOptions.txtWidth.Value, ucResizeOptions.txtHeight.Value)
            Case mduCodes.ResizeModes.SQUARE_IMAGE
                Return New Size(ucResizeOptions.txtWidth.Value, ucResizeOptions.txtWidth.Value)
            Case mduCodes.ResizeModes.SQUARE_PROPORTIONAL
                ' txtWidth bounds the longer side. A landscape 1000x600 image with 400 becomes
                ' 400x240, and a portrait 600x1000 image becomes 240x400. A square image takes the
                ' Else branch and becomes 400x400.
                Dim hTarget, wTarget As Integer
                If imgSize.Width > imgSize.Height Then
                    Dim w = CInt(ucResizeOptions.txtWidth.Value)
                    Dim h = CInt((imgSize.Height * w) / imgSize.Width)
                    hTarget = h
                    wTarget = w
                Else
                    Dim h = CInt(ucResizeOptions.txtWidth.Value)
                    Dim w = CInt((imgSize.Width * h) / imgSize.Height)
                    hTarget = h
                    wTarget = w

                End If
                Return New Size(wTarget, hTarget)

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces each token of the naming template in turn and returns the result without adding a
    ''' file extension. The template "%n%_%#%_%os%" with "C:\a\img112.jpg", counter 30 and size
    ''' 500x200 gives "img112_30_500x200".
    ''' </summary>
    Private Function BuildOutputFileName(_Txt As String, _Counter As Integer, _originalSize As Size) As String
        Dim nameUsed As String = txtNaminOptions.Text
        '%DD%	Day (01-31)
        nameUsed = nameUsed.Replace("%DD%", DateAndTime.Now.ToString("dd"))
        '%D%	Day (1-31)
        nameUsed = nameUsed.Replace("%D%", DateAndTime.Now.ToString("%d"))
        '%DDD%	Weekday Name (Monday-Sunday)
        nameUsed = nameUsed.Replace("%DDD%", DateAndTime.Now.ToString("dddd"))
        '%MM%	Month (01-12)
        nameUsed = nameUsed.Replace("%MM%", DateAndTime.Now.ToString("MM"))
        '%MMM%	Month Abbreviated (Jan-Dec)
        nameUsed = nameUsed.Replace("%MMM%", DateAndTime.Now.ToString("MMM"))
        '%yy%	Year 2 digit (00-99)
        nameUsed = nameUsed.Replace("%yy%", DateAndTime.Now.ToString("yy"))
        '%YYY%	Year 4 digit (2000-9999)
        nameUsed = nameUsed.Replace("%YYY%", DateAndTime.Now.ToString("yyyy"))
        '%h%	Hour (0-23)
        nameUsed = nameUsed.Replace("%h%", DateAndTime.Now.ToString("HH"))
        '%hh%	Hour (01-23)
        nameUsed = nameUsed.Replace("%hh%", DateAndTime.Now.ToString("HH"))
        '%mm%	Minute (00-60)
        nameUsed = nameUsed.Replace("%mm%", DateAndTime.Now.ToString("mm"))
        '%ss%	Seconds (00-60)
        nameUsed = nameUsed.Replace("%ss%", DateAndTime.Now.ToString("ss"))

        '%PP%	Clear Resizing Present 100x50
        nameUsed = nameUsed.Replace("%PP%", DateAndTime.Now.ToString("ss"))


        ' %c% becomes the extension with its dot removed, so ".jpg" yields "jpg". A file without
        ' an extension yields an empty string.
        nameUsed = nameUsed.Replace("%n%", Path.GetFileNameWithoutExtension(_Txt))
        nameUsed = nameUsed.Replace("%c%", Path.GetExtension(_Txt).Replace(".", ""))

        'Original name  - Es:img112
        nameUsed = nameUsed.Replace("%n%", Path.GetFileNameWithoutExtension(_Txt))

        'Enumeration_numeration format. Ex.: 30
        nameUsed = nameUsed.Replace("%#%", _Counter)

        'Original Size Ex.: 500x200
        nameUsed = nameUsed.Replace("%os%", _originalSize.Width & "x" & _originalSize.Height)
        'Original Width Ex.: 500
        nameUsed = nameUsed.Replace("%ow%", "Width-" & _originalSize.Width & "w")
        'Original Height Ex.: 200
        nameUsed = nameUsed.Replace("%oh%", "Height-" & _originalSize.Height & "h")

        Return nameUsed
    End Function

End Class
