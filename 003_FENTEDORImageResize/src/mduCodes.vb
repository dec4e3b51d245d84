' Holds the module-wide state shared across the program: the list of images, the one live settings
' instance, the main window reference and the icon. RefreshShellMenuHandler starts resize.exe
' beside the application with REGISTERMENU or UNREGISTERMENU, chosen by MySettings.ShellMenu. It
' does not wait for the process to end. CreateBitmap converts a System.Drawing image to a WPF
' BitmapImage through an in-memory PNG. ResizeModes numbers the resize modes and gives some of
' them a second name.
Imports FENTEDOR.DataBase
Imports Magick
Imports FENTEDOR.ImageResize.MakeDirectory

Public Module mduCodes
    Public ImageFiles As New List(Of String)(0)
    Public ListPath As String = ""
    ''' <summary>
    ''' ImageResizeSettings.SaveSettings checks MainWin before saving, so this instance can only be
    ''' saved once the window is assigned.
    ''' </summary>
    Public MySettings As New ImageResizeSettings
    Public SoftwareIcon As Icon = Global.ImageResize.Resources.Resources2.Icon
    Public MainWin As frmMainBasic

    Public Sub RefreshShellMenuHandler()
        If MySoftware.IsV23 Then
            Dim resizeHandlerPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "resize.exe")
            ' When resize.exe is missing, the shell menu state is left unchanged and no error is
            ' raised.
            If FileIO.FileSystem.FileExists(resizeHandlerPath) Then
                ' Disposing the Process object only frees its handle; the started child process
                ' keeps running.
                Using proc As New Process()
                With proc.StartInfo
                    .FileName = resizeHandlerPath
                    .WorkingDirectory = My.Application.Info.DirectoryPath
                    If MySettings.ShellMenu Then
                        .Arguments = "REGISTERMENU"
                    Else
                        .Arguments = "UNREGISTERMENU"
                    End If
                    .CreateNoWindow = True
                    .WindowStyle = ProcessWindowStyle.Hidden
                    proc.Start()
                End With
                End Using
            End If
        End If
    End Sub

    Private Function CreateBitmap(ByVal img As Image) As Windows.Media.Imaging.BitmapImage
        Dim stream = New System.IO.MemoryStream()
        img.Save(stream, Drawing.Imaging.ImageFormat.Png)
        ' Saving leaves the stream position at the end, so without rewinding BitmapImage would
        ' find no data to read.
        stream.Seek(0, IO.SeekOrigin.Begin)

        Dim bmp = New Windows.Media.Imaging.BitmapImage()
        bmp.BeginInit()
        bmp.StreamSource = stream
        ' OnLoad decodes all pixels during EndInit, so the bitmap no longer depends on the stream
        ' afterwards.
        bmp.CacheOption = Windows.Media.Imaging.BitmapCacheOption.OnLoad
        bmp.CreateOptions = Windows.Media.Imaging.BitmapCreateOptions.IgnoreColorProfile
        bmp.EndInit()
        Return bmp
    End Function

    ''' <summary>
    ''' A text the code keeps as a number (hidden): gives the number's own digits.
    ''' </summary>
    Public Function GetStringNumbers(value As ULong) As String
        Return value.ToString()
    End Function

    ''' <summary>
    ''' Each alias shares its base member's value, so a stored 3 names both Medium and PRESET_FHD.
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
        ' The names CalculateTargetSize and ProcessImages use for the same modes.
        Auto = None
        PRESET_HD = Small
        PRESET_FHD = Medium
        PRESET_4K = Large
        FIXED_DIMENSIONS = CustomSize
        FIXED_ICON = IconSize
        WIDTH_PROPORTIONAL = FixedWidth
        HEIGHT_PROPORTIONAL = FixedHeight
        SQUARE_PROPORTIONAL = LimitToLargestSide
        SQUARE_IMAGE = InstaFit
    End Enum
End Module
