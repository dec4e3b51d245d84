' A file's icon, its thumbnail and whether it is a program.
Public Class FileTools
    Private ReadOnly _Path As String

    Public Sub New(ByVal path As String)
        _Path = path
    End Sub

    ''' <summary>
    ''' Each read builds a new helper that holds only the path, so nothing is cached between calls.
    ''' </summary>
    Public ReadOnly Property Icons As FileIcon
        Get
            Return New FileIcon(_Path)
        End Get
    End Property

    Public ReadOnly Property GeneralInfo As GeneralInformation
        Get
            Return New GeneralInformation(_Path)
        End Get
    End Property

    Public Class GeneralInformation
        Private ReadOnly _Path As String

        Public Sub New(ByVal path As String)
            _Path = path
        End Sub

        ''' <summary>
        ''' True for a program file; a shortcut counts by its target.
        ''' </summary>
        Public ReadOnly Property IsApplication As Boolean
            Get
                Dim target As String = _Path
                ' A shortcut is judged by its target's extension; for example, "Tool.lnk" pointing
                ' at "run.exe" gives True.
                If target.ToLower.EndsWith(".lnk") Then target = New ShortcutLink(target).Path
                ' The match ignores case, and a path with no extension gives an empty extension
                ' and so False.
                Return {".exe", ".com", ".bat", ".cmd", ".msi"}.Contains(IO.Path.GetExtension(target).ToLower)
            End Get
        End Property
    End Class

    Public Class FileIcon
        Private ReadOnly _Path As String

        Public Sub New(ByVal path As String)
            _Path = path
        End Sub

        ''' <summary>
        ''' Maps the size choice to a square edge in pixels; any value not listed gets 32.
        ''' </summary>
        Private Shared Function PixelSize(ByVal size As Enumerations.FileIconSizes) As Integer
            Select Case size
                Case Enumerations.FileIconSizes.Small : Return 16
                Case Enumerations.FileIconSizes.Large : Return 32
                Case Enumerations.FileIconSizes.ExtraLarge : Return 48
                Case Enumerations.FileIconSizes.Jumbo : Return 256
                Case Else : Return 32
            End Select
        End Function

        ''' <summary>
        ''' The shell's icon of the file; with thumbnail set, an image file gives its own picture.
        ''' </summary>
        Public Function GetIconFrom(ByVal path As String, ByVal size As Enumerations.FileIconSizes, ByVal thumbnail As Boolean) As Icon
            Dim px As Integer = PixelSize(size)
            ' This uses the path argument, not _Path. Image.FromFile throws for a file that is not
            ' an image; the empty Catch then falls through to the shell icon.
            If thumbnail Then
                Try
                    Using img As Image = Image.FromFile(path), thumb As New Bitmap(img, px, px)
                        Return Icon.FromHandle(thumb.GetHicon())
                    End Using
                Catch ex As Exception
                End Try
            End If
            ' ExtractAssociatedIcon gives the shell's icon, and the Icon constructor picks the
            ' image in it closest to px by px.
            Return New Icon(Icon.ExtractAssociatedIcon(path), px, px)
        End Function

        Public Function GetIconImage(ByVal size As Enumerations.FileIconSizes) As Image
            ' Always asks for the plain icon, never a thumbnail, and stretches the bitmap to px by
            ' px.
            Return New Bitmap(GetIconFrom(_Path, size, False).ToBitmap(), PixelSize(size), PixelSize(size))
        End Function

        ''' <summary>
        ''' Same result as GetIconImage.
        ''' </summary>
        Public Function FileIcon(ByVal size As Enumerations.FileIconSizes) As Image
            Return GetIconImage(size)
        End Function

        ''' <summary>
        ''' An image file scaled to fit the size, keeping its aspect; other files give their icon.
        ''' </summary>
        Public Function GetThumbnail(ByVal size As Enumerations.FileIconSizes) As Image
            Dim px As Integer = PixelSize(size)
            Try
                Using img As Image = Image.FromFile(_Path)
                    ' Fits inside px by px without distortion; for example, an 800x400 image at
                    ' Large (32) has scale min(0.04, 0.08) = 0.04, which gives 32x16.
                    Dim scale As Double = Math.Min(px / img.Width, px / img.Height)
                    ' Math.Max keeps each side at least 1 pixel. For example, a 1000x10 image at
                    ' Small gives a height of 0.16, which rounds to 0 and becomes 1.
                    Return New Bitmap(img, Math.Max(1, CInt(img.Width * scale)), Math.Max(1, CInt(img.Height * scale)))
                End Using
            Catch ex As Exception
                Return GetIconImage(size)
            End Try
        End Function
    End Class
End Class
