' A WinForms ListView that is filled from file system paths. AddItem and GetItem build a
' ListViewItemOld for each path, fetch an icon or thumbnail through FileTools at a size chosen by
' IconSize, and append it to the control's image lists. Each item's ImageIndex then points at the
' last image appended. IconSize also drives ResetImageList and the first step of GetItem, which
' set ImageList sizes and the View mode, so icon size and view should be chosen before items are
' added. A path that cannot be read gets a fallback image from ImageResources sized for the
' current mode. The two private ImageLists are attached only when the control has none of its own;
' optional Name/Path/Size columns are created on first use; ClearItems resets items and images but
' keeps column widths; and Title, Content and HelpIcon feed a ToolTip.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports FENTEDOR.BaseTools.Enumerations
Imports FENTEDOR.ImageTools
''' <summary>
''' Paired with the shared constructor below: LicenseManager.Validate consults the
''' ActivationLicenseProvider named here before the class is first used.
''' </summary>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
<System.Drawing.ToolboxBitmap(GetType(ListView), "ItemListView_16x.png")>
Public Class ListViewOld
    Inherits ListView
#Region "|Declaration|"
    ''' <summary>
    ''' Private image list created in the constructor. The control shows it only after AddItem,
    ''' GetItem, SetImageList or SetImageListLarge assigns it to LargeImageList because that
    ''' property was Nothing. ResetImageList resizes this list whichever list the control displays.
    ''' </summary>
    Private _largeImageList As ImageList

    ''' <summary>
    ''' Counterpart of _largeImageList for SmallImageList, with the same lazy attachment;
    ''' SetImageListLarge never attaches it.
    ''' </summary>
    Private _smallImageList As ImageList

    Public Event Scroll As ScrollEventHandler

#Region "|Public|"

    ''' <summary>
    ''' Details, List and Tile are plain codes. Every other value equals the pixel edge that
    ''' ResetImageList gives the large image list, e.g. Large = 48 gives 48x48 images in LargeIcon
    ''' view. Tile uses 64x64 and the three 16-pixel modes use 16x16.
    ''' </summary>
    Enum ViewModes
        Details = 0
        List = 1
        Tile = 2
        Small = 16
        Medium = 24
        Normal = 32
        Large = 48
        XLarge = 64
        XXLarge = 128
        XXXLarge = 256
    End Enum
#End Region
#End Region
#Region "|Constructions|"
    ''' <summary>
    ''' Runs once for the type before any instance is built. LicenseManager.Validate throws a
    ''' LicenseException when no valid license is granted, so a failed check stops every
    ''' construction of this control.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(ListViewOld))
    End Sub

    ''' <summary>
    ''' Creates the ToolTip that the Help properties write into. The constructor calls it, so tpHelp
    ''' exists before any designer-generated assignment to Title, Content or HelpIcon.
    ''' </summary>
    Private Sub InitializeHelpComponent()

        Me.tpHelp = New System.Windows.Forms.ToolTip

        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' The base call runs first so the native window exists; on Vista or later the window then gets
    ''' the explorer visual theme. This runs on every handle creation, so the theme is reapplied
    ''' whenever WinForms recreates the handle.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Not Win32Native.NativeMethods.IsWindowsVistaOrLater Then Exit Sub
        Win32Native.NativeMethods.SetWindowTheme(Me.Handle, "explorer", Nothing)
    End Sub
#End Region
#Region "|Properties|"
    Friend WithEvents tpHelp As System.Windows.Forms.ToolTip
    Private _iconSize As ViewModes
#Region "|Publics|"
    ''' <summary>
    ''' Defaults to ViewModes.Details, the enum's zero value. Each assignment, even of the current
    ''' value, calls ResetImageList, so setting it changes ImageSize and View at once.
    ''' </summary>
    Public Property IconSize As ViewModes
        Get
            Return _iconSize
        End Get
        Set(value As ViewModes)
            _iconSize = value
            ResetImageList()
        End Set
    End Property

    ''' <summary>
    ''' When True, AddItem and GetItem send files whose extension is in their extension list, or is
    ''' .gif, down a separate branch. That branch fetches icons in the 16-pixel modes and a large
    ''' thumbnail otherwise.
    ''' </summary>
    <Category("Viewer Options")>
    Public Property LoadThumbnail As Boolean
    ''' <summary>
    ''' Returns the first entry of SelectedItems, or Nothing when nothing is selected; any further
    ''' selected items are ignored.
    ''' </summary>
    <Category("Viewer Options")>
    Public ReadOnly Property SelectedItem As ListViewItemOld
        Get
            If Me.SelectedItems.Count = 0 Then Return Nothing
            Return SelectedItems(0)
        End Get
    End Property
    ''' <summary>
    ''' Default property, so control(i) reads it. Returns an empty string while the control's own
    ''' Tag is Nothing; otherwise returns the Tag of item i, which AddItem, GetItem and
    ''' CreateNotExistItem set to the full path. An out-of-range index throws from Items.
    ''' </summary>
    <Category("Viewer Options")>
    Default Public ReadOnly Property Path(index As Integer) As String
        Get
            If Me.Tag Is Nothing Then Return ""
            Return Me.Items(index).Tag
        End Get
    End Property

    ''' <summary>
    ''' Uses the same Tag condition as Path; the result is the last path segment, e.g.
    ''' C:\Docs\report.txt gives report.txt.
    ''' </summary>
    Public ReadOnly Property ItemName(index As Integer) As String
        Get
            If Me.Tag Is Nothing Then Return ""
            Return Microsoft.VisualBasic.FileIO.FileSystem.GetName(Me.Items(index).Tag)
        End Get
    End Property

    ''' <summary>
    ''' Index of the first selected item, or -1 when the selection is empty.
    ''' </summary>
    <Category("Viewer Options")>
    Public ReadOnly Property SelectedIndex As Integer
        Get
            If Me.SelectedItems.Count = 0 Then Return -1
            Return Me.SelectedItems(0).Index
        End Get
    End Property

    ''' <summary>
    ''' Tag of the first selected item, which holds the full path for items built here; an empty
    ''' string when nothing is selected.
    ''' </summary>
    <Category("Viewer Options")>
    Public ReadOnly Property SelectedPath As String
        Get
            If Me.SelectedItems.Count = 0 Then Return ""
            Return Me.SelectedItems(0).Tag
        End Get
    End Property
    ''' <summary>
    ''' Hidden from the designer; returns the item at Count - 1, or Nothing on an empty list.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property LastItem As ListViewItemOld
        Get
            If Items.Count > 0 Then Return Items(Items.Count - 1)

            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Applies when LoadThumbnail is False or the file is outside the thumbnail extension set. True
    ''' then adds an ExtraLarge icon, or a Jumbo one in XXLarge and XXXLarge modes.
    ''' </summary>
    Public Property AllowBigImage As Boolean
    ''' <summary>
    ''' Adds a Small icon in the same branches. With both flags set, each item appends two images
    ''' and its ImageIndex lands on the small one, since that is added last.
    ''' </summary>
    Public Property AllowSmallImage As Boolean
    ''' <summary>
    ''' When True, the first item added creates Name, Path and Size columns. Each item then carries
    ''' its path and a formatted size, blank for directories, as subitems.
    ''' </summary>
    Public Property UsePathSizeDescription As Boolean
    Private _title As String
    Private _content As String
    Private _helpIcon As ToolTipIcon
#End Region
#End Region
#Region "| Events |"

#Region "|Override|"
    ''' <summary>
    ''' Stored locally and pushed to tpHelp.ToolTipTitle, the heading of the hover tooltip.
    ''' </summary>
    <Category("Help")>
    Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            _title = value
            tpHelp.ToolTipTitle = _title
        End Set
    End Property
    ''' <summary>
    ''' SetToolTip binds the text to this control so it appears on hover; an empty string removes
    ''' the tooltip.
    ''' </summary>
    <Category("Help")>
    Public Property Content As String
        Get
            Return _content
        End Get
        Set(value As String)
            _content = value
            tpHelp.SetToolTip(Me, _content)
        End Set
    End Property
    ''' <summary>
    ''' Pushed to tpHelp.ToolTipIcon, the icon drawn beside the title.
    ''' </summary>
    <Category("Help")>
    Public Property HelpIcon As ToolTipIcon
        Get
            Return _helpIcon
        End Get
        Set(value As ToolTipIcon)
            _helpIcon = value
            tpHelp.ToolTipIcon = _helpIcon
        End Set
    End Property
#End Region

#End Region
#Region "|Functions|"



    ''' <summary>
    ''' Maps IconSize to an ImageSize on the private image lists and to a View mode. Details, Small,
    ''' List and Tile resize both lists; Medium and the larger modes resize only the large list and
    ''' switch to LargeIcon. An IconSize outside the enum leaves everything unchanged.
    ''' </summary>
    Public Sub ResetImageList()
        Select Case IconSize
            Case ViewModes.Details


                ' Details passes through List first: the lists are resized while the control is
                ' not in Details view, and only then is Details restored.
                Me.View = System.Windows.Forms.View.List

                ' DoEvents pumps queued window messages so the view change and resize are
                ' processed between steps; other event handlers can run re-entrantly here.
                System.Windows.Forms.Application.DoEvents()
                _smallImageList.ImageSize = New System.Drawing.Size(16, 16)
                _largeImageList.ImageSize = New System.Drawing.Size(16, 16)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.Details


            Case ViewModes.Small


                System.Windows.Forms.Application.DoEvents()
                _smallImageList.ImageSize = New System.Drawing.Size(16, 16)
                _largeImageList.ImageSize = New System.Drawing.Size(16, 16)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.SmallIcon

            Case ViewModes.List

                _smallImageList.ImageSize = New System.Drawing.Size(16, 16)
                _largeImageList.ImageSize = New System.Drawing.Size(16, 16)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.List


            ' Tile uses 64x64 in both lists, the same large size the fallback branch of AddItem
            ' uses for Tile.
            Case ViewModes.Tile


                _smallImageList.ImageSize = New System.Drawing.Size(64, 64)
                _largeImageList.ImageSize = New System.Drawing.Size(64, 64)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.Tile

            ' From here on only the large list changes; the small list keeps whatever size it had,
            ' and LargeIcon view draws from the large list.
            Case ViewModes.Medium


                _largeImageList.ImageSize = New System.Drawing.Size(24, 24)
                System.Windows.Forms.Application.DoEvents()

                Me.View = System.Windows.Forms.View.LargeIcon
            Case ViewModes.Normal


                _largeImageList.ImageSize = New System.Drawing.Size(32, 32)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.LargeIcon

            Case ViewModes.Large

                _largeImageList.ImageSize = New System.Drawing.Size(48, 48)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.LargeIcon
            Case ViewModes.XLarge


                _largeImageList.ImageSize = New System.Drawing.Size(64, 64)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.LargeIcon
            Case ViewModes.XXLarge

                _largeImageList.ImageSize = New System.Drawing.Size(128, 128)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.LargeIcon
            Case ViewModes.XXXLarge



                _largeImageList.ImageSize = New System.Drawing.Size(256, 256)
                System.Windows.Forms.Application.DoEvents()
                Me.View = System.Windows.Forms.View.LargeIcon

        End Select
    End Sub

    ''' <summary>
    ''' Builds an item for _Path, appends its image or images, adds it to Items and returns the
    ''' added item. Three nested Try blocks set the fallbacks. Errors while loading images are
    ''' swallowed and the item is kept. Errors in naming or the size column switch to the fallback
    ''' branch. An error there reaches the outer Catch, which adds a CreateNotExistItem item
    ''' instead.
    ''' </summary>
    Public Function AddItem(_Path As String, Optional ByVal img() As Byte = Nothing) As ListViewItemOld
        Try
            ' Lowercase extensions compared with the file's extension; together with .gif they
            ' select the LoadThumbnail branch below.
            Dim dFileExts() As String = {".ocx", ".dll", ".icl", ".exe", ".res", ".cur", ".ani", ".ac", ".ico", ".mun", ".icm", ".hic", ".icns"}

            ' Attaches the private lists only when the caller supplied none, so a caller-assigned
            ' ImageList keeps receiving the images.
            If Me.LargeImageList Is Nothing Then Me.LargeImageList = Me._largeImageList
            If Me.SmallImageList Is Nothing Then Me.SmallImageList = Me._smallImageList
            Dim lstItem As New ListViewItemOld
            Try
                ' GetName takes the last segment, e.g. C:\Docs\a.txt gives a.txt. Tag and Path
                ' both hold the full path; Tag is what the Path, ItemName and SelectedPath
                ' properties read.
                lstItem.Text = Microsoft.VisualBasic.FileIO.FileSystem.GetName(_Path)
                lstItem.Tag = _Path
                lstItem.Path = _Path

                If UsePathSizeDescription Then
                    ' Columns are created only while the control has none, so only the first item
                    ' of an empty control adds them; later items just fill subitems 1 and 2.
                    If Me.Columns.Count = 0 Then
                        Me.Columns.Add("Name").DisplayIndex() = 0
                        Me.Columns.Add("Path").DisplayIndex() = 1
                        Me.Columns.Add("Size").DisplayIndex() = 2
                    End If
                    ' Subitem 1 is the full path and subitem 2 the size text, matching the Path
                    ' and Size columns.
                    lstItem.SubItems.Add(_Path)
                    ' GetAttributes throws for a path that does not exist, which jumps to the
                    ' Catch below. There the same call throws again, so a missing path with
                    ' UsePathSizeDescription on ends in CreateNotExistItem.
                    If Not IO.File.GetAttributes(_Path).HasFlag(IO.FileAttributes.Directory) Then
                        lstItem.SubItems.Add(SizeToString(Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Length))
                    Else
                        lstItem.SubItems.Add("")
                    End If

                End If
                ' Any exception from FileTools or the image lists is swallowed here, so the item
                ' is still added with whatever ImageIndex the count below gives.
                Try
                    If LoadThumbnail Then
                        ' The extension is compared lowercased, so App.EXE matches .exe.
                        If dFileExts.Contains(Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Extension.ToLower) OrElse Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Extension.ToLower = ".gif" Then
                            ' In the 16-pixel modes a small icon goes into both lists. The other
                            ' modes put a large thumbnail in the large list and a small icon, not
                            ' passed through AlignImageForIcon, in the small list.
                            If IconSize = ViewModes.Details OrElse IconSize = ViewModes.List OrElse IconSize = ViewModes.Small Then

                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)
                                _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Small)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                SmallImageList.Images.Add(_Icon)
                                LargeImageList.Images.Add(_Icon)

                            Else


                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)
                                _Icon = FT.Icons.GetThumbnail(Enumerations.FileIconSizes.Large)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                LargeImageList.Images.Add(_Icon)

                                SmallImageList.Images.Add(New FileTools(_Path).Icons.GetIconImage(Enumerations.FileIconSizes.Small))

                            End If
                        Else
                            ' Every Add in this block and its siblings is paired across the two
                            ' lists. This keeps them equal in length, so one ImageIndex refers to
                            ' the same item in both.
                            If AllowBigImage Then
                                If IconSize = ViewModes.XXLarge OrElse IconSize = ViewModes.XXXLarge Then
                                    Dim _Icon As Image
                                    Dim FT As New FileTools(_Path)
                                    _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Jumbo)
                                    _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                    SmallImageList.Images.Add(_Icon)
                                    LargeImageList.Images.Add(_Icon)
                                Else
                                    Dim _Icon As Image
                                    Dim FT As New FileTools(_Path)

                                    _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.ExtraLarge)
                                    _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                    SmallImageList.Images.Add(_Icon)
                                    LargeImageList.Images.Add(_Icon)
                                End If

                            End If
                            If AllowSmallImage Then
                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)
                                _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Small)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                SmallImageList.Images.Add(_Icon)
                                LargeImageList.Images.Add(_Icon)
                            End If
                        End If
                    Else
                        If AllowBigImage Then
                            If IconSize = ViewModes.XXLarge OrElse IconSize = ViewModes.XXXLarge Then
                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)

                                _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Jumbo)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                SmallImageList.Images.Add(_Icon)
                                LargeImageList.Images.Add(_Icon)
                            Else

                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)

                                _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.ExtraLarge)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                SmallImageList.Images.Add(_Icon)
                                LargeImageList.Images.Add(_Icon)

                            End If
                        End If
                        If AllowSmallImage Then
                            Dim _Icon As Image
                            Dim FT As New FileTools(_Path)
                            _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Small)
                            _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                            LargeImageList.Images.Add(_Icon)
                            SmallImageList.Images.Add(_Icon)
                        End If
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception
                ' The fallback name is the text after the last backslash, trimmed, e.g.
                ' C:\Docs\a.txt gives a.txt; a path ending in a backslash gives an empty name.
                lstItem.Text = _Path.Split("\"c).Last.Trim
                lstItem.Tag = _Path
                lstItem.Path = _Path

                If UsePathSizeDescription Then
                    If Me.Columns.Count = 0 Then
                        Me.Columns.Add("Name").DisplayIndex() = 0
                        Me.Columns.Add("Path").DisplayIndex() = 1
                        Me.Columns.Add("Size").DisplayIndex() = 2
                    End If
                    lstItem.SubItems.Add(_Path)
                    If Not IO.File.GetAttributes(_Path).HasFlag(IO.FileAttributes.Directory) Then
                        lstItem.SubItems.Add(SizeToString(Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Length))
                    Else
                        lstItem.SubItems.Add("")
                    End If
                End If


                ' Fallback sizes follow ResetImageList: the large image matches the mode's edge
                ' (Tile 64, Medium 24 and so on) and the small list gets 16 pixels. Each case adds
                ' one image to each list, so the lists stay paired.
                Select Case IconSize
                    Case ViewModes.Details
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Large
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.List
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Medium
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_24px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Normal
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_32px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Small
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Tile
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_64px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.XLarge
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_64px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.XXLarge
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_128px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.XXXLarge
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_256px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                End Select

            End Try
            ' The item's image is taken to be the last one appended: with 4 images before and a
            ' pair added, Count is 6 and ImageIndex 5. If no branch appended anything, the item
            ' shares the previous item's image, or gets -1 when the list is empty.
            lstItem.ImageIndex = Me.LargeImageList.Images.Count - 1
            Return Me.Items.Add(lstItem)
        Catch ex As Exception
            ' Reached when the fallback branch itself throws; CreateNotExistItem appends its own
            ' fallback pair and builds the item, which is then added.
            Return Me.Items.Add(CreateNotExistItem(_Path))

        End Try

    End Function
    ''' <summary>
    ''' Builds an item the same way as AddItem but returns it without adding it to Items, leaving
    ''' that to the caller. It first sets View and ImageSize for the current IconSize. Several of
    ''' its branches append only to the large list, so the two lists can differ in length
    ''' afterwards.
    ''' </summary>
    Public Function GetItem(_Path As String, Optional ByVal img() As Byte = Nothing) As ListViewItemOld
        Try
            Dim dFileExts() As String = {".ocx", ".dll", ".icl", ".exe", ".res", ".cur", ".ani", ".ac", ".ico", ".mun", ".icm", ".hic", ".icns"}
            ' Both image list properties are read here, before the fallback assignment below, so
            ' they must already be set, e.g. by SetImageList or an earlier AddItem. A Nothing list
            ' raises a NullReferenceException that leads to the outer Catch.
            Select Case IconSize
                Case ViewModes.Details
                    Me.View = System.Windows.Forms.View.Details
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(16, 16)
                Case ViewModes.Large
                    Me.View = System.Windows.Forms.View.LargeIcon
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(48, 48)
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)

                Case ViewModes.List
                    Me.View = System.Windows.Forms.View.List
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(16, 16)
                Case ViewModes.Medium
                    Me.View = System.Windows.Forms.View.LargeIcon
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(24, 24)
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
                Case ViewModes.Normal
                    Me.View = System.Windows.Forms.View.LargeIcon
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(32, 32)
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
                Case ViewModes.Small
                    Me.View = System.Windows.Forms.View.SmallIcon
                    Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                Case ViewModes.Tile
                    Me.View = System.Windows.Forms.View.Tile
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(64, 64)
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
                Case ViewModes.XLarge
                    Me.View = System.Windows.Forms.View.LargeIcon
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(64, 64)
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
                Case ViewModes.XXLarge
                    Me.View = System.Windows.Forms.View.LargeIcon
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(128, 128)
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
                Case ViewModes.XXXLarge
                    Me.View = System.Windows.Forms.View.LargeIcon
                    Me.LargeImageList.ImageSize = New System.Drawing.Size(256, 256)
                    Me.SmallImageList.ImageSize = New System.Drawing.Size(16, 16)
            End Select

            If Me.LargeImageList Is Nothing Then Me.LargeImageList = Me._largeImageList
            If Me.SmallImageList Is Nothing Then Me.SmallImageList = Me._smallImageList
            Dim lstItem As New ListViewItemOld
            Try
                lstItem.Text = Microsoft.VisualBasic.FileIO.FileSystem.GetName(_Path)
                lstItem.Tag = _Path
                lstItem.Path = _Path

                If UsePathSizeDescription Then
                    If Me.Columns.Count = 0 Then
                        Me.Columns.Add("Name").DisplayIndex() = 0
                        Me.Columns.Add("Path").DisplayIndex() = 1
                        Me.Columns.Add("Size").DisplayIndex() = 2
                    End If
                    lstItem.SubItems.Add(_Path)
                    If Not IO.File.GetAttributes(_Path).HasFlag(IO.FileAttributes.Directory) Then
                        lstItem.SubItems.Add(SizeToString(Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Length))
                    Else
                        lstItem.SubItems.Add("")
                    End If

                End If
                Try
                    If LoadThumbnail Then
                        ' Same extension test as AddItem, lowercased and with .gif added.
                        If dFileExts.Contains(Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Extension.ToLower) OrElse Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Extension.ToLower = ".gif" Then
                            If IconSize = ViewModes.Details OrElse IconSize = ViewModes.List OrElse IconSize = ViewModes.Small Then

                                Dim _Icon As Image = New FileTools(_Path).Icons.GetIconFrom(_Path, Enumerations.FileIconSizes.Small, False).ToBitmap()
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                SmallImageList.Images.Add(_Icon)
                                LargeImageList.Images.Add(_Icon)

                            Else
                                ' Only the large list receives the thumbnail here; ImageIndex
                                ' below is counted on the large list alone.
                                Dim _Icon As Image = New FileTools(_Path).Icons.GetThumbnail(Enumerations.FileIconSizes.Large)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                LargeImageList.Images.Add(_Icon)

                            End If
                        Else
                            If AllowBigImage Then
                                If IconSize = ViewModes.XXLarge OrElse IconSize = ViewModes.XXXLarge Then
                                    Dim _Icon As Image
                                    Dim FT As New FileTools(_Path)

                                    _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Jumbo)
                                    _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                    LargeImageList.Images.Add(_Icon)
                                Else
                                    Dim _Icon As Image
                                    Dim FT As New FileTools(_Path)

                                    _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.ExtraLarge)
                                    _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                    LargeImageList.Images.Add(_Icon)

                                End If
                            End If
                            If AllowSmallImage Then
                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)
                                _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Small)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                SmallImageList.Images.Add(_Icon)
                            End If
                        End If
                    Else
                        If AllowBigImage Then
                            If IconSize = ViewModes.XXLarge OrElse IconSize = ViewModes.XXXLarge Then
                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)

                                _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Jumbo)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                LargeImageList.Images.Add(_Icon)
                            Else
                                Dim _Icon As Image
                                Dim FT As New FileTools(_Path)

                                _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.ExtraLarge)
                                _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                                LargeImageList.Images.Add(_Icon)

                            End If
                        End If
                        If AllowSmallImage Then
                            Dim _Icon As Image
                            Dim FT As New FileTools(_Path)
                            _Icon = FT.Icons.GetIconImage(Enumerations.FileIconSizes.Small)
                            _Icon = FENTEDOR.ImageTools.Resize.AlignImageForIcon(_Icon)
                            SmallImageList.Images.Add(_Icon)
                        End If
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception
                lstItem.Text = _Path.Split("\"c).Last.Trim
                lstItem.Tag = _Path
                lstItem.Path = _Path

                If UsePathSizeDescription Then
                    If Me.Columns.Count = 0 Then
                        Me.Columns.Add("Name").DisplayIndex() = 0
                        Me.Columns.Add("Path").DisplayIndex() = 1
                        Me.Columns.Add("Size").DisplayIndex() = 2
                    End If
                    lstItem.SubItems.Add(_Path)
                    If Not IO.File.GetAttributes(_Path).HasFlag(IO.FileAttributes.Directory) Then
                        lstItem.SubItems.Add(SizeToString(Microsoft.VisualBasic.FileIO.FileSystem.GetFileInfo(_Path).Length))
                    Else
                        lstItem.SubItems.Add("")
                    End If
                End If


                ' Unlike the fallback in AddItem, this also sets View, and Tile uses 48-pixel
                ' fallback images in both lists.
                Select Case IconSize
                    Case ViewModes.Details
                        Me.View = System.Windows.Forms.View.Details
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Large
                        Me.View = System.Windows.Forms.View.LargeIcon
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.List
                        Me.View = System.Windows.Forms.View.List
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Medium
                        Me.View = System.Windows.Forms.View.LargeIcon
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_24px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Normal
                        Me.View = System.Windows.Forms.View.LargeIcon
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_32px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Small
                        Me.View = System.Windows.Forms.View.SmallIcon
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Tile
                        Me.View = System.Windows.Forms.View.Tile
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                    Case ViewModes.XLarge
                        Me.View = System.Windows.Forms.View.LargeIcon
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_64px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.XXLarge
                        Me.View = System.Windows.Forms.View.LargeIcon
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_128px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.XXXLarge
                        Me.View = System.Windows.Forms.View.LargeIcon
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_256px)
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                End Select

            End Try
            ' Counted on the large list: if it holds 6 images after this call, ImageIndex is 5.
            lstItem.ImageIndex = Me.LargeImageList.Images.Count - 1
            Return lstItem

        Catch ex As Exception
            ' Any exception escaping the inner blocks returns a fallback item, which is also not
            ' added to Items.
            Return CreateNotExistItem(_Path)

        End Try
    End Function
    ''' <summary>
    ''' Adds an item built by the ListViewItemOld(path) constructor without touching the image
    ''' lists; GetIcons can later add subitems and fallback images for such items.
    ''' </summary>
    Public Function AddItemNoImage(ByVal _path As String) As ListViewItemOld
        Return Me.Items.Add(New ListViewItemOld(_path))
    End Function
    ''' <summary>
    ''' Does the same for each path in array order; a Nothing array throws.
    ''' </summary>
    Public Sub AddItemNoImage(_path() As String)
        For i As Integer = 0 To _path.Count - 1
            Me.Items.Add(New ListViewItemOld(_path(i)))
        Next
    End Sub
    ''' <summary>
    ''' Second pass over items added without images. Valid items gain Path and Size subitems only
    ''' when UsePathSizeDescription is on, with an empty size for directories. Invalid items gain
    ''' the path, the literal size, a fallback pair and an ImageIndex on it. Subitems are appended
    ''' on every call, so running it twice duplicates them, and no columns are created here.
    ''' </summary>
    Public Sub GetIcons()
        For Each item As ListViewItemOld In Me.Items
            If item.IsValid Then
                If UsePathSizeDescription Then
                    item.SubItems.Add(item.Path)
                    If item.IsDirectory Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add(SizeToString(item.FileSize))
                    End If
                End If
            Else
                If UsePathSizeDescription Then

                    item.SubItems.Add(item.Path)
                    item.SubItems.Add("size")
                End If
                Select Case IconSize
                    Case ViewModes.Details
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                    Case ViewModes.Large
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                    Case ViewModes.List
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                    Case ViewModes.Medium
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_24px)
                    Case ViewModes.Normal
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_32px)
                    Case ViewModes.Small
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                    Case ViewModes.Tile
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_64px)
                    Case ViewModes.XLarge
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_64px)
                    Case ViewModes.XXLarge
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_128px)
                    Case ViewModes.XXXLarge
                        Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                        Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_256px)
                End Select
                ' Points at the fallback pair just appended, e.g. index 2 when the large list now
                ' holds 3 images.
                item.ImageIndex = Me.LargeImageList.Images.Count - 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds an item for a path that could not be read, without asking the file system. The name
    ''' comes from the last backslash segment, Path and Tag hold the full path, optional subitems
    ''' carry the literal size, and a fallback pair is sized by IconSize. The item is returned, not
    ''' added: AddItem adds it, while GetItem hands it back.
    ''' </summary>
    Private Function CreateNotExistItem(_Path As String) As ListViewItemOld
        Dim lstItem As New ListViewItemOld
        With lstItem
            .Text = _Path.Split("\"c).Last.Trim
            .Path = _Path
            .Tag = _Path


            If UsePathSizeDescription Then
                If Me.Columns.Count = 0 Then
                    Me.Columns.Add("Name").DisplayIndex() = 0
                    Me.Columns.Add("Path").DisplayIndex() = 1
                    Me.Columns.Add("Size").DisplayIndex() = 2
                End If
                .SubItems.Add(_Path)
                .SubItems.Add("size")

            End If
        End With


        ' Details and List get a 48-pixel large fallback image here, while the other modes match
        ' the large size set by ResetImageList.
        Select Case IconSize
            Case ViewModes.Details
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
            Case ViewModes.Large
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
            Case ViewModes.List
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_48px)
            Case ViewModes.Medium
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_24px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
            Case ViewModes.Normal
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_32px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
            Case ViewModes.Small
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_16px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
            Case ViewModes.Tile
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_64px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
            Case ViewModes.XLarge
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_64px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
            Case ViewModes.XXLarge
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_128px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
            Case ViewModes.XXXLarge
                Me.LargeImageList.Images.Add(ImageResources.Resources.file_delete_256px)
                Me.SmallImageList.Images.Add(ImageResources.Resources.file_delete_16px)
        End Select

        ' Same last-image rule as AddItem: the fallback image just appended is the final entry.
        lstItem.ImageIndex = Me.LargeImageList.Images.Count - 1
        Return lstItem

    End Function
    ''' <summary>
    ''' Divides by 1024 until the value drops below 1024 or TB is reached, then prints up to two
    ''' decimals in the current culture. For example, 500 gives 500 Byte, 1536 gives 1.5 KB, 5000000
    ''' gives 4.77 MB, and 2^50 stops at 1024 TB. Zero returns an empty string, and a negative size
    ''' skips the loop, e.g. -5 gives -5 Byte.
    ''' </summary>
    Public Function SizeToString(ByVal size As Long) As String
        Dim units() As String = {"Byte", "KB", "MB", "GB", "TB"}
        Dim _size As Double = size
        Dim I As Integer = 0
        While _size >= 1024 AndAlso I < units.Length - 1
            I += 1
            _size /= 1024
        End While
        If size = 0 Then Return ""
        Return String.Format("{0:0.##} {1}", _size, units(I))
    End Function

    ''' <summary>
    ''' Creates both private image lists, the column-width store used by ClearItems, and the help
    ''' tooltip. These must exist before ResetImageList, ClearItems or the Help setters run, and
    ''' designer assignments come only after this constructor.
    ''' </summary>
    Public Sub New()
        _largeImageList = New ImageList
        _smallImageList = New ImageList
        m_colWidth = New List(Of String)
        InitializeHelpComponent()
    End Sub
    ''' <summary>
    ''' Attaches the private lists without replacing caller-supplied ones; call it before GetItem or
    ''' GetIcons, which read the list properties directly.
    ''' </summary>
    Public Sub SetImageList()
        If Me.LargeImageList Is Nothing Then Me.LargeImageList = Me._largeImageList
        If Me.SmallImageList Is Nothing Then Me.SmallImageList = Me._smallImageList
    End Sub

    ''' <summary>
    ''' Fills both properties from the large private list. When both were Nothing they share one
    ''' list, so each paired Add in AddItem appends two images to it and ImageIndex lands on the
    ''' second copy.
    ''' </summary>
    Public Sub SetImageListLarge()
        If Me.LargeImageList Is Nothing Then Me.LargeImageList = Me._largeImageList
        If Me.SmallImageList Is Nothing Then Me.SmallImageList = Me._largeImageList
    End Sub
    ''' <summary>
    ''' Snapshot of columns as Text|Width strings, e.g. Name|120, kept between ClearItems calls.
    ''' </summary>
    Dim m_colWidth As List(Of String)
    Private m_colIndex As Integer

    ''' <summary>
    ''' Empties items and both image lists so the next item starts again at ImageIndex 0, while
    ''' keeping the column layout. With columns present, it records their widths and writes the
    ''' first three back, which assumes at least three columns such as the Name/Path/Size set. With
    ''' no columns, it recreates them from an earlier call's snapshot, which is empty on the first
    ''' call.
    ''' </summary>
    Public Sub ClearItems()
        If Me.Columns.Count > 0 Then
            m_colWidth.Clear()
            For Each col As ColumnHeader In Me.Columns
                m_colWidth.Add(col.Text & "|" & col.Width)
            Next
        End If
        Me.Items.Clear()
        If Me.LargeImageList IsNot Nothing Then
            Me.LargeImageList.Images.Clear()
        End If
        If Me.SmallImageList IsNot Nothing Then
            Me.SmallImageList.Images.Clear()
        End If
        If Me.Columns.Count > 0 Then
            ' The width text is converted to Integer implicitly, e.g. Name|120 sets 120.
            Me.Columns(0).Width = m_colWidth(0).Split("|"c)(1).Trim
            Me.Columns(1).Width = m_colWidth(1).Split("|"c)(1).Trim
            Me.Columns(2).Width = m_colWidth(2).Split("|"c)(1).Trim
        Else
            For Each iCol As String In m_colWidth
                Me.Columns.Add(iCol.Split("|"c)(0).Trim, CInt(iCol.Split("|"c)(1).Trim))
            Next
        End If
        ' Forces a full collection, waits for the finalizers of released images and handles, then
        ' collects again to reclaim objects those finalizers freed.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub


#End Region

    Protected Overrides Sub OnParentBackColorChanged(e As EventArgs)
        MyBase.OnParentBackColorChanged(e)
    End Sub
#Region "|Properties|"

    Private _baseImage As Image
    Public Property BaseImage As Image
        Get
            Return _baseImage
        End Get
        Set(value As Image)
            _baseImage = value

        End Set
    End Property
#End Region
End Class
