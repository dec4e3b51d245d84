Imports FENTEDOR.ImageResize
Imports Modes = FENTEDOR.ImageResize.frmMain.ResizeModes

' Quick Resize (list line 1 "2"). Its last step, ResizeImage2's WPF JPEG encoder,
' does not run under Mono; the sizes, the preview and the names are what ProcessImages builds.
<Collection("mgirb settings")>
Public Class QuickResizeTests

    <Fact>
    Public Sub EachModeGivesItsSizeForALandscapeAndAPortraitSource()
        Dim folder = NewFolder()
        Using form = Open("2", NewImage(folder, "land.png", 160, 120, Color.Blue))
            ' Each call returns the landscape result first (1600x1200), then the portrait one
            ' (600x900), both through the private GetImageSize.
            Dim sizes = Function(mode As Modes) As Size()
                            Return {CType(Run(form, "GetImageSize", mode, New Size(1600, 1200)), Size),
                                    CType(Run(form, "GetImageSize", mode, New Size(600, 900)), Size)}
                        End Function
            ' The list index is the enum value, so selecting it sets the mode; the text boxes are
            ' read when GetImageSize runs, so they are filled after the mode is chosen.
            Dim choose = Sub(mode As Modes) form.lstMode.SelectedIndex = mode
            choose(Modes.None)
            Assert.Equal({Size.Empty, Size.Empty}, sizes(Modes.None))
            choose(Modes.Percentage) : form.txtPercentage.Text = "25"
            ' 25 percent of 1600x1200 is 400x300, and of 600x900 is 150x225, so the aspect ratio
            ' is kept.
            Assert.Equal({New Size(400, 300), New Size(150, 225)}, sizes(Modes.Percentage))
            choose(Modes.Small)
            ' Small, Medium and Large give one fixed size whatever the orientation of the source.
            Assert.Equal({New Size(854, 480), New Size(854, 480)}, sizes(Modes.Small))
            choose(Modes.Medium)
            Assert.Equal({New Size(1366, 768), New Size(1366, 768)}, sizes(Modes.Medium))
            choose(Modes.Large)
            Assert.Equal({New Size(1920, 1080), New Size(1920, 1080)}, sizes(Modes.Large))
            choose(Modes.CustomSize) : form.txtWidth.Text = "800" : form.txtHeight.Text = "500"
            Assert.Equal({New Size(800, 500), New Size(800, 500)}, sizes(Modes.CustomSize))
            choose(Modes.IconSize)
            Assert.Equal({New Size(48, 48), New Size(48, 48)}, sizes(Modes.IconSize))
            ' The 128 menu item switches IconSize from its 48x48 default to 128x128.
            form.X128ToolStripMenuItem.PerformClick()
            Assert.Equal({New Size(128, 128), New Size(128, 128)}, sizes(Modes.IconSize))
            choose(Modes.FixedWidth) : form.txtWidth.Text = "800"
            ' Width 800 scales the height by the same factor: 1200*800/1600 = 600 for the
            ' landscape source, 900*800/600 = 1200 for the portrait one.
            Assert.Equal({New Size(800, 600), New Size(800, 1200)}, sizes(Modes.FixedWidth))
            choose(Modes.FixedHeight) : form.txtHeight.Text = "600"
            ' Height 600 gives 1600*600/1200 = 800 wide for the landscape source and 600*600/900 =
            ' 400 wide for the portrait one.
            Assert.Equal({New Size(800, 600), New Size(400, 600)}, sizes(Modes.FixedHeight))
            choose(Modes.LimitToLargestSide) : form.txtWidth.Text = "1000"
            ' The limit comes from txtWidth and applies to the longer side: 1600 becomes 1000 with
            ' 750, while 900 becomes 1000 with 600*1000/900 = 666.7, rounded to 667.
            Assert.Equal({New Size(1000, 750), New Size(667, 1000)}, sizes(Modes.LimitToLargestSide))
            choose(Modes.InstaFit) : form.txtWidth.Text = "500"
            Assert.Equal({New Size(500, 500), New Size(500, 500)}, sizes(Modes.InstaFit))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A 200x100 source fitted into a 100 square scales to 100x50, leaving bands above and below
    ''' it; pixel (50,50) lies in the picture and row 5 in a band.
    ''' </summary>
    <Fact>
    Public Sub InstaFitPreviewIsASquareOnTheBackgroundImageOrTransparent()
        Dim folder = NewFolder()
        Using form = Open("2", NewImage(folder, "land.png", 200, 100, Color.Blue))
            form.lstMode.SelectedIndex = Modes.InstaFit
            form.txtWidth.Text = "100"
            Dim shown = CType(form.pbPreview.Image, Bitmap)
            Assert.Equal(New Size(100, 100), shown.Size)
            Assert.Equal(Color.Blue.ToArgb(), shown.GetPixel(50, 50).ToArgb())

            ' With the transparent background chosen, the band at row 5 has alpha 0.
            form.btnTransparent.PerformClick()
            Assert.Equal(0, CType(form.pbPreview.Image, Bitmap).GetPixel(50, 5).A)

            ' A bitmap in btnSelectBack.Tag serves as the background, and editing txtWidth redraws
            ' the preview at 80x80, with red in the band at row 5 and the blue picture at the
            ' centre.
            form.btnSelectBack.Tag = New Bitmap(NewImage(folder, "back.png", 10, 10, Color.Red))
            form.txtWidth.Text = "80"
            shown = CType(form.pbPreview.Image, Bitmap)
            Assert.Equal(New Size(80, 80), shown.Size)
            Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(40, 5).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), shown.GetPixel(40, 40).ToArgb())
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheOutputIsNamedAfterTheSourceAndNumberedBesideTheFirstFile()
        Dim folder = NewFolder()
        Dim first = NewImage(folder, "land.png", 40, 30, Color.Blue)
        Dim other = NewImage(Directory.CreateDirectory(Path.Combine(folder, "sub")).FullName, "port.png", 30, 40, Color.Red)
        Using form = Open("2", first, other)
            ' SendDataToOutput returns the source's name without its extension.
            Dim name = CStr(Run(form, "SendDataToOutput", other, 1, New Size(30, 40)))
            Assert.Equal("port", name)
            ' The new name goes in the folder of the first file in the list, not in the source's
            ' sub folder, and port.jpg does not exist yet, so it gets no number.
            Assert.Equal(Path.Combine(folder, "port.jpg"), form.GetNewName(name, ".jpg"))
            ' land.png, the source itself, already exists, so the first free name is numbered from
            ' 0.
            Assert.Equal(Path.Combine(folder, "land (0).png"), form.GetNewName("land", ".png"))
            File.WriteAllText(Path.Combine(folder, "land (0).png"), "")
            ' Once land (0).png exists the number goes up by one.
            Assert.Equal(Path.Combine(folder, "land (1).png"), form.GetNewName("land", ".png"))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheChosenModeAndItsValueComeBackAfterARestart()
        Dim folder = NewFolder()
        Dim source = NewImage(folder, "land.png", 40, 30, Color.Blue)
        Using form = Open("2", source)
            form.lstMode.SelectedIndex = Modes.FixedHeight
            form.txtHeight.Text = "700"
            form.Close()
        End Using
        Using form = Open("2", source)
            Assert.Equal(CInt(Modes.FixedHeight), form.lstMode.SelectedIndex)
            Assert.Equal("Fixed height", form.btnMode.Text)
            Assert.Equal("700", form.txtHeight.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UploadSkipsAFileThatIsNoImageAndClosesAtFullProgress()
        Dim folder = NewFolder()
        Dim bad = Path.Combine(folder, "bad.jpg")
        File.WriteAllText(bad, "no image")
        Using form = Open("2", bad)
            form.lstMode.SelectedIndex = Modes.Small
            ' The only file cannot be decoded, so it is skipped: the progress bar still reaches
            ' 100, the form closes with OK, and the folder holds no new file.
            form.btnOK.PerformClick()
            Assert.Equal(100, form.prgProgress.Value)
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.Equal({"bad.jpg"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)))
        End Using
    End Sub

    ' While the run pumps messages, Upload can't be clicked again.
    <Fact>
    Public Sub UploadCannotBeClickedAgainWhileItRuns()
        Dim folder = NewFolder()
        Dim files = Enumerable.Range(1, 5).Select(Function(i) Path.Combine(folder, $"bad{i}.jpg")).ToArray()
        For Each f In files
            File.WriteAllText(f, "no image")
        Next
        ' The 1 ms timer only ticks while the click's run pumps messages; it stops at its first
        ' tick, so the button state is read once, during the run.
        Using form = Open("2", files), ticker As New Timer With {.Interval = 1}
            form.lstMode.SelectedIndex = Modes.Small
            ' It stays Nothing if the timer never ticks, and then the assert fails.
            Dim enabledDuringRun As Boolean?
            AddHandler ticker.Tick, Sub()
                                        ticker.Stop()
                                        enabledDuringRun = form.btnOK.Enabled
                                    End Sub
            ticker.Start()
            form.btnOK.PerformClick()
            Assert.Equal(False, enabledDuringRun)
        End Using
    End Sub

    <Fact>
    Public Sub WithNothingSavedTheListsGetTheirDefaultsAndExitWhenFinishedComesBack()
        Dim settings As Object
        Using form = Open("2")
            settings = Field(form, "_Settings")
            form.Close()
        End Using
        ' Overwrites whatever Close saved under Settings, so the next LoadSettings takes the
        ' defaults.
        FENTEDOR.DataBase.Transactions.SaveOptions("Settings", "")
        ' The settings type is only reached through the _Settings field, so the calls on it below
        ' are late-bound.
        Dim loaded = Activator.CreateInstance(settings.GetType())
        loaded.LoadSettings()
        Assert.Equal({"My Documents", "Pictures", "Downloads"}, CType(loaded.MoveOriginalList, List(Of String)))
        Assert.Equal({"Same as Original", "Jpg", "Png", "Bmp"}, CType(loaded.Outputs, List(Of String)))
        loaded.ExitWhenFinished = True
        loaded.SaveSettings()
        ' A fresh instance shows that ExitWhenFinished was read back from the store and not kept
        ' in memory.
        Dim restarted = Activator.CreateInstance(settings.GetType())
        restarted.LoadSettings()
        Assert.True(CBool(restarted.ExitWhenFinished))
    End Sub

    <Fact>
    Public Sub TheArrowKeysLeaveAnEmptyBoxAndStopAtTheirBounds()
        Using form = Open("2")
            form.txtCompress.Text = ""
            ' Increase and Decrease on an empty box do not start a number.
            form.txtCompress.Decrease()
            form.txtCompress.Increase()
            Assert.Equal("", form.txtCompress.Text)
            ' The size boxes have Maximum 100, and a width above it still steps on.
            form.txtWidth.Text = "1000"
            form.txtWidth.Increase()
            Assert.Equal("1001", form.txtWidth.Text)
            form.Close()
        End Using
        ' 0.2 minus 0.3 would be -0.1, so the step is refused and the text stays as it was.
        Using box As New FlatTextBox With {.Step = 0.3, .Text = "0.2"}
            box.Decrease()
            Assert.Equal("0.2", box.Text)
        End Using
        ' 0, 0.3, 0.6, 0.9; the next step would give 1.2, above Maximum 1, so the last two presses
        ' change nothing and the text shows no rounding error.
        Using box As New FlatTextBox With {.Maximum = 1, .Step = 0.3, .Text = "0"}
            For i = 1 To 5
                box.Increase()
            Next
            Assert.Equal("0.9", box.Text)
        End Using
        ' 2, 1.7, 1.4, 1.1; 0.8 would fall below Minimum 1, so the last two presses are refused.
        Using box As New FlatTextBox With {.Minimum = 1, .Step = 0.3, .Text = "2"}
            For i = 1 To 5
                box.Decrease()
            Next
            Assert.Equal("1.1", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheProgressBarIsDrawnWithItsDefaultCorners()
        Using bar As New FlatProgressBarControl With {.Size = New Size(200, 20), .ProgressBarColor = Color.SteelBlue, .Value = 50}
            ' At Value 50 the fill covers the left half of the 200 px bar, and pixel (50,10) is
            ' inside it and away from the corners.
            Assert.Equal(Color.SteelBlue.ToArgb(), CType(bar.BackgroundImage, Bitmap).GetPixel(50, 10).ToArgb())
        End Using
    End Sub

End Class
