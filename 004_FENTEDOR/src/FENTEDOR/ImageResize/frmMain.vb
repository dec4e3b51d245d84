' Drives a dialog that resizes or converts a batch of image files named in a list file read at
' load time. frmMain_Load fills List and restores ImageResizeSettings. The mode list then
' reconfigures the input boxes, and in InstaFit mode CreatePreviewImage rebuilds a preview of the
' first file whenever the width, colour or background changes. ProcessImages resizes on the UI
' thread, pumping messages with DoEvents, and writes each result as JPEG bytes into the first
' listed file's folder. btnConvert_Click re-encodes each file on a pool thread to the extension
' chosen in btnExt, using ImageMagick for .ico and WPF encoders for the others, and both loops
' check _IsStopped between files.
Imports ImageMagick
Imports FENTEDOR.BaseTools.LicenseCodes
Imports FENTEDOR.ImageTools
Imports System.IO
Imports FENTEDOR.BaseTools
Imports FENTEDOR.Colors
Imports System.Windows.Media.Imaging

Namespace FENTEDOR.ImageResize
Partial Public Class frmMain

  ''' <summary>
  ''' The values double as lstMode item indices: SelectedIndex is compared to these members and cast
  ''' into this enum, so the order of the list's items must match these numbers.
  ''' </summary>
  Public Enum ResizeModes As Long
    None = 0
    Percentage = 1
    Small = 2
    Medium = 3
    Large = 4
    CustomSize = 5
    IconSize = 6
    FixedWidth = 7
    FixedHeight = 8
    LimitToLargestSide = 9
    InstaFit = 10
  End Enum

#Region "Variables"

  ''' <summary>
  ''' Loaded in frmMain_Load and written back from the text boxes in UnLoading before SaveSettings;
  ''' the mode handler reads saved sizes from it into the boxes.
  ''' </summary>
  Dim _Settings As ImageResizeSettings

  Dim _Processing As Boolean

  ''' <summary>
  ''' Set by the cancel buttons and checked at the top of each file in both processing loops, so a
  ''' stop takes effect only between files.
  ''' </summary>
  Dim _IsStopped As Boolean

  ''' <summary>
  ''' Set only when conversion starts; until then the cancel buttons close without asking.
  ''' </summary>
  Dim _IsChanged As Boolean

  ''' <summary>
  ''' Image paths from the list file, already filtered to known extensions. List(0) decides the
  ''' output folder for every file and is the file previewed in InstaFit mode.
  ''' </summary>
  Public Property List As List(Of String)

  ''' <summary>
  ''' Collects paths that failed to load or convert; its count appears in the convert status text.
  ''' </summary>
  Dim _FailedItems As List(Of String)

#End Region

#Region "Functions"

  ''' <summary>
  ''' Computes the target size for a mode from the text boxes. CInt uses banker's rounding, so 50%
  ''' of 1001 gives 500. Largest side on 4000x3000 with width 1200 gives 1200x900, and 900x1200
  ''' for a portrait source. Fixed width 800 on 1600x1200 gives 800x600. Non-numeric text
  ''' makes CInt/CDbl throw.
  ''' </summary>
  Private Function GetImageSize(Mode As ResizeModes, CurrentSize As Size) As Size

    Dim _CurrentSize As Size
    Dim _NewSize As Integer

    Select Case Mode

      Case ResizeModes.Small

        Return New Size(854, 480)

      Case ResizeModes.Medium

        Return New Size(1366, 768)

      Case ResizeModes.Large

        Return New Size(1920, 1080)

      Case ResizeModes.Percentage

        Return New Size(CInt(CurrentSize.Width * CDbl(txtPercentage.Text) / 100), CInt(CurrentSize.Height * CDbl(txtPercentage.Text) / 100))

      Case ResizeModes.IconSize

        ' Icon size reads only the width box and gives a square such as 48x48, whatever the source
        ' shape.
        _CurrentSize = New Size(CInt(txtWidth.Text), CInt(txtWidth.Text))

        Return _CurrentSize

      Case ResizeModes.LimitToLargestSide

        ' A square source takes the Else branch: 1000x1000 with width 500 gives 500x500.
        If CurrentSize.Width > CurrentSize.Height Then

          _NewSize = CInt(txtWidth.Text)

          _CurrentSize = New Size(_NewSize, CInt((CurrentSize.Height * _NewSize) / CurrentSize.Width))

        Else

          _NewSize = CInt(txtWidth.Text)

          _CurrentSize = New Size(CInt((CurrentSize.Width * _NewSize) / CurrentSize.Height), _NewSize)

        End If

        Return _CurrentSize

      Case ResizeModes.FixedWidth

        _CurrentSize = New Size(CInt(txtWidth.Text), CInt(CDbl(txtWidth.Text) * CurrentSize.Height / CurrentSize.Width))

        Return _CurrentSize

      Case ResizeModes.FixedHeight

        ' Height 600 on 1600x1200 gives a width of CInt(600*1600/1200) = 800, so the result is
        ' 800x600.
        _CurrentSize = New Size(CInt(CDbl(txtHeight.Text) * CurrentSize.Width / CurrentSize.Height), CInt(txtHeight.Text))

        Return _CurrentSize

      Case ResizeModes.CustomSize

        Return New Size(CInt(txtWidth.Text), CInt(txtHeight.Text))

      Case ResizeModes.InstaFit

        ' InstaFit asks for a square the size of the width box; ProcessImages forces the aspect
        ' flag on for this mode.
        Return New Size(CInt(txtWidth.Text), CInt(txtWidth.Text))

    End Select

    ' Reached for None or an unlisted value; Nothing for a structure is Size(0, 0).
    Return Nothing

  End Function

  ''' <summary>
  ''' Builds the output base name from a token template. The template is the constant "$filename$",
  ''' so only the file-name token matches and the result is the source name without its extension,
  ''' e.g. C:\pics\photo.jpg gives photo. The date, index and size replacements find nothing to
  ''' replace.
  ''' </summary>
  Private Function SendDataToOutput(FileName As String, index As Integer, NewSize As Size) As String

    Dim folderPath As String

    folderPath = "$filename$"

    ' Replace is case-sensitive, which is why $year$ and $Year$, and the other lower and upper
    ' pairs, are distinct tokens with different formats.
    folderPath = folderPath.Replace("$year$", Now.ToString("yyyy"))
    folderPath = folderPath.Replace("$Year$", Now.ToString("yy"))
    folderPath = folderPath.Replace("$month$", Now.ToString("MM"))
    folderPath = folderPath.Replace("$Month$", Now.ToString("MMM"))
    folderPath = folderPath.Replace("$Day$", Now.ToString("D"))
    folderPath = folderPath.Replace("$day$", Now.ToString("dd"))
    folderPath = folderPath.Replace("$weekday$", Now.ToString("dddd"))
    folderPath = folderPath.Replace("$hour$", Now.ToString("HH"))
    folderPath = folderPath.Replace("$Hour$", Now.ToString("hh"))
    folderPath = folderPath.Replace("$minute$", Now.ToString("mm"))
    folderPath = folderPath.Replace("$second$", Now.ToString("ss"))
    folderPath = folderPath.Replace("$millisecond$", Now.ToString("fff"))
    folderPath = folderPath.Replace("$filename$", Path.GetFileNameWithoutExtension(FileName))
    folderPath = folderPath.Replace("$extension$", Path.GetExtension(FileName).Replace(".", ""))
    folderPath = folderPath.Replace("$filename$", Path.GetFileNameWithoutExtension(FileName))
    folderPath = folderPath.Replace("$index$", index)
    folderPath = folderPath.Replace("$original-size$", NewSize.Width & "x" & NewSize.Height)
    folderPath = folderPath.Replace("$original-width$", "" & NewSize.Width & "")
    folderPath = folderPath.Replace("$original-height$", "" & NewSize.Height & "")

    Return folderPath

  End Function

  ''' <summary>
  ''' Writes the image to targetFile through a WPF decode and encode round trip. The bytes are JPEG
  ''' whatever extension targetFile carries.
  ''' </summary>
  Public Sub ResizeImage2(sourceFile As Image, width As Integer, height As Integer, targetFile As String)

    ' The stream stays open until the encode finishes because ReadBitmapFrame decodes lazily from
    ' it.
    Using streamPhoto As IO.Stream = Convertor.StreamFromImage(sourceFile)

      Dim bmpFrame = ReadBitmapFrame(streamPhoto)

      Dim bytes As Byte() = GetJpeg(bmpFrame)

      IO.File.WriteAllBytes(targetFile, bytes)

    End Using

  End Sub

  Function ReadBitmapFrame(streamPhoto As Stream) As BitmapFrame

    ' PreservePixelFormat keeps the source pixel format and IgnoreColorProfile skips embedded
    ' colour profiles. BitmapCacheOption.None decodes on demand from the stream, so callers must
    ' keep the stream open until they have encoded the frame.
    Dim decoder = BitmapDecoder.Create(streamPhoto, BitmapCreateOptions.PreservePixelFormat Or BitmapCreateOptions.IgnoreColorProfile, BitmapCacheOption.None)

    ' Only the first frame is kept, so a multi-frame GIF or ICO yields just its first image.
    Return decoder.Frames(0)

  End Function

#End Region

#Region "Voids"

  ''' <summary>
  ''' Encodes a frame as JPEG at the encoder's default QualityLevel, unlike GetBytes, which sets
  ''' 100.
  ''' </summary>
  Private Function GetJpeg(ByVal bmpFrame As BitmapFrame) As Byte()

    Dim outputBytes As Byte()

    Using outputStream As New System.IO.MemoryStream()
      Dim jpegEncoder As New JpegBitmapEncoder()

      jpegEncoder.Frames.Add(bmpFrame)

      jpegEncoder.Save(outputStream)

      ' ToArray copies the bytes out before the Using block disposes the stream.
      outputBytes = outputStream.ToArray()
    End Using

    GetJpeg = outputBytes

  End Function

  ''' <summary>
  ''' Passing True enables the listed controls and False disables them. ProcessImages calls it with
  ''' False before its loop and with True when the loop ends or stops.
  ''' </summary>
  Private Sub DisableProcessing(value As Boolean)

    btnMode.Enabled = value
    txtWidth.Enabled = value
    txtHeight.Enabled = value
    txtPercentage.Enabled = value
    txtCompress.Enabled = value
    chkAspectRatio.Enabled = value
    chkCompress.Enabled = value
    btnClose.Enabled = value
    btnExt.Enabled = value
    btnConvert.Enabled = value
    btnOK.Enabled = value

  End Sub

  ''' <summary>
  ''' Resizes every listed file in the current mode and writes it out. It runs on the UI thread and
  ''' calls DoEvents, so the progress bar repaints and button clicks are handled between steps. A
  ''' failure on one file shows its message and the loop moves on to the next; at the end the form
  ''' closes with OK.
  ''' </summary>
  Public Sub ProcessImages()

    Dim _image As Image

    DisableProcessing(False)

    prgProgress.Value = 0

    For x As Integer = 0 To List.Count - 1

      Try

        ' Checked before each file, so a stop requested during DoEvents ends the run before the
        ' next load and re-enables the controls.
        If _IsStopped Then

          DisableProcessing(True)

          Return

        End If

        _image = ImageTools.Codes.LoadImage(List(x))

        Global.My.Application.DoEvents()

        If Not _image Is Nothing Then

          ' SelectedIndex is read as a Boolean here: any index other than 0 is True, so mode None
          ' leaves the image at its original size.
          If lstMode.SelectedIndex Then

            If lstMode.SelectedIndex = ResizeModes.InstaFit Then

              ' InstaFit always keeps the aspect ratio, regardless of the check box; the result is
              ' then passed to AlignImageForIcon below.
              _image = ImageTools.Resize.ResizeImage(_image, GetImageSize(lstMode.SelectedIndex, _image.Size), True)

            Else

              _image = ImageTools.Resize.ResizeImage(_image, GetImageSize(lstMode.SelectedIndex, _image.Size), chkAspectRatio.Checked)

            End If

          Else

          End If

          If lstMode.SelectedIndex = ResizeModes.InstaFit Then

            _image = ImageTools.Resize.AlignImageForIcon(_image)

          End If

          Dim _g1 = Graphics.FromImage(_image)

          With _g1
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
          End With

          _g1.Dispose()

          Dim _ext As String = FileIO.FileSystem.GetFileInfo(List(x)).Extension.ToLower

          ' With the fixed template this gives the source base name, e.g. photo for photo.jpg.
          Dim NewFilename As String = SendDataToOutput(List(x), x, _image.Size)

          ' GetNewName returns Object, hence the CStr. It places the file in List(0)'s folder and
          ' keeps the source extension, so a source in that folder already holds the plain name
          ' and the output becomes e.g. photo (0).jpg.
          Dim NewName As String = CStr(GetNewName(NewFilename, _ext))

          If lstMode.SelectedIndex = ResizeModes.InstaFit Then

            If btnSelectBack.Tag IsNot Nothing Then

              ' When a background image is chosen, a new bitmap of the resized size is built. The
              ' background is stretched to fill it, then the image is drawn over it at 1:1, so
              ' transparent areas show the background.
              Dim _image2 As New Bitmap(_image.Width, _image.Height)

              Using g = Graphics.FromImage(_image2)

                ' A clone is drawn so that the image held in btnSelectBack.Tag stays usable for
                ' later files and previews.
                Dim _image1 As Image = DirectCast(btnSelectBack.Tag, Image).Clone

                g.DrawImage(_image1, New Rectangle(0, 0, _image.Width, _image.Height),
                            New Rectangle(0, 0, _image1.Width, _image1.Height), GraphicsUnit.Pixel)

                g.DrawImage(_image, New Rectangle(0, 0, _image.Width, _image.Height),
                            New Rectangle(0, 0, _image.Width, _image.Height), GraphicsUnit.Pixel)

                _image1.Dispose()

              End Using

              _image = _image2.Clone

              _image2.Dispose()

            Else

              ' Without a background image, a colour from btnColor.Tag fills the backdrop;
              ' Transparent leaves the image as it is.
              If CType(btnColor.Tag, Color) <> Color.Transparent Then

                _image = Filters.SetImageBackColor(_image, CType(btnColor.Tag, Color))

              End If

            End If

          End If

          ' Formats in this exclusion list skip compression. The check uses the lower-cased source
          ' extension, so .PNG and .png behave the same.
          If chkCompress.Checked AndAlso Not _ext = ".ico" AndAlso Not _ext = ".gif" AndAlso
            Not _ext = ".bmp" Then

            ' Compress receives 100 minus the box value, so 20 in the box passes 80. Non-numeric
            ' text throws and is reported by the Catch.
            _image = Compressor.Compress(_image, CLng(100 - txtCompress.Text))

          End If

          ' ResizeImage2 JPEG-encodes the result under the name from GetNewName.
          ResizeImage2(_image, _image.Width, _image.Height, NewName)

          _image.Dispose()

        End If

        ' The bar shows an integer percent after each file: with 3 files it reads 33, 67, then 100
        ' (CInt of 33.33, 66.67 and 100).
        prgProgress.Value = CInt((x + 1) / List.Count * 100)

        Global.My.Application.DoEvents()

      Catch ex As Exception

        MessageBoxMdu.ShowMessage(Me, ex.Message, "Error", MessageBoxButtons.OK)

      End Try

      ' Forces a collection, runs finalizers, then collects again so that objects freed by
      ' finalizers go too, letting unreferenced bitmaps from this file be reclaimed before the
      ' next one loads.
      GC.Collect()
      GC.WaitForPendingFinalizers()
      GC.Collect()

    Next

    DisableProcessing(True)

    Global.My.Application.DoEvents()

    ' Reached only after the loop completes; a stop returns earlier without closing the form.
    DialogResult = DialogResult.OK
    Close()

  End Sub

  ''' <summary>
  ''' Returns a free path in List(0)'s folder for the base name plus the extension; with no As
  ''' clause it returns Object. If photo.jpg exists it tries photo (0).jpg, then photo (1).jpg, and
  ''' so on until a name is free.
  ''' </summary>
  Public Function GetNewName(_NewName As String, _ext As String)

    Dim i As Integer

    Dim retval = Path.Combine(FileIO.FileSystem.GetParentPath(List(0)), _NewName & _ext)

    If FileIO.FileSystem.FileExists(retval) Then

      i = 0

      retval = Path.Combine(FileIO.FileSystem.GetParentPath(List(0)), _NewName & " (" & i & ")" & _ext)

      While FileIO.FileSystem.FileExists(retval)

        i += 1
        retval = Path.Combine(FileIO.FileSystem.GetParentPath(List(0)), _NewName & " (" & i & ")" & _ext)

      End While

    End If

    Return retval

  End Function

  ''' <summary>
  ''' Runs the InstaFit pipeline on one file into pbPreview, mirroring ProcessImages up to
  ''' compression but writing nothing to disk. Any exception, such as non-numeric width text or an
  ''' unreadable file, clears the preview and goes only to the debug output.
  ''' </summary>
  Private Sub CreatePreviewImage(filename As String)

    Dim _image As Image

    Try

      If _Processing Then Return

      If pbPreview.Image IsNot Nothing Then pbPreview.Image.Dispose()

      ' A copy of PleaseWait is shown, and DoEvents paints it before the slow load and resize.
      pbPreview.Image = DirectCast(Global.My.Resources.Resources.PleaseWait.Clone, Image)

      Global.My.Application.DoEvents()

      _image = ImageTools.Codes.LoadImage(filename)

      If lstMode.SelectedIndex Then

        If lstMode.SelectedIndex = ResizeModes.InstaFit Then

          _image = ImageTools.Resize.ResizeImage(_image, GetImageSize(lstMode.SelectedIndex, _image.Size), True)

        Else

          _image = ImageTools.Resize.ResizeImage(_image, GetImageSize(lstMode.SelectedIndex, _image.Size), chkAspectRatio.Checked)

        End If

      End If

      If lstMode.SelectedIndex = ResizeModes.InstaFit Then

        _image = ImageTools.Resize.AlignImageForIcon(_image)

      End If

      Dim _g1 = Graphics.FromImage(_image)

      With _g1
        .TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
        .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
      End With

      _g1.Dispose()

      If lstMode.SelectedIndex = ResizeModes.InstaFit Then

        If btnSelectBack.Tag IsNot Nothing Then

          Dim _image2 As New Bitmap(_image.Width, _image.Height)

          Using g = Graphics.FromImage(_image2)

            Dim _image1 As Image = DirectCast(btnSelectBack.Tag, Image).Clone

            g.DrawImage(_image1, New Rectangle(0, 0, _image.Width, _image.Height),
                        New Rectangle(0, 0, _image1.Width, _image1.Height), GraphicsUnit.Pixel)

            g.DrawImage(_image, New Rectangle(0, 0, _image.Width, _image.Height),
                        New Rectangle(0, 0, _image.Width, _image.Height), GraphicsUnit.Pixel)

            _image1.Dispose()

          End Using

          _image = _image2.Clone

          _image2.Dispose()

        Else

          If CType(btnColor.Tag, Color) <> Color.Transparent Then

            _image = Filters.SetImageBackColor(_image, CType(btnColor.Tag, Color))

          End If

        End If

      End If

#Region "Compress"

      ' Uses the same exclusion set as ProcessImages, so the preview matches the saved output's
      ' compression.
      Dim _IgnoreExt As String() = {".ico", ".gif", ".bmp"}

      If chkCompress.Checked AndAlso Not _IgnoreExt.Contains(FileIO.FileSystem.GetFileInfo(filename).Extension.ToLower) Then

        _image = Compressor.Compress(_image, CLng(100 - txtCompress.Text))

      End If

#End Region

      GC.Collect()
      GC.WaitForPendingFinalizers()
      GC.Collect()

      ' The placeholder is disposed only once the finished image is ready to replace it.
      If pbPreview.Image IsNot Nothing Then pbPreview.Image.Dispose()

      pbPreview.Image = _image

      pbPreview.Show()

    Catch ex As Exception

      ' On failure the box is emptied and repainted so that no placeholder remains.
      pbPreview.Image = Nothing

      pbPreview.Refresh()

      Debug.WriteLine(ex.Message)

    End Try

  End Sub

  ''' <summary>
  ''' Returns Object. It converts the control's parent-relative Location as if it were a point in
  ''' this form's client area, and callers add fixed offsets to place their menus.
  ''' </summary>
  Private Function GetLocation(c As Control)

    Return PointToScreen(c.Location)

  End Function

  ''' <summary>
  ''' Works like GetNewName, but the extension comes from the lower-cased btnExt caption, so
  ''' converted files land in List(0)'s folder as name.ext, name (0).ext, and so on.
  ''' </summary>
  Private Function GetNewNameProFile(_NewName As String) As String

    Dim extension As String
    Dim retval As String
    Dim i As Integer

    extension = btnExt.Text.ToLower

    retval = ""

    retval = Path.Combine(FileIO.FileSystem.GetParentPath(List(0)), _NewName & extension)

    If FileIO.FileSystem.FileExists(retval) Then

      i = 0

      retval = Path.Combine(FileIO.FileSystem.GetParentPath(List(0)), _NewName & " (" & i & ")" & extension)

      While FileIO.FileSystem.FileExists(retval)
        i += 1
        retval = Path.Combine(FileIO.FileSystem.GetParentPath(List(0)), _NewName & " (" & i & ")" & extension)
      End While

    End If

    Return retval

  End Function

  ''' <summary>
  ''' Routes by the target name: .ico goes through ImageMagick and every other extension through the
  ''' WPF encoders in SaveImageWpf. EndsWith is case-sensitive here, which GetNewNameProFile
  ''' satisfies by lower-casing the extension.
  ''' </summary>
  Public Sub SaveImage(sourceFile As Image, targetFile As String)

    Dim bytes As Byte()

    If targetFile.EndsWith(".ico") Then

      bytes = Convertor.ByteFromImage(sourceFile)

      ' ImageMagick decodes the image bytes itself and writes them in ICO format; Dispose frees
      ' the MagickImage's native resources.
      Dim mImage As New MagickImage(bytes)

      mImage.Write(targetFile, MagickFormat.Ico)

      mImage.Dispose()

    Else

      SaveImageWpf(sourceFile, targetFile)

    End If

  End Sub

  ''' <summary>
  ''' The WPF branch of SaveImage, a method of its own so that the .ico path runs where WPF is
  ''' missing (the JIT fails on a method that touches WPF types).
  ''' </summary>
  Private Sub SaveImageWpf(sourceFile As Image, targetFile As String)

    Using streamPhoto As IO.Stream = Convertor.StreamFromImage(sourceFile)

      Dim bmpFrame = ReadBitmapFrame(streamPhoto)

      ' The encoder is picked from btnExt.Text, not from targetFile's extension.
      IO.File.WriteAllBytes(targetFile, GetBytes(bmpFrame, btnExt.Text))

    End Using

  End Sub

  ''' <summary>
  ''' Encodes the frame with the WPF encoder that matches the extension string; the comparison is
  ''' exact and case-sensitive. JPEG is written at QualityLevel 100. Any other string, such as .ico
  ''' or .jpeg, leaves outputBytes as Nothing.
  ''' </summary>
  Private Function GetBytes(ByVal bmpFrame As BitmapFrame, Extention As String) As Byte()

    Dim outputBytes As Byte()

    Using outputStream As New IO.MemoryStream()

      Select Case Extention

        Case ".png"

          Dim pngEncoder As New PngBitmapEncoder

          pngEncoder.Frames.Add(bmpFrame)

          pngEncoder.Save(outputStream)

          outputBytes = outputStream.ToArray

        Case ".jpg"

          Dim jpegEncoder As New JpegBitmapEncoder

          jpegEncoder.QualityLevel = 100

          jpegEncoder.Frames.Add(bmpFrame)

          jpegEncoder.Save(outputStream)

          outputBytes = outputStream.ToArray

        Case ".bmp"

          Dim bmpEncoder As New BmpBitmapEncoder

          bmpEncoder.Frames.Add(bmpFrame)

          bmpEncoder.Save(outputStream)

          outputBytes = outputStream.ToArray

        Case ".tiff"

          Dim tifEncoder As New TiffBitmapEncoder

          tifEncoder.Frames.Add(bmpFrame)

          tifEncoder.Save(outputStream)

          outputBytes = outputStream.ToArray

        Case Else

      End Select

    End Using

    GetBytes = outputBytes

  End Function

#End Region

#Region "Events"

  ''' <summary>
  ''' Reads the list file the shell menu passes: line 1 is the mode (2 Quick Resize, 3 Quick
  ''' Convert), the other lines files and folders; a folder gives its image files, subfolders too.
  ''' </summary>
  Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' Codes.FilePath names the list file; its first line picks which panel is shown below.
    Dim _Rows As String() = IO.File.ReadAllLines(Codes.FilePath)
    Dim _Extensions As String() = {".png", ".jpeg", ".jpg", ".gif", ".bmp", ".ico", ".tiff"}

    List = New List(Of String)
    _FailedItems = New List(Of String)
    _Settings = New ImageResizeSettings
    _Settings.LoadSettings()

    ' Lines after the first are trimmed. A folder expands recursively and a plain path becomes a
    ' one-item array; both then pass the same lower-cased extension filter, so a named .txt file
    ' is dropped silently.
    For Each _Row As String In _Rows.Skip(1).Select(Function(r) r.Trim)

      Dim _Files As String() = If(IO.Directory.Exists(_Row), IO.Directory.GetFiles(_Row, "*", SearchOption.AllDirectories), {_Row})

      List.AddRange(_Files.Where(Function(f) _Extensions.Contains(Path.GetExtension(f).ToLower)))

    Next

    ' Setting the index raises lstMode_SelectedIndexChanged, which fills the boxes and, for
    ' InstaFit, previews List(0). List must therefore be filled before this line.
    lstMode.SelectedIndex = _Settings.ResizeMode

    ' A first line of 2 shows the resize panel and 3 the convert panel; any other value, or an
    ' empty file, shows neither.
    tblMain.Visible = _Rows.Length > 0 AndAlso _Rows(0).Trim = "2"
    tblConvert.Visible = _Rows.Length > 0 AndAlso _Rows(0).Trim = "3"

  End Sub

  ''' <summary>
  ''' Closes with Cancel at once; UnLoading still saves the settings.
  ''' </summary>
  Private Sub CloseAlle(sender As Object, e As EventArgs) Handles btnClose.Click

    DialogResult = DialogResult.Cancel

    Close()

  End Sub

  ''' <summary>
  ''' Marshals the final status text to the label's thread; btnConvert_Click calls it after its
  ''' loop.
  ''' </summary>
  Private Sub ProcessImagesDone(sender As Object, e As EventArgs)

    lblStatus.Invoke(Sub()
                       lblStatus.Text = String.Format("{0} of {1} done", List.Count, List.Count)
                     End Sub)

  End Sub

  Private Sub btnMode_Click(sender As Object, e As EventArgs) Handles btnMode.Click

    popPup.Show()

  End Sub

  Private Sub lstMode_Click(sender As Object, e As EventArgs) Handles lstMode.Click

    popPup.Hide()

  End Sub

  ''' <summary>
  ''' Only in icon mode, where the width box is read-only, does a click open the size menu, placed
  ''' at an offset from the box.
  ''' </summary>
  Private Sub btnX_Click(sender As Object, e As EventArgs) Handles txtWidth.Click

    If lstMode.SelectedIndex = ResizeModes.IconSize Then

      Dim l As Point = GetLocation(txtWidth)

      cmsResize.Show(New Point(l.X + 115, l.Y + 98))

    End If

  End Sub

  Private Sub X_Click(sender As Object, e As EventArgs) Handles X128ToolStripMenuItem.Click, X96ToolStripMenuItem.Click,
    X80ToolStripMenuItem.Click, X72ToolStripMenuItem.Click, X64ToolStripMenuItem.Click, X512ToolStripMenuItem.Click,
    X48ToolStripMenuItem.Click, X32ToolStripMenuItem.Click, X256ToolStripMenuItem.Click, X24ToolStripMenuItem.Click,
    X16ToolStripMenuItem.Click

    Try

      ' Takes the menu item's text before the first x, so a caption like 48x48 gives 48. The
      ' sender is late-bound, and any error is ignored.
      txtWidth.Text = CStr(sender.Text.Split("x"c)(0).Trim)

    Catch

    End Try

  End Sub

  ''' <summary>
  ''' Reconfigures the form for the selected mode. In tblResize, columns 0-1 hold the width label
  ''' and box, 2-3 the height and 4-5 the percentage, and a hidden pair gets width 0. The form is
  ''' 575 tall only in InstaFit, where Panel3 and the preview show, and 285 otherwise. Layout is
  ''' suspended so these changes apply in one pass.
  ''' </summary>
  Private Sub lstMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstMode.SelectedIndexChanged

    If Not lstMode.SelectedIndex < 0 Then

      btnMode.Text = CStr(lstMode.SelectedItem)
      popPup.Hide()

    End If

    tblResize.SuspendLayout()

    ' Reset first because only icon mode makes the width box read-only.
    txtWidth.ReadOnly = False
    Panel3.Hide()

    Select Case CType(lstMode.SelectedIndex, ResizeModes)

      Case ResizeModes.None

        tblResize.Hide()
        Height = 285
        pbPreview.Image = Nothing
        pbPreview.Hide()

      Case ResizeModes.Percentage

        tblResize.Show()
        tblResize.ColumnStyles(0).Width = 0
        tblResize.ColumnStyles(1).Width = 0
        lblW.Hide()
        txtWidth.Hide()
        tblResize.ColumnStyles(2).Width = 0
        tblResize.ColumnStyles(3).Width = 0
        lblH.Hide()
        txtHeight.Hide()
        lblP.Show()
        txtPercentage.Show()
        tblResize.ColumnStyles(4).Width = 40
        tblResize.ColumnStyles(5).Width = 60
        Height = 285
        txtPercentage.Text = CStr(_Settings.Percentage)
        pbPreview.Image = Nothing
        chkAspectRatio.Checked = True
        chkAspectRatio.Hide()

      Case ResizeModes.Small, ResizeModes.Medium, ResizeModes.Large, ResizeModes.CustomSize

        ' The presets fill the boxes for display only; GetImageSize returns these sizes without
        ' reading the boxes.
        Select Case lstMode.SelectedIndex

          Case ResizeModes.Small

            txtHeight.Enabled = False
            txtWidth.Enabled = False
            txtWidth.Text = "854"
            txtHeight.Text = "480"
            chkAspectRatio.Checked = True
            chkAspectRatio.Hide()

          Case ResizeModes.Medium

            txtHeight.Enabled = False
            txtWidth.Enabled = False
            txtWidth.Text = "1366"
            txtHeight.Text = "768"
            chkAspectRatio.Checked = True
            chkAspectRatio.Hide()

          Case ResizeModes.Large

            txtHeight.Enabled = False
            txtWidth.Enabled = False
            txtWidth.Text = "1920"
            txtHeight.Text = "1080"
            chkAspectRatio.Hide()
            chkAspectRatio.Checked = True

          Case ResizeModes.CustomSize

            txtHeight.Enabled = True
            txtWidth.Enabled = True
            chkAspectRatio.Checked = False
            chkAspectRatio.Show()
            txtWidth.Text = CStr(_Settings.CustomWidth)
            txtHeight.Text = CStr(_Settings.CustomHeight)

        End Select

        tblResize.Show()
        tblResize.ColumnStyles(0).Width = 40
        tblResize.ColumnStyles(1).Width = 60
        lblW.Show()
        txtWidth.Show()
        tblResize.ColumnStyles(2).Width = 40
        tblResize.ColumnStyles(3).Width = 60
        lblH.Show()
        txtHeight.Show()
        lblP.Hide()
        txtPercentage.Hide()
        tblResize.ColumnStyles(4).Width = 0
        tblResize.ColumnStyles(5).Width = 0
        Height = 285
        pbPreview.Image = Nothing

      Case ResizeModes.IconSize, ResizeModes.FixedWidth,
      ResizeModes.LimitToLargestSide,
      ResizeModes.InstaFit

        tblResize.Show()
        tblResize.ColumnStyles(0).Width = 40
        tblResize.ColumnStyles(1).Width = 60
        lblW.Show()
        txtWidth.Enabled = True
        txtWidth.Show()
        tblResize.ColumnStyles(2).Width = 0
        tblResize.ColumnStyles(3).Width = 0
        lblH.Hide()
        txtHeight.Hide()
        lblP.Hide()
        txtPercentage.Hide()
        tblResize.ColumnStyles(4).Width = 0
        tblResize.ColumnStyles(5).Width = 0

        If lstMode.SelectedIndex = ResizeModes.IconSize Then

          txtWidth.ReadOnly = True
          txtWidth.Text = CStr(48)
          Height = 285
          pbPreview.Hide()
          chkAspectRatio.Hide()
          chkAspectRatio.Checked = True

        ElseIf lstMode.SelectedIndex = ResizeModes.InstaFit Then

          Panel3.Show()
          ' txtWidth_TextChanged rebuilds the preview in InstaFit mode, so this assignment already
          ' triggers one preview. The call below makes another, and the CustomWidth assignment
          ' further down makes a third if its value differs.
          txtWidth.Text = CStr(1200)
          Height = 575
          chkAspectRatio.Hide()
          chkAspectRatio.Checked = True

          CreatePreviewImage(List(0))

        ElseIf lstMode.SelectedIndex = ResizeModes.FixedWidth Then

          pbPreview.Hide()
          Height = 285
          txtWidth.Text = CStr(_Settings.FixedWidth)
          chkAspectRatio.Checked = True
          chkAspectRatio.Hide()

        Else

          ' Only LimitToLargestSide reaches this branch, and the settings block below replaces its
          ' width with CustomWidth.
          txtWidth.Text = CStr(_Settings.FixedWidth)
          pbPreview.Hide()
          Height = 285
          chkAspectRatio.Show()
          chkAspectRatio.Checked = True
          chkAspectRatio.Hide()

        End If

      Case ResizeModes.FixedHeight

        tblResize.Show()
        tblResize.ColumnStyles(0).Width = 0
        tblResize.ColumnStyles(1).Width = 0
        lblW.Hide()
        txtWidth.Hide()
        tblResize.ColumnStyles(2).Width = 40
        tblResize.ColumnStyles(3).Width = 60
        lblH.Show()
        txtHeight.Enabled = True
        txtHeight.Show()
        lblP.Hide()
        txtPercentage.Hide()
        tblResize.ColumnStyles(4).Width = 0
        tblResize.ColumnStyles(5).Width = 0
        Height = 285
        pbPreview.Image = Nothing
        chkAspectRatio.Checked = True
        chkAspectRatio.Hide()
        txtHeight.Text = CStr(_Settings.FixedHeight)

    End Select

    With _Settings

      ' The mode is stored at once, and the saved sizes below overwrite the defaults written
      ' above. InstaFit and LimitToLargestSide both read CustomWidth, which they share with the
      ' custom-size width.
      .ResizeMode = lstMode.SelectedIndex

      Select Case CType(lstMode.SelectedIndex, ResizeModes)

        Case ResizeModes.CustomSize

          txtHeight.Text = CStr(.CustomHeight)
          txtWidth.Text = CStr(.CustomWidth)

        Case ResizeModes.FixedHeight

          txtHeight.Text = CStr(.FixedHeight)

        Case ResizeModes.FixedWidth

          txtWidth.Text = CStr(.FixedWidth)

        Case ResizeModes.IconSize

        Case ResizeModes.InstaFit

          txtWidth.Text = CStr(.CustomWidth)

        Case ResizeModes.Large

        Case ResizeModes.LimitToLargestSide

          txtWidth.Text = CStr(.CustomWidth)

        Case ResizeModes.Medium

        Case ResizeModes.None

        Case ResizeModes.Percentage

          txtPercentage.Text = CStr(.Percentage)

        Case ResizeModes.Small

      End Select

    End With

    tblResize.ResumeLayout()

  End Sub

  ''' <summary>
  ''' Runs the whole batch synchronously inside the click handler.
  ''' </summary>
  Private Sub btnOK_Click1(sender As Object, e As EventArgs) Handles btnOK.Click

    ProcessImages()

  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

    ' _IsChanged is set only by btnConvert_Click, so in resize mode this closes without asking.
    ' After Yes, the convert loop sees _IsStopped before its next file.
    If _IsChanged Then

      If MessageBoxMdu.ShowMessage(Me, "Do you want to stop processing?", "Cancel",
        MessageBoxButtons.YesNo) = DialogResult.Yes Then

        _IsStopped = True

      Else

        Return

      End If

    End If

    DialogResult = DialogResult.Cancel

    Close()

  End Sub

  Private Sub btnExt_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click, ToolStripMenuItem2.Click,
    ToolStripMenuItem3.Click, ToolStripMenuItem4.Click, ToolStripMenuItem5.Click

    ' The menu captions become the extension string, so they must read like .png for GetBytes and
    ' SaveImage to match them.
    btnExt.Text = sender.Text

  End Sub

  Private Sub btnExt_Click2(sender As Object, e As EventArgs) Handles btnExt.Click

    Dim _pLoc As Point = GetLocation(btnExt)

    ' Opens the format menu below the button, with an extra 35-pixel drop.
    cmsConvert.Show(New Point(_pLoc.X, _pLoc.Y + btnExt.Height + 35))

  End Sub

  Private Sub btnCancelConvert_Click(sender As Object, e As EventArgs) Handles btnCancelConvert.Click

    ' Both paths that close set OK, unlike btnCancel_Click; answering No keeps the form open.
    If _IsChanged Then

      If MessageBoxMdu.ShowMessage(Me, "Do you want to stop processing?", "Cancel",
        MessageBoxButtons.YesNo) = DialogResult.Yes Then

        _IsStopped = True
        DialogResult = DialogResult.OK
        Close()
      Else

      End If

    Else

      DialogResult = DialogResult.OK
      Close()

    End If

  End Sub

  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnColor.Click

    ' The first time, the dialog opens at white.
    If btnColor.Tag Is Nothing Then

      btnColor.Tag = Color.White

    End If

    ColorDialog1.Color = CType(btnColor.Tag, Color)

    If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then

      btnColor.Tag = ColorDialog1.Color

      ' Draws a 12x12 swatch with a white border. The border rectangle is 11x11 because
      ' DrawRectangle's outline extends one pixel past the given size.
      Dim Bmp = New Bitmap(12, 12)
      Dim g = Graphics.FromImage(Bmp)

      g.FillRectangle(New SolidBrush(CType(btnColor.Tag, Color)), New Rectangle(0, 0, 12, 12))
      g.DrawRectangle(New Pen(Color.White), New Rectangle(0, 0, 11, 11))

      g.Dispose()

      btnColor.Image = Bmp

      btnColor.Text = ColorHelper.ColorToHEX(ColorDialog1.Color)

      ' Every colour change rebuilds the preview from the first listed file.
      CreatePreviewImage(List(0))

    End If

  End Sub

  Private Sub SelecteerAchtergrond(sender As Object, e As EventArgs) Handles btnSelectBack.Click

    Using fr As New frmBackgrounds

      If fr.ShowDialog(Me) = DialogResult.OK Then

        ' The loaded background lives in the Tag and is cloned for each use; ForeColor marks that
        ' one is set.
        btnSelectBack.Tag = ImageTools.Codes.LoadImage(fr.Path)

        btnSelectBack.ForeColor = Color.Tomato

        CreatePreviewImage(List(0))

      End If

    End Using

  End Sub

  Private Sub RemoveAchtergrond(sender As Object, e As EventArgs) Handles btnRemove.Click

    If btnSelectBack.Tag IsNot Nothing Then

      If MessageBoxMdu.ShowMessage(Me, "Do you want to remove the background?",
                                   "Remove background", MessageBoxButtons.YesNo) = DialogResult.Yes Then

        ' Clearing the Tag returns InstaFit to the colour path.
        btnSelectBack.Tag = Nothing

        btnSelectBack.ForeColor = Color.White

        CreatePreviewImage(List(0))

      End If

    End If

  End Sub

  Private Sub Transparent(sender As Object, e As EventArgs) Handles btnTransparent.Click

    ' Transparent in the Tag makes both pipelines skip SetImageBackColor; the swatch shows only
    ' its white border.
    btnColor.Tag = Color.Transparent

    Dim Bmp = New Bitmap(12, 12)
    Dim g = Graphics.FromImage(Bmp)

    g.FillRectangle(New SolidBrush(CType(btnColor.Tag, Color)), New Rectangle(0, 0, 12, 12))
    g.DrawRectangle(New Pen(Color.White), New Rectangle(0, 0, 11, 11))

    g.Dispose()

    btnColor.Image = Bmp

    btnColor.Text = "Transparent"

    CreatePreviewImage(List(0))

  End Sub

  Private Sub txtWidth_TextChanged(sender As Object, e As EventArgs) _
    Handles txtWidth.TextChanged

    ' Rebuilds on every text change, so each keystroke reloads List(0). Empty or partial input
    ' makes CInt throw inside CreatePreviewImage, which just clears the preview.
    If lstMode.SelectedIndex = ResizeModes.InstaFit Then CreatePreviewImage(List(0))

  End Sub

  Private Sub BufferedPanel1_MouseEnter(sender As Object, e As EventArgs) Handles BufferedPanel1.MouseEnter

    ' Hover highlight; MouseLeave restores gray.
    BufferedPanel1.BorderColor = Color.FromArgb(112, 95, 229)

  End Sub

  Private Sub BufferedPanel1_MouseLeave(sender As Object, e As EventArgs) Handles BufferedPanel1.MouseLeave

    BufferedPanel1.BorderColor = Color.Gray

  End Sub

  ''' <summary>
  ''' Writes the current box values back for the selected mode only, then persists them. Empty boxes
  ''' are skipped, but non-numeric text makes CInt throw while the form closes. InstaFit and
  ''' LimitToLargestSide store into CustomWidth, so they overwrite the custom-size width.
  ''' </summary>
  Private Sub UnLoading(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    With _Settings

      .ResizeMode = lstMode.SelectedIndex

      Select Case CType(lstMode.SelectedIndex, ResizeModes)

        Case ResizeModes.CustomSize

          If txtHeight.Text <> "" Then
            .CustomHeight = CInt(txtHeight.Text)
          End If

          If txtWidth.Text <> "" Then
            .CustomWidth = CInt(txtWidth.Text)
          End If

        Case ResizeModes.FixedHeight

          If txtHeight.Text <> "" Then
            .FixedHeight = CInt(txtHeight.Text)
          End If

        Case ResizeModes.FixedWidth

          If txtWidth.Text <> "" Then
            .FixedWidth = CInt(txtWidth.Text)
          End If

        Case ResizeModes.IconSize

        Case ResizeModes.InstaFit

          If txtWidth.Text <> "" Then
            .CustomWidth = CInt(txtWidth.Text)
          End If

        Case ResizeModes.Large

        Case ResizeModes.LimitToLargestSide

          If txtWidth.Text <> "" Then
            .CustomWidth = CInt(txtWidth.Text)
          End If

        Case ResizeModes.Medium

        Case ResizeModes.None

        Case ResizeModes.Percentage

          If txtPercentage.Text <> "" Then
            .Percentage = CInt(txtPercentage.Text)
          End If

        Case ResizeModes.Small

      End Select

    End With

    _Settings.SaveSettings()

  End Sub

  ''' <summary>
  ''' Converts each listed file to the btnExt format. Loading, background fill and saving run on a
  ''' pool thread through Task.Run, and the Await returns to the UI thread, where progress and
  ''' status update between files. A null load is recorded in _FailedItems without an exception. A
  ''' thrown exception lands in the Catch, which counts it and shows the failed total.
  ''' </summary>
  Private Async Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click

    _IsChanged = True

    DisableProcessing(False)

    For Each _File As String In List

      If _IsStopped Then Return

      Try

        ' The lambda always returns True; failure is signalled only by an exception or by the
        ' _FailedItems entry.
        Dim Succeeded As Boolean = Await Task.Run(Function()

                                                    Dim _image As Image = ImageTools.Codes.LoadImage(_File)

                                                    If _image IsNot Nothing Then

                                                      ' Formats other than PNG and ICO are given a white
                                                      ' back colour through SetImageBackColor before
                                                      ' encoding.
                                                      If btnExt.Text <> ".png" AndAlso btnExt.Text <> ".ico" Then

                                                        _image = Filters.SetImageBackColor(_image, Color.White)

                                                      End If

                                                      Dim NewName As String = GetNewNameProFile(Path.GetFileNameWithoutExtension(_File))

                                                      SaveImage(_image, NewName)

                                                      _image.Dispose()

                                                    Else

                                                      _FailedItems.Add(_File)

                                                    End If

                                                    Return True

                                                  End Function)

        ' The position comes from IndexOf, so a path listed twice reports its first position each
        ' time. With 4 files, after the second file this gives CInt(50) = 50.
        prgConvert.Value = CInt((List.IndexOf(_File) + 1) / List.Count * 100)

        Global.My.Application.DoEvents()

        ' After the Await, WinForms resumes on the UI thread, so the direct branch normally runs;
        ' Invoke covers a call from another thread.
        If lblStatus.InvokeRequired Then

          lblStatus.Invoke(Sub()
                             lblStatus.Text = String.Format("Converting {2} of {1} ({3}%)", List.Count, List.Count,
                                                            List.IndexOf(_File) + 1, Math.Round((List.IndexOf(_File) + 1) / List.Count * 100, 2))
                           End Sub)

        Else

          lblStatus.Text = String.Format("Converting {2} of {1} ({3}%)", List.Count, List.Count,
                                         List.IndexOf(_File) + 1, Math.Round((List.IndexOf(_File) + 1) / List.Count * 100, 2))

        End If

      Catch ex As Exception

        _FailedItems.Add(_File)

        If lblStatus.InvokeRequired Then

          lblStatus.Invoke(Sub()
                             lblStatus.Text = String.Format("Converting {2} of {1}, {3} failed ({4}%)", List.Count, List.Count,
                                                            List.IndexOf(_File) + 1, _FailedItems.Count,
                                                            Math.Round((List.IndexOf(_File) + 1) / List.Count * 100, 2))
                           End Sub)

        Else

          lblStatus.Text = String.Format("Converting {2} of {1}, {3} failed ({4}%)", List.Count, List.Count,
                                         List.IndexOf(_File) + 1, _FailedItems.Count,
                                         Math.Round((List.IndexOf(_File) + 1) / List.Count * 100, 2))

        End If

      End Try

    Next

    ' Runs only when the loop finishes; a stop returns earlier without reaching it.
    ProcessImagesDone(Me, EventArgs.Empty)

    DisableProcessing(True)

    DialogResult = DialogResult.OK

    Close()

  End Sub

#End Region

End Class
End Namespace
