Imports System.Threading.Tasks
Imports FENTEDOR.BaseTools

' The file browsing controls list a folder, make thumbnails and keep them in their database.
<Collection("BaseTools windows")>
Public Class FileBrowsingTests

    ''' <summary>
    ''' The Guid "N" format gives 32 hex digits without dashes, so each call gets a fresh folder.
    ''' Each folder holds an empty subfolder, a 320x200 solid SteelBlue JPEG and a small text file.
    ''' </summary>
    Friend Shared Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "basetools-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        Using bmp As New Bitmap(320, 200)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.SteelBlue)
            End Using
            bmp.Save(Path.Combine(folder, "a.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        ' The five characters "notes" are written as five UTF-8 bytes, which the details test
        ' expects as "5 Byte".
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "notes")
        Return folder
    End Function

    <Fact>
    Public Sub ListsShowAFolderWithThumbnailsKeptInTheDatabase()
        Dim folder = NewFolder()
        Dim jpg = Path.Combine(folder, "a.jpg")
        ' The thumbnail database lives inside the fresh folder, so runs never share cached
        ' thumbnails.
        Using form As New Form With {.Size = New Size(600, 400)},
              list As New FENTEDOR.BaseTools.ListView With {.Dock = DockStyle.Fill, .ThumbnailDbPath = Path.Combine(folder, "thumbs.db")},
              menu As New FENTEDOR.BaseTools.ContextMenuStrip
            list.ContextMenuStrip = menu
            menu.Items.Add("Open")
            form.Controls.Add(list)
            form.Show()
            Dim changed = 0
            AddHandler list.CurrentPathChanged, Sub() changed += 1

            ' The list is virtual, so entries are read by index through list(i), which yields each
            ' full path.
            list.LoadPath(folder)
            Assert.Equal(1, changed)
            ' Both sides are sorted, so the check does not depend on the order in which the list
            ' places folders and files.
            Assert.Equal({Path.Combine(folder, "sub"), jpg, Path.Combine(folder, "notes.txt")}.OrderBy(Function(p) p), Enumerable.Range(0, list.VirtualListSize).Select(Function(i) list(i)).OrderBy(Function(p) p))

            list.LoadPath(Path.Combine(folder, "sub"))
            ' The second LoadPath raises the event again, making the count 2, and the empty
            ' subfolder leaves a virtual size of 0.
            Assert.Equal({2, 0}, {changed, list.VirtualListSize})

            list.ViewMode = Enums.ViewModes.XLarge
            list.LoadThumbnail = True
            Assert.Equal(View.LargeIcon, list.View)
            Assert.Same(list.imList, list.LargeImageList)
            Dim thumb = list.GetThumbnail(jpg)
            ' A 320x200 source gives a 64x64 thumbnail, and its centre pixel (32,32) is compared
            ' within the ArgbNear tolerance.
            Assert.Equal(New Size(64, 64), thumb.Size)
            Assert.Equal(Color.SteelBlue.ToArgb(), thumb.GetPixel(32, 32).ToArgb(), New ArgbNear())
            Dim webp = Path.Combine(folder, "b.webp")
            ' Magick.NET writes the same picture as WebP, so a second file format goes through
            ' GetThumbnail.
            Using picture As New ImageMagick.MagickImage(File.ReadAllBytes(jpg))
                picture.Write(webp, ImageMagick.MagickFormat.WebP)
            End Using
            Assert.Equal(Color.SteelBlue.ToArgb(), list.GetThumbnail(webp).GetPixel(32, 32).ToArgb(), New ArgbNear())

            ' The database calls run through Task.Run off the form's thread, and .Result waits for
            ' each one.
            Assert.True(Task.Run(Function() list.CheckThumbDatabase()).Result)
            list.SaveThumbnail(jpg, thumb)
            ' A thumbnail is also stored under the text file's path, so any path can serve as a
            ' key.
            list.SaveThumbnail(Path.Combine(folder, "notes.txt"), thumb)
            Assert.Equal(New Size(64, 64), Task.Run(Function() list.LoadThumbnailFromDb(jpg)).Result.Size)
            list.ClearThumbDb()
            ' After ClearThumbDb, the earlier saved JPEG thumbnail is no longer found, and the
            ' lookup returns Nothing.
            Assert.Null(Task.Run(Function() list.LoadThumbnailFromDb(jpg)).Result)

            menu.Show(list, New Point(10, 10))
            Assert.True(menu.Visible)
            menu.Close()
            form.Close()
        End Using
    End Sub

    ' In Details view the thumbnails go to the small list; a program the decoder cannot read keeps
    ' its icon and the pass goes on to the icon after it.
    <Fact>
    Public Sub DetailsThumbnailsGoOnPastAProgramThatCannotBeRead()
        Dim folder = NewFolder()
        Dim program = Path.Combine(folder, "a.exe")
        ' The file begins with "MZ" but holds only text, so the decoder cannot read a picture from
        ' it.
        File.WriteAllText(program, "MZ no picture")
        Dim icon = Path.Combine(folder, "b.ico")
        Using bmp As New Bitmap(32, 32), s = File.Create(icon)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.SteelBlue)
            End Using
            ' The icon is made from the bitmap's handle and saved to the .ico file as a real icon.
            System.Drawing.Icon.FromHandle(bmp.GetHicon()).Save(s)
        End Using
        Using form As New Form With {.Size = New Size(600, 400)},
              list As New FENTEDOR.BaseTools.ListView With {.Dock = DockStyle.Fill, .ViewMode = Enums.ViewModes.Details, .LoadThumbnail = True}
            form.Controls.Add(list)
            form.Show()
            list.Items.Add(New FENTEDOR.BaseTools.ListViewItem(program))
            ' The program comes first and the icon second, so the icon's thumbnail landing at
            ' index 0 shows the unreadable program added nothing to imList.
            list.Items.Add(New FENTEDOR.BaseTools.ListViewItem(icon))
            list.RefreshThumbnails()
            ' Thumbnails arrive later, so messages are pumped until the first image exists.
            LicensingTests.PumpUntil(Function() list.imList.Images.Count > 0)
            Assert.Same(list.imList, list.SmallImageList)
            Assert.Equal(0, list.Items(1).ImageIndex)
            form.Close()
        End Using
    End Sub

    ' An item's ImageIndex points into both lists, so each item adds one picture to each.
    <Fact>
    Public Sub OldListAddsEachPictureToBothImageLists()
        Dim folder = NewFolder()
        Dim icon = Path.Combine(folder, "b.ico")
        Using s = File.Create(icon)
            SystemIcons.Application.Save(s)
        End Using
        ' In Details with AllowSmallImage, each added item puts one picture into the small list
        ' and one into the large list.
        Using old As New ListViewOld With {.IconSize = ListViewOld.ViewModes.Details, .LoadThumbnail = True, .AllowSmallImage = True}
            old.AddItem(Path.Combine(folder, "notes.txt"))
            ' After the text file, each list holds one picture, and the item points at index 0.
            Assert.Equal({1, 1, 0}, {old.SmallImageList.Images.Count, old.LargeImageList.Images.Count, old.Items(0).ImageIndex})
            Dim item = old.GetItem(icon)
            ' The icon adds a second picture to each list, so both counts become 2 and its index
            ' is 1.
            Assert.Equal({2, 2, 1}, {old.SmallImageList.Images.Count, old.LargeImageList.Images.Count, item.ImageIndex})
        End Using
    End Sub

    <Fact>
    Public Sub OldListTreeAndToolStripItemsShowTheFolder()
        Dim folder = NewFolder()
        Using form As New Form With {.Size = New Size(600, 400)},
              old As New ListViewOld With {.Dock = DockStyle.Right, .View = View.Details, .UsePathSizeDescription = True},
              tree As New TreeExplorer With {.Dock = DockStyle.Left}
            form.Controls.AddRange(New Control() {old, tree})
            form.Show()
            old.AddItem(Path.Combine(folder, "notes.txt"))
            ' The subitems are the file name, the full path and the size text, here five bytes.
            Assert.Equal({"notes.txt", Path.Combine(folder, "notes.txt"), "5 Byte"}, old.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))

            Dim selected As SelectedItemChanged = Nothing
            AddHandler tree.SelectedItemChanged, Sub(s, e) selected = e
            tree.LoadPath(folder)
            ' Selecting the root node raises SelectedItemChanged, and its event args list the
            ' folders under the selected path.
            tree.SelectedNode = tree.Nodes(0)
            Assert.Equal(folder, tree.SelectedPath)
            Assert.Equal({Path.Combine(folder, "sub")}, selected.GetFolders())

            Dim check As New ToolStripCheckBox
            Dim track As New ToolStripTrackBar With {.MinValue = 0, .MaxValue = 9}
            Dim strip As New ToolStrip
            strip.Items.AddRange(New ToolStripItem() {check, track})
            form.Controls.Add(strip)
            Dim checks = 0
            AddHandler check.CheckChanged, Sub() checks += 1
            check.Checked = True
            ' 15 is above MaxValue 9, and the assertion below shows the track bar holds 9.
            track.Value = 15
            Assert.True(check.Checked AndAlso checks > 0)
            Assert.Equal(9, track.Value)
            form.Close()
        End Using
    End Sub

    ''' <summary>JPEG colours come back a few steps off.</summary>
    Private Class ArgbNear
        Implements IEqualityComparer(Of Integer)
        Public Overloads Function Equals(x As Integer, y As Integer) As Boolean Implements IEqualityComparer(Of Integer).Equals
            Dim a = Color.FromArgb(x), b = Color.FromArgb(y)
            ' Each RGB channel may differ by less than 8, and alpha is ignored. For example,
            ' SteelBlue (70,130,180) matches (74,127,183).
            Return Math.Abs(CInt(a.R) - b.R) < 8 AndAlso Math.Abs(CInt(a.G) - b.G) < 8 AndAlso Math.Abs(CInt(a.B) - b.B) < 8
        End Function
        Public Overloads Function GetHashCode(obj As Integer) As Integer Implements IEqualityComparer(Of Integer).GetHashCode
            ' Every value gets the same hash, so near colours are never split apart by hashing,
            ' and Assert.Equal with a comparer relies on Equals.
            Return 0
        End Function
    End Class

End Class
