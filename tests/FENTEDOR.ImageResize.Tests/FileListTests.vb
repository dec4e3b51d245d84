Imports System.Reflection
Imports FENTEDOR.BaseTools
Imports FENTEDOR.DataBase
Imports FENTEDOR.ImageResize

' mgir starts with the shell menu's list file and its file list works (add, folder, remove,
' checks, views, drop, preview); the settings come back after a restart; the file list's own
' context menu.
<Collection("mgir settings")>
Public Class FileListTests

    ''' <summary>
    ''' Calls a non-public instance method declared on the object's own type, not an inherited one;
    ''' an unknown name makes GetMethod return Nothing and the call throw.
    ''' </summary>
    Private Shared Function Run(form As Object, name As String, ParamArray args() As Object) As Object
        Return form.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Invoke(form, args)
    End Function

    Private Shared Function NewFolder() As String
        ' A new folder under temp on each call, so tests never share files.
        Dim folder = Path.Combine(Path.GetTempPath(), "mgir-list-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Shared Function NewImage(file As String, format As Imaging.ImageFormat) As String
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        ' 60x40 and solid blue: the preview test checks the width of 60 and the thumbnail test
        ' checks the blue.
        Using bmp As New Bitmap(60, 40)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Blue)
            End Using
            bmp.Save(file, format)
        End Using
        Return file
    End Function

    ' Answers the message boxes that open while the step runs, in order.
    Private Shared Sub Answering(answers As DialogResult(), steps As Action)
        ' Answers are used in order, one per modal window.
        Dim pending As New Queue(Of DialogResult)(answers)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' Any modal form counts; setting DialogResult closes it and
                                       ' becomes the value its ShowDialog returns.
                                       Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                       If box IsNot Nothing AndAlso pending.Count > 0 Then box.DialogResult = pending.Dequeue()
                                   End Sub
            timer.Start()
            ' Runs on this thread; the timer fires only inside the modal loops the step opens.
            steps()
        End Using
        ' Every answer must be used, so a question the step no longer asks fails the test.
        Assert.Empty(pending)
    End Sub

    Private Shared Sub WaitFor(done As Func(Of Boolean))
        Dim started = DateTime.Now
        Do Until done() OrElse (DateTime.Now - started).TotalSeconds > 20
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' Unlike LicensingTests.PumpUntil, a timeout fails here.
        Assert.True(done())
    End Sub

    <Fact>
    Public Sub AListFileOpensTheMainWindowWithItsImagesAndThumbnails()
        Dim folder = NewFolder()
        Dim a = NewImage(Path.Combine(folder, "a.jpg"), Imaging.ImageFormat.Jpeg)
        NewImage(Path.Combine(folder, "pics", "b.png"), Imaging.ImageFormat.Png)
        NewImage(Path.Combine(folder, "pics", "deep", "c.bmp"), Imaging.ImageFormat.Bmp)
        File.WriteAllText(Path.Combine(folder, "pics", "notes.txt"), "no image")
        Dim gif = NewImage(Path.Combine(folder, "d.gif"), Imaging.ImageFormat.Gif)
        Dim list = Path.Combine(folder, "x.lst")
        ' Line 1 is the mode; then files and folders, as the shell menu writes them.
        File.WriteAllLines(list, {"0", a, Path.Combine(folder, "pics"), gif})

        LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Personal
        ' The form reads this list on load and empties ListPath once done.
        mduCodes.ListPath = list
        Using form As New frmMainBasic()
            form.Show()
            ' _IsLoading stays True while the list is read; waiting for it keeps the asserts off a
            ' half-filled list.
            WaitFor(Function() Not form._IsLoading)
            Dim names = form.lvItems.ListItems().Select(Function(i) i.ItemName()).ToArray()
            Assert.Equal({"a.jpg", "b.png", "c.bmp", "d.gif"}, names)
            ' NumberFiles formatted with 4, the number of files listed.
            Assert.Equal(String.Format(FENTEDOR.ImageResize.My.Resources.Resources.NumberFiles, 4), form.lblStats.Text)
            Assert.Equal("", mduCodes.ListPath)

            ' Each row gets its picture, not the blank square a failed thumbnail gives.
            Dim grid = form.lvItems.MainGrid
            WaitFor(Function() grid.Items.Cast(Of System.Windows.Forms.ListViewItem)().All(Function(i) i.ImageIndex > 0))
            Dim thumb = CType(grid.LargeImageList.Images(grid.Items(0).ImageIndex), Bitmap)
            ' Blue is (0,0,255), so the middle of a real thumbnail has B above 200 and R below 50.
            Dim middle = thumb.GetPixel(thumb.Width \ 2, thumb.Height \ 2)
            Assert.True(middle.B > 200 AndAlso middle.R < 50, middle.ToString())
            form.Close()
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub AListFileSkipsABlankLineAndAPathSinceDeleted()
        Dim folder = NewFolder()
        Dim a = NewImage(Path.Combine(folder, "a.jpg"), Imaging.ImageFormat.Jpeg)
        Dim list = Path.Combine(folder, "x.lst")
        ' The mode line, a path never created, a real image and a blank last line: only a.jpg is
        ' listed.
        File.WriteAllLines(list, {"0", Path.Combine(folder, "gone.png"), a, ""})

        LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Personal
        mduCodes.ListPath = list
        Using form As New frmMainBasic()
            form.Show()
            WaitFor(Function() Not form._IsLoading)
            Assert.Equal({"a.jpg"}, form.lvItems.ListItems().Select(Function(i) i.ItemName()).ToArray())
            form.Close()
        End Using
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' A list starting with ** makes startup show the converter first; the timer waits until the
    ''' status label has left its starting { text, notes the item count and clicks Resize.
    ''' </summary>
    <Fact>
    Public Sub AStarListOpensTheConverterFirstAndItsResizeButtonGoesOn()
        Dim folder = NewFolder()
        Dim list = Path.Combine(folder, "x.lst")
        File.WriteAllLines(list, {"**", NewImage(Path.Combine(folder, "a.png"), Imaging.ImageFormat.Png)})
        Dim app As New FENTEDOR.ImageResize.My.MyApplication()
        ' Stays -1 until the converter is seen; 1 means it held the one listed image.
        Dim seen As Integer = -1
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       Dim conv = Application.OpenForms.OfType(Of frmConvertor)().FirstOrDefault()
                                       If conv Is Nothing OrElse conv.lblStatus.Text.StartsWith("{") Then Return
                                       timer.Stop()
                                       seen = conv.Items.Count
                                       conv.btnResize.PerformClick()
                                   End Sub
            timer.Start()
            ' The assert below relies on this call returning only after the timer has clicked
            ' Resize.
            Run(app, "MyApplication_Startup", app, New ApplicationServices.StartupEventArgs(New System.Collections.ObjectModel.ReadOnlyCollection(Of String)({list})))
        End Using
        ' Back here means the main window comes next, listing the converter's files; the edition is
        ' the one lt.dat ships with.
        Assert.Equal(1, seen)
        Assert.Equal(LicenseCodes.SoftwareEdition.Personal, LicenseCodes.CurrentSoftwareEdition)
        Using form As New frmMainBasic()
            form.Show()
            WaitFor(Function() Not form._IsLoading)
            Assert.Equal({"a.png"}, form.lvItems.ListItems().Select(Function(i) i.ItemName()).ToArray())
            form.Close()
        End Using
        ' ImageFiles is shared state; clearing it keeps these files out of later tests.
        mduCodes.ImageFiles.Clear()
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub AnEmptyListFileStartsTheProgram()
        Dim folder = NewFolder()
        Dim list = Path.Combine(folder, "x.lst")
        File.WriteAllText(list, "")
        Dim app As New FENTEDOR.ImageResize.My.MyApplication()
        ' An empty list file leaves ListPath set to it after startup; it is reset so later forms
        ' start without a list.
        Run(app, "MyApplication_Startup", app, New ApplicationServices.StartupEventArgs(New System.Collections.ObjectModel.ReadOnlyCollection(Of String)({list})))
        Assert.Equal(list, mduCodes.ListPath)
        mduCodes.ListPath = ""
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub AddFolderAsksToRecurseAndKeepsTheEditionsImages()
        Dim folder = NewFolder()
        Dim a = NewImage(Path.Combine(folder, "a.jpg"), Imaging.ImageFormat.Jpeg)
        Dim webp = Path.Combine(folder, "w.webp")
        ' One byte, not a readable image, yet listed: the edition's list goes by extension.
        File.WriteAllBytes(webp, {0})
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "no image")
        Dim s = NewImage(Path.Combine(folder, "sub", "s.png"), Imaging.ImageFormat.Png)
        mduCodes.ListPath = ""
        Using form As New frmMainBasic()
            Dim found As List(Of String) = Nothing
            LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Personal
            ' Yes to the recurse question adds sub/s.png; No below leaves it out; notes.txt is
            ' never listed.
            Answering({DialogResult.Yes}, Sub() found = form.GetImageList(folder))
            ' Sorted, since the order of the found paths is not asserted.
            Assert.Equal({a, s, webp}, found.OrderBy(Function(f) f).ToArray())
            Answering({DialogResult.No}, Sub() found = form.GetImageList(folder))
            Assert.Equal({a, webp}, found.OrderBy(Function(f) f).ToArray())
            ' The Premium edition's list has no .webp.
            LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Premium
            Answering({DialogResult.No}, Sub() found = form.GetImageList(folder))
            Assert.Equal({a}, found.ToArray())
            ' Restores the edition the other tests expect.
            LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Personal
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub TheListsCommandsRemoveCheckViewDropAndPreview()
        Dim folder = NewFolder()
        Dim a = NewImage(Path.Combine(folder, "a.png"), Imaging.ImageFormat.Png)
        Dim b = NewImage(Path.Combine(folder, "b.bmp"), Imaging.ImageFormat.Bmp)
        Dim c = NewImage(Path.Combine(folder, "drop", "c.gif"), Imaging.ImageFormat.Gif)
        File.WriteAllText(Path.Combine(folder, "drop", "notes.txt"), "no image")
        LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Personal
        mduCodes.ListPath = ""
        Using form As New frmMainBasic()
            form.Show()
            WaitFor(Function() Not form._IsLoading)
            Dim lv = form.lvItems
            ' A drop of files, then of a folder, adds the images (the folder's top level); asked whether
            ' to keep the previous entries, Yes keeps them.
            Dim drop = Sub(paths As String()) Run(form, "OnDragDrop", lv, New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
            ' The first drop, onto an empty list, asks nothing; only the second, with entries
            ' present, needs an answer.
            drop({a, b})
            ' The folder's notes.txt is not added.
            Answering({DialogResult.Yes}, Sub() drop({Path.Combine(folder, "drop")}))
            Assert.Equal({"a.png", "b.bmp", "c.gif"}, lv.ListItems().Select(Function(i) i.ItemName()).ToArray())

            ' The selected image is shown in the preview.
            lv.ExplorerView.ClearSelection()
            ' Row 1 is b.bmp; the preview's width of 60 shows the image arrived.
            lv.ExplorerView.SelectRow(1)
            WaitFor(Function() form.pbPreview.Image IsNot Nothing AndAlso form.pbPreview.Image.Width = 60)
            lv.ExplorerView.ClearSelection()
            WaitFor(Function() form.pbPreview.Image Is Nothing)
            form.Refresh()

            ' Remove takes the selected row out of the list and the count.
            lv.ExplorerView.SelectRow(1)
            ' Remove asks for confirmation; Yes lets it go through.
            Answering({DialogResult.Yes}, Sub() Run(form, "OnRemoveClick", Nothing, Nothing))
            Assert.Equal({"a.png", "c.gif"}, lv.ListItems().Select(Function(i) i.ItemName()).ToArray())
            Assert.Equal(String.Format(FENTEDOR.ImageResize.My.Resources.Resources.NumberFiles, 2), form.lblStats.Text)

            ' The check column: none, then inverse twice (all ticked, none again).
            Run(form, "OnUncheckAllClick", Nothing, Nothing)
            Assert.False(lv.HasCheckedItems())
            Run(form, "OnInvertCheckClick", Nothing, Nothing)
            Assert.True(lv.MainGrid.Items.Cast(Of System.Windows.Forms.ListViewItem)().All(Function(i) i.Checked))
            Run(form, "OnInvertCheckClick", Nothing, Nothing)
            Assert.False(lv.HasCheckedItems())

            ' The view is kept in the settings and back after a restart.
            form.chkTiles.Checked = True
            ' Checking chkTiles switches the view at once.
            Assert.Equal(DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Tiles, lv.ViewMode)
            form.Close()
        End Using
        ' A fresh settings object, so the Tiles view below must come from what was saved, not from
        ' the old object.
        mduCodes.MySettings = New ImageResizeSettings()
        Using form As New frmMainBasic()
            form.Show()
            WaitFor(Function() Not form._IsLoading)
            Assert.True(form.chkTiles.Checked)
            ' Both the checkbox and the view come back from the saved settings.
            Assert.Equal(DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Tiles, form.lvItems.ViewMode)
            form.Close()
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub TheListsOwnMenuCopiesPathsDeletesAndCachesThumbnails()
        Dim folder = NewFolder()
        Dim a = NewImage(Path.Combine(folder, "a.png"), Imaging.ImageFormat.Png)
        Dim b = NewImage(Path.Combine(folder, "b.png"), Imaging.ImageFormat.Png)
        ' The list view alone on a plain form, with its own default menu.
        Using host As New Form(), lv As New AdvancedListView With {.ShowFiles = True, .ShowThumbnail = True, .ShowDefaultMenu = True, .ExplorerMode = ExplorerModes.EdoWindow, .Dock = DockStyle.Fill}
            host.Controls.Add(lv)
            host.Show()
            lv.AddItems({a, b})
            lv.ExplorerView.ClearSelection()
            lv.ExplorerView.SelectRow(1)
            Run(lv, "CopyPathsToClipboard", Nothing, Nothing)
            ' Trim drops a trailing line break; only the selected path, b, is copied.
            Assert.Equal(b, Clipboard.GetText().Trim())

            ' Refresh thumbnails with the cache set: a thumbnail made once is read back from it.
            lv.ThumbnailDbPath = Path.Combine(folder, "thumbs.db")
            ' The cache starts empty, so GetThumb makes the thumbnail and LoadThumbnailFromDb
            ' reads back what it stored.
            lv.ClearThumbDb()
            Dim made = lv.GetThumb(a)
            Assert.Equal(made.Size, lv.LoadThumbnailFromDb(a).Size)

            ' Yes confirms, and the file leaves the disk as well as the list.
            Answering({DialogResult.Yes}, Sub() Run(lv, "DeleteSelectedItems", Nothing, Nothing))
            Assert.False(File.Exists(b))
            Assert.Equal({"a.png"}, lv.ListItems().Select(Function(i) i.ItemName()).ToArray())
            host.Close()
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub WithNothingSavedTheSettingsStartWithTheirDefaults()
        ' Saving an empty ResizeOptions leaves LoadSettings nothing to read, so the defaults must
        ' appear.
        Transactions.SaveOptions("ResizeOptions", "")
        Dim settings As New ImageResizeSettings()
        settings.LoadSettings()
        Assert.Equal(4, settings.Outputs.Count)
        Assert.Equal(3, settings.MoveOriginalList.Count)
        Assert.Equal(settings.MoveOriginalList(0), settings.DefaultMoveTo)
        Assert.Equal("Arial", settings.WatermarkTextOptions.Font)
    End Sub

End Class
