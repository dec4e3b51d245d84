Imports System.Reflection
Imports FENTEDOR.ImageResize

' The main window's Resize run (OnStartClick -> ProcessImages). Its last step, the
' WPF JPEG encoder, does not run under Mono, so the image is checked in the preview, which takes
' the same steps (RenderPreview), and the names and paths where ProcessImages builds them.
<Collection("mgir settings")>
Public Class ResizeTests

    ''' <summary>
    ''' Reflection reaches the window's private steps (target size, preview, output names and paths)
    ''' by name, so each one runs without a full Resize run.
    ''' </summary>
    Private Shared Function Run(form As frmMainBasic, name As String, ParamArray args() As Object) As Object
        Return GetType(frmMainBasic).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Function

    Private Shared Function NewFolder() As String
        ' Each test gets its own folder under temp, and it is deleted recursively at the end.
        Dim folder = Path.Combine(Path.GetTempPath(), "mgir-resize-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' This is Friend so FiltersWatermarksTests can use it. It draws a single-colour bitmap, saves
    ''' it as PNG whatever the extension, and returns the full path.
    ''' </summary>
    Friend Shared Function NewImage(folder As String, name As String, width As Integer, height As Integer, color As Color) As String
        Dim file = Path.Combine(folder, name)
        Using bmp As New Bitmap(width, height)
            Using g = Graphics.FromImage(bmp)
                g.Clear(color)
            End Using
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    <Fact>
    Public Sub EachResizeModeGivesItsSizeForALandscapeAndAPortraitSource()
        ' Custom and fixed sizes come from the shared settings, not from the form's editors.
        MySettings.CustomWidth = 800 : MySettings.CustomHeight = 500
        MySettings.FixedWidth = 800 : MySettings.FixedHeight = 600
        Using form As New frmMainBasic()
            Dim uc = form.ucResizeOptions
            Dim sizes = Function(mode As ResizeModes) As Size()
                            uc.ResizeMode = mode
                            ' Each mode is tried on a 4:3 landscape and a 3:4 portrait source. The
                            ' mode passed is read back from uc, so it is the value the control
                            ' holds.
                            Return {CType(Run(form, "CalculateTargetSize", uc.ResizeMode, New Size(4000, 3000)), Size),
                                    CType(Run(form, "CalculateTargetSize", uc.ResizeMode, New Size(1200, 1600)), Size)}
                        End Function
            uc.txtPercent.Value = 25
            ' 25% of 4000x3000 is 1000x750, and 25% of 1200x1600 is 300x400.
            Assert.Equal({New Size(1000, 750), New Size(300, 400)}, sizes(ResizeModes.Percentage))
            ' Small, Medium and Large are presets that ignore orientation, so the portrait source
            ' gets the same landscape size.
            Assert.Equal({New Size(854, 480), New Size(854, 480)}, sizes(ResizeModes.Small))
            Assert.Equal({New Size(1366, 768), New Size(1366, 768)}, sizes(ResizeModes.Medium))
            Assert.Equal({New Size(1920, 1080), New Size(1920, 1080)}, sizes(ResizeModes.Large))
            Assert.Equal({New Size(800, 500), New Size(800, 500)}, sizes(ResizeModes.CustomSize))
            Assert.Equal({New Size(64, 64), New Size(64, 64)}, sizes(ResizeModes.IconSize))
            ' The last entry of the icon list gives 512x512 in place of 64x64.
            uc.txtIconSize.SelectedIndex = uc.txtIconSize.Properties.Items.Count - 1
            Assert.Equal({New Size(512, 512), New Size(512, 512)}, sizes(ResizeModes.IconSize))
            ' Width 800 keeps the ratio: 3000·800/4000 = 600, and 1600·800/1200 = 1066.7, which
            ' becomes 1067.
            Assert.Equal({New Size(800, 600), New Size(800, 1067)}, sizes(ResizeModes.FixedWidth))
            ' Height 600 keeps the ratio: 4000·600/3000 = 800, and 1200·600/1600 = 450.
            Assert.Equal({New Size(800, 600), New Size(450, 600)}, sizes(ResizeModes.FixedHeight))
            ' The mode is chosen before txtWidth is set, so the value is entered while that mode
            ' is active.
            uc.ResizeMode = ResizeModes.LimitToLargestSide
            uc.txtWidth.Value = 1000
            ' The longer side is held to 1000: 4000x3000 gives 1000x750, and 1200x1600 gives
            ' 750x1000.
            Assert.Equal({New Size(1000, 750), New Size(750, 1000)}, sizes(ResizeModes.LimitToLargestSide))
        End Using
    End Sub

    <Fact>
    Public Sub ThePreviewShowsTheImageAResizeRunWrites()
        Dim folder = NewFolder()
        Dim source = NewImage(folder, "land.png", 400, 300, Color.Blue)
        MySettings.CustomWidth = 200 : MySettings.CustomHeight = 200
        ' Compression starts off so the first sizes are checked without it; it is turned on and
        ' back off near the end.
        MySettings.JpgCompression = False
        Using form As New frmMainBasic()
            Dim uc = form.ucResizeOptions
            uc.ResizeMode = ResizeModes.CustomSize
            uc.chkRatio.Checked = True
            Run(form, "RenderPreview", source)
            ' Keeping the ratio, 400x300 fits inside 200x200 at half scale, which gives 200x150.
            Assert.Equal(New Size(200, 150), form.pbPreview.Image.Size)
            uc.chkRatio.Checked = False
            Run(form, "RenderPreview", source)
            ' Without the ratio the picture is stretched to the exact custom size.
            Assert.Equal(New Size(200, 200), form.pbPreview.Image.Size)

            ' Insta Fit: a square of txtWidth, the picture in the middle on the background colour.
            uc.ResizeMode = ResizeModes.InstaFit
            uc.txtWidth.Value = 100
            uc.cpBack.Color = Color.Red
            Run(form, "RenderPreview", source)
            Dim shown = CType(form.pbPreview.Image, Bitmap)
            Assert.Equal(New Size(100, 100), shown.Size)
            ' The 400x300 source fits the 100 square as 100x75, leaving about 12 pixels above and
            ' below. So row 2 is background and the centre is the picture.
            Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(50, 2).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), shown.GetPixel(50, 50).ToArgb())
            ' ... or on a background picture from frmBackgrounds, which the run keeps in txtBack.Tag.
            uc.txtBack.Tag = FENTEDOR.ImageTools.ImageCodes.LoadImage(NewImage(folder, "back.png", 100, 100, Color.Lime))
            Run(form, "RenderPreview", source)
            Assert.Equal(Color.Lime.ToArgb(), CType(form.pbPreview.Image, Bitmap).GetPixel(50, 2).ToArgb())

            ' Rotate right turns it a quarter; JPEG compression keeps the size.
            uc.txtBack.Tag = Nothing
            uc.ResizeMode = ResizeModes.FixedWidth
            uc.txtWidth.Value = 80
            ' RotateRight is the button's handler, called with the button as sender.
            Run(form, "RotateRight", form.btnRotateR, EventArgs.Empty)
            MySettings.JpgCompression = True : MySettings.JpgCompressionValue = 50
            Run(form, "RenderPreview", source)
            ' At width 80 the 400x300 source becomes 80x60, and the quarter turn makes it 60x80.
            ' So the width applies before the turn.
            Assert.Equal(New Size(60, 80), form.pbPreview.Image.Size)
            ' This reset is needed because MySettings is shared with the other tests of the
            ' collection.
            MySettings.JpgCompression = False
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub OutputNamesFollowTheNamingTokensAndPathsTheChosenFolderAndFormat()
        Dim folder = NewFolder()
        Dim target = NewFolder()
        Using form As New frmMainBasic()
            form.txtNaminOptions.Text = "%n%_%os%_%#%-%c%"
            ' For Photo.JPG with index 3 and size 800x600, %n% gives Photo, %os% gives 800x600,
            ' %#% gives 3 and %c% gives JPG. The _ and - between them stay as typed.
            Assert.Equal("Photo_800x600_3-JPG", Run(form, "BuildOutputFileName", Path.Combine(folder, "Photo.JPG"), 3, New Size(800, 600)))

            ' Every format txtFormat lists gives a file of that extension in the chosen folder.
            form.txtSaveTo.EditValue = target
            For Each format As String In form.txtFormat.Properties.Items
                form.txtFormat.EditValue = format
                ' Keeping the original format turns the .JPG source into a lower-case .jpg
                ' extension.
                Dim expected = If(format = "*get original format*", ".jpg", format)
                Assert.Equal(Path.Combine(target, "out" & expected), Run(form, "BuildOutputPath", Path.Combine(folder, "Photo.JPG"), "out", form.txtFormat.Text))
            Next

            ' The image's own folder; there a .gif is written as .png.
            form.txtSaveTo.EditValue = mduResources.Str_Text_SameFolder
            ' In the source's own folder, the original-format choice maps a .gif to .png.
            Assert.Equal(Path.Combine(folder, "out.png"), Run(form, "BuildOutputPath", Path.Combine(folder, "a.gif"), "out", "*get original format*"))
            form.txtSaveTo.EditValue = mduResources.Str_Text_Documents
            ' The Documents choice resolves to the user's documents folder, whatever folder the
            ' source is in.
            Assert.Equal(Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "out.jpg"), Run(form, "BuildOutputPath", Path.Combine(folder, "a.png"), "out", ".jpg"))
        End Using
        Directory.Delete(folder, True)
        Directory.Delete(target, True)
    End Sub

    <Fact>
    Public Sub ATakenOutputNameGetsTheFirstFreeNumber()
        Dim folder = NewFolder()
        File.WriteAllText(Path.Combine(folder, "out.png"), "")
        File.WriteAllText(Path.Combine(folder, "out_0.png"), "")
        Using form As New frmMainBasic()
            form.txtSaveTo.EditValue = mduResources.Str_Text_SameFolder
            ' out.png and out_0.png are taken, so the counter goes past 0 to out_1.png.
            Assert.Equal(Path.Combine(folder, "out_1.png"), Run(form, "BuildOutputPath", Path.Combine(folder, "a.jpg"), "out", ".png"))
            form.txtSaveTo.EditValue = folder
            ' Free names are checked in the chosen folder, not the source's folder, which here
            ' doesn't exist.
            Assert.Equal(Path.Combine(folder, "out_1.png"), Run(form, "BuildOutputPath", "/elsewhere/a.jpg", "out", ".png"))
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub AThinPictureKeepsOnePixelOnItsShortSide()
        Dim folder = NewFolder()
        Dim source = NewImage(folder, "thin.png", 1000, 1, Color.Blue)
        mduCodes.MySettings = New ImageResizeSettings()
        MySettings.CustomWidth = 100 : MySettings.CustomHeight = 100
        Using form As New frmMainBasic()
            form.ucResizeOptions.ResizeMode = ResizeModes.CustomSize
            form.ucResizeOptions.chkRatio.Checked = True
            Run(form, "RenderPreview", source)
            ' Scaling 1000x1 by 0.1 gives a height of 0.1, which is kept at 1; a zero height could
            ' not make a bitmap.
            Assert.Equal(New Size(100, 1), form.pbPreview.Image.Size)
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
