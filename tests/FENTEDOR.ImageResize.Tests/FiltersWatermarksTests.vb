Imports System.Reflection
Imports FENTEDOR.BaseTools
Imports FENTEDOR.ImageResize

' The filter list and the text, image and grid watermark panels of the main window
' (edition PROI), seen in its preview.
<Collection("mgir settings")>
Public Class FiltersWatermarksTests

    ''' <summary>
    ''' Calls a private instance method of the main window by name through reflection, passing args
    ''' in order. If no method has that name, GetMethod returns Nothing and the call fails with a
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Run(form As frmMainBasic, name As String, ParamArray args() As Object) As Object
        Return GetType(frmMainBasic).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Function

    ''' <summary>A click of the user on a check box.</summary>
    Private Shared Sub UserClick(box As Control)
        ' Control.OnClick is protected, so reflection calls it to run the same click handling a
        ' mouse click runs, including the panel's own handlers. Two calls in a row switch an
        ' option on and then off in the test below.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
    End Sub

    Private Shared Function NewImage(name As String, width As Integer, height As Integer, color As Color) As String
        ' A new GUID goes into each name, so repeated runs don't collide in the shared temp
        ' folder. ResizeTests.NewImage draws the one-colour picture and saves it as a PNG.
        Return ResizeTests.NewImage(Path.GetTempPath(), "mgir-filters-" & Guid.NewGuid().ToString("N") & "-" & name, width, height, color)
    End Function

    <Fact>
    Public Sub EachFilterOfTheListGivesTheEffectItIsNamedFor()
        ' A fresh settings object is needed because mduCodes.MySettings is shared by the tests of
        ' the "mgir settings" collection.
        mduCodes.MySettings = New ImageResizeSettings()
        Dim source = NewImage("c.png", 20, 20, Color.FromArgb(200, 100, 50))
        Using form As New frmMainBasic()
            ' With no resizing the preview stays 20x20, so pixel (10,10) is the filtered source
            ' colour itself.
            form.ucResizeOptions.ResizeMode = ResizeModes.None
            Dim shown = Function(filter As String) As Color
                            Dim items = form.txtFilter.Properties.Items.Cast(Of DevExpress.XtraEditors.Controls.ImageComboBoxItem)().ToList()
                            ' Items are matched by their shown Description. A name that isn't
                            ' listed makes FindIndex return -1, so nothing is selected.
                            form.txtFilter.SelectedIndex = items.FindIndex(Function(i) i.Description = filter)
                            Run(form, "RenderPreview", source)
                            Return CType(form.pbPreview.Image, Bitmap).GetPixel(10, 10)
                        End Function
            Dim negative = shown("Negative")
            ' Negative is 255 minus each channel: (200,100,50) gives (55,155,205).
            Assert.Equal({55, 155, 205}, {CInt(negative.R), CInt(negative.G), CInt(negative.B)})
            Dim gray = shown("Grayscale")
            ' The target matches the common luma weights: 0.299·200 + 0.587·100 + 0.114·50 =
            ' 124.2. The ±1 leaves room for rounding.
            Assert.True(gray.R = gray.G AndAlso gray.G = gray.B AndAlso Math.Abs(gray.R - 124) <= 1)
            Dim xray = shown("X-Ray")
            Assert.True(xray.R = xray.G AndAlso xray.G = xray.B AndAlso Math.Abs(xray.R - 139) <= 1)
            Dim sepia = shown("Sepia")
            ' The targets match the common sepia weights. For example, R = 0.393·200 + 0.769·100 +
            ' 0.189·50 ≈ 165 and B = 0.272·200 + 0.534·100 + 0.131·50 ≈ 114.
            Assert.True(Math.Abs(sepia.R - 165) <= 1 AndAlso Math.Abs(sepia.G - 147) <= 1 AndAlso Math.Abs(sepia.B - 114) <= 1)
            ' Only the blur takes the intensity.
            Assert.False(form.txtFilterValue.Enabled)
            shown("Blur")
            ' Selecting Blur enables txtFilterValue; the four filters tried before it left it
            ' disabled.
            Assert.True(form.txtFilterValue.Enabled)
        End Using
        File.Delete(source)
    End Sub

    <Fact>
    Public Sub TheWatermarkPanelsSaveWhatTheUserEditsAndThePreviewShowsIt()
        ' Starts from the defaults, whatever an earlier window saved on closing.
        FENTEDOR.DataBase.Transactions.SaveOptions("ResizeOptions", "")
        mduCodes.MySettings = New ImageResizeSettings()
        ' The edition is global and is set before the window is built, so the window offers the
        ' watermark panels.
        LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.PROI
        Dim source = NewImage("blue.png", 200, 200, Color.Blue)
        Dim mark = NewImage("red.png", 20, 20, Color.Red)
        Using form As New frmMainBasic()
            ' Show and the DoEvents call below let the panels load before the test uses them.
            form.Show()
            ' The user opens the three panels.
            form.grpTextW.Expanded = True : form.grpImageW.Expanded = True : form.grpGridW.Expanded = True
            Application.DoEvents()
            Dim text = form.TextWatermarkUC1
            UserClick(text.chkTextWatermark)
            ' One step up from the panel's value gives 17, which reaches MySettings at once,
            ' without closing the window.
            text.txtFontSize.UpButton()
            Assert.True(MySettings.WatermarkTextOptions.Enabled)
            Assert.Equal(17, MySettings.WatermarkTextOptions.FontSize)
            UserClick(text.chkTextWatermark)
            Assert.False(MySettings.WatermarkTextOptions.Enabled)

            Dim grid = form.GridWatermarkUC1
            UserClick(grid.chkEnable)
            grid.txtCellWidth.UpButton()
            Assert.True(MySettings.WatermarkGridOptions.Enabled)
            ' 21 is one step up on the cell width, and it is also the grid spacing that the
            ' preview check below relies on.
            Assert.Equal(21, MySettings.WatermarkGridOptions.CellWidth)

            Dim image = form.ImageWatermarkUC1
            UserClick(image.chkEnable)
            image.txtImagePath.EditValue = mark
            Assert.Equal(mark, MySettings.WatermarkImageOptions.ImagePath)
            ' Picking the 20x20 picture fills the width from the file.
            Assert.Equal(20, MySettings.WatermarkImageOptions.Width)

            ' The preview of the selected file shows the grid (white lines every 21 pixels) and the
            ' picture (red, in the middle).
            form.lvItems.AddItems({source})
            form.chkPreview.Checked = True
            form.RefreshPreview()
            Dim shown = CType(form.pbPreview.Image, Bitmap)
            ' Column 21 falls on a grid line: a light line over blue gives high blue and also high
            ' red.
            Assert.True(shown.GetPixel(21, 10).B > 200 AndAlso shown.GetPixel(21, 10).R > 150)
            Assert.Equal(Color.Blue.ToArgb(), shown.GetPixel(10, 10).ToArgb())
            ' The centre of the 200x200 source carries the red mark.
            Assert.True(shown.GetPixel(100, 100).R > 150)
            mduCodes.MainWin = Nothing
        End Using
        File.Delete(source)
        File.Delete(mark)
    End Sub

    <Fact>
    Public Sub TheImagePanelKeepsTheSavedWatermarkSize()
        Dim mark = NewImage("red.png", 20, 20, Color.Red)
        Dim saved As New ImageResizeSettings()
        saved.WatermarkImageOptions.ImagePath = mark
        saved.WatermarkImageOptions.Width = 50 : saved.WatermarkImageOptions.Height = 40
        ' The serialised settings go into "ResizeOptions" before the window opens, so the panel
        ' has to read them from the store. MySettings is reset on the next line so nothing comes
        ' from memory.
        FENTEDOR.DataBase.Transactions.SaveOptions("ResizeOptions", FENTEDOR.DataBase.Serialization.SerializeObject(saved))
        mduCodes.MySettings = New ImageResizeSettings()
        LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.PROI
        Using form As New frmMainBasic()
            form.Show()
            form.grpImageW.Expanded = True
            Application.DoEvents()
            Assert.Equal(mark, form.ImageWatermarkUC1.txtImagePath.Text)
            Assert.Equal({50, 40}, {CInt(form.ImageWatermarkUC1.txtWidth.Value), CInt(form.ImageWatermarkUC1.txtHeight.Value)})
            ' Loading the 20x20 picture's path must not overwrite the saved 50x40, neither in the
            ' editors nor in the settings.
            Assert.Equal({50, 40}, {MySettings.WatermarkImageOptions.Width, MySettings.WatermarkImageOptions.Height})
            mduCodes.MainWin = Nothing
        End Using
        ' Clears the stored options so later tests in the collection start from defaults.
        FENTEDOR.DataBase.Transactions.SaveOptions("ResizeOptions", "")
        File.Delete(mark)
    End Sub

End Class
