' Produces resized, padded, cropped or measured copies of images with GDI+. Each ResizeImage
' overload first works out a target size. That is either the source scaled by the smaller of its
' two axis ratios, so it fits inside the box, or the box itself when aspect is not kept. It then
' draws the source bicubically into a new Bitmap of that size. AlignImageForIcon centers a
' non-square image on a transparent square canvas, and its Size overload passes that square on to
' ResizeImage. GetImageSize decodes without validating image data and reports failure as a 0×0
' Size.
Imports FENTEDOR.CodeBase
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace Global.FENTEDOR.ImageTools
Public Class ResizeClass

    Public Shared Function ResizeImage(ByVal image As Image, ByVal size As Size, Optional preserveAspectRatio As Boolean = True) As Image
        If image Is Nothing Then Return Nothing

        Dim newwidth As Integer
        Dim newheight As Integer
        If preserveAspectRatio Then
            Dim originalwidth As Integer = image.Width
            Dim originalheight As Integer = image.Height
            Dim percentwidth As Single = CSng(size.Width) / CSng(originalwidth)
            Dim percentheight As Single = CSng(size.Height) / CSng(originalheight)
            ' Taking the smaller ratio fits the whole image inside the box. For example, 400×200
            ' into 100×100 gives ratios of 0.25 and 0.5, so 0.25 is used and the result is 100×50.
            ' Small images are enlarged the same way: 50×50 into 100×100 becomes 100×100.
            Dim percent As Single = If(percentheight < percentwidth, percentheight, percentwidth)
            newwidth = Math.Max(1, CInt(originalwidth * percent))
            ' An axis that rounds to 0 is kept at 1, as the Bitmap constructor throws on 0. 1000×1
            ' into 100×100 gives a height of 0.1, which rounds to 0.
            newheight = Math.Max(1, CInt(originalheight * percent))
        Else
            newwidth = size.Width
            newheight = size.Height
        End If
        ' A Bitmap made from a width and height is 32-bit ARGB, so transparent parts of the source
        ' stay transparent in the result.
        Dim newimage As Image = New Bitmap(newwidth, newheight)
        Using graphicshandle As Graphics = Graphics.FromImage(newimage)
            graphicshandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            ' This overload of DrawImage stretches the whole source into the newwidth × newheight
            ' rectangle.
            graphicshandle.DrawImage(image, 0, 0, newwidth, newheight)
        End Using
        Return newimage
    End Function


    ''' <summary>
    ''' Uses the same fit rule as the Size overload, but the computed axes are not raised to 1. An
    ''' axis that rounds to 0 therefore reaches the Bitmap constructor as 0, and the constructor
    ''' throws.
    ''' </summary>
    Public Shared Function ResizeImage(ByVal image As Image, ByVal size As SizeF, Optional preserveAspectRatio As Boolean = True) As Image
        If image Is Nothing Then Return Nothing

        Dim newwidth As Integer
        Dim newheight As Integer
        If preserveAspectRatio Then
            Dim originalwidth As Integer = image.Width
            Dim originalheight As Integer = image.Height
            Dim percentwidth As Single = CSng(size.Width) / originalwidth
            Dim percentheight As Single = CSng(size.Height) / originalheight
            Dim percent As Single = If(percentheight < percentwidth, percentheight, percentwidth)
            ' CInt rounds halves to even, so a scaled width of 50.5 becomes 50 and 51.5 becomes
            ' 52.
            newwidth = CInt(originalwidth * percent)
            newheight = CInt(originalheight * percent)
        Else
            ' The SizeF components are rounded the same way: 99.5 becomes 100, and 100.5 also
            ' becomes 100.
            newwidth = CInt(size.Width)
            newheight = CInt(size.Height)
        End If
        Dim newimage As Image = New Bitmap(newwidth, newheight)
        Using graphicshandle As Graphics = Graphics.FromImage(newimage)
            graphicshandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graphicshandle.DrawImage(image, 0, 0, newwidth, newheight)
        End Using
        Return newimage
    End Function

    Public Shared Function ResizeImage(ByVal imagePath As String, ByVal size As Size, Optional preserveAspectRatio As Boolean = True) As Image

        ' The path is read through ImageCodes.LoadImage; an empty path gives Nothing, which is
        ' passed straight back.
        Dim newimage As Image = ImageCodes.LoadImage(imagePath)
        If newimage Is Nothing Then Return Nothing

        Dim newwidth As Integer
        Dim newheight As Integer
        If preserveAspectRatio Then
            Dim originalwidth As Integer = newimage.Width
            Dim originalheight As Integer = newimage.Height
            Dim percentwidth As Single = CSng(size.Width) / CSng(originalwidth)
            Dim percentheight As Single = CSng(size.Height) / CSng(originalheight)
            Dim percent As Single = If(percentheight < percentwidth, percentheight, percentwidth)
            ' Same fit rule as the first overload, but without the floor of 1.
            newwidth = CInt(originalwidth * percent)
            newheight = CInt(originalheight * percent)
        Else
            newwidth = size.Width
            newheight = size.Height
        End If

        Dim resizedimage As Image = New Bitmap(newwidth, newheight)
        Using graphicshandle As Graphics = Graphics.FromImage(resizedimage)
            graphicshandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graphicshandle.DrawImage(newimage, 0, 0, newwidth, newheight)
        End Using
        Return resizedimage
    End Function

    Public Shared Function AlignImageForIcon(_SvgFile As Image) As Image
        If _SvgFile Is Nothing Then Return Nothing
        ' The canvas side is the longer dimension, and the shorter one is centered with
        ' transparent margins. A 60×100 image gives a 100×100 canvas with the image drawn from x =
        ' 20. A square image is returned as the same object, not as a copy.
        If _SvgFile.Width < _SvgFile.Height Then
            Dim _bmp = New Bitmap(_SvgFile.Height, _SvgFile.Height)

            Dim _g = Graphics.FromImage(_bmp)
            ' The / operator returns a Double, so an odd difference gives a half-pixel offset,
            ' such as 19.5 for a 61×100 image.
            Dim _x = (_SvgFile.Height - _SvgFile.Width) / 2

            _g.DrawImage(_SvgFile, New RectangleF(_x, 0, _SvgFile.Width, _SvgFile.Height), New RectangleF(0, 0, _SvgFile.Width, _SvgFile.Height), GraphicsUnit.Pixel)
            _g.Dispose()
            _SvgFile = _bmp
        ElseIf _SvgFile.Width > _SvgFile.Height Then
            Dim _bmp = New Bitmap(_SvgFile.Width, _SvgFile.Width)

            Dim _g = Graphics.FromImage(_bmp)
            Dim _y = (_SvgFile.Width - _SvgFile.Height) / 2
            _g.DrawImage(_SvgFile, New RectangleF(0, _y, _SvgFile.Width, _SvgFile.Height), New RectangleF(0, 0, _SvgFile.Width, _SvgFile.Height), GraphicsUnit.Pixel)
            _g.Dispose()
            _SvgFile = _bmp
        End If
        Return _SvgFile
    End Function

    Public Shared Function AlignImageForIcon(_SvgFile As Image, _size As Size) As Image
        If _SvgFile Is Nothing Then Return _SvgFile
        If _SvgFile.Width < _SvgFile.Height Then
            Dim _bmp = New Bitmap(_SvgFile.Height, _SvgFile.Height)

            Dim _g = Graphics.FromImage(_bmp)
            Dim _x = (_SvgFile.Height - _SvgFile.Width) / 2

            _g.DrawImage(_SvgFile, New RectangleF(_x, 0, _SvgFile.Width, _SvgFile.Height), New RectangleF(0, 0, _SvgFile.Width, _SvgFile.Height), GraphicsUnit.Pixel)
            _g.Dispose()
            _SvgFile = _bmp
        ElseIf _SvgFile.Width > _SvgFile.Height Then
            Dim _bmp = New Bitmap(_SvgFile.Width, _SvgFile.Width)

            Dim _g = Graphics.FromImage(_bmp)
            Dim _y = (_SvgFile.Width - _SvgFile.Height) / 2
            _g.DrawImage(_SvgFile, New RectangleF(0, _y, _SvgFile.Width, _SvgFile.Height), New RectangleF(0, 0, _SvgFile.Width, _SvgFile.Height), GraphicsUnit.Pixel)
            _g.Dispose()
            _SvgFile = _bmp
        End If

        ' Padding first makes the image square, so the aspect-preserving resize yields a square
        ' whose side is the smaller side of _size. For example, 100×60 into 64×32 is padded to
        ' 100×100 and then resized to 32×32.
        Return ResizeImage(_SvgFile, _size)
    End Function

#Region "Cropp"
    ''' <summary>Image croping 1</summary>
    ''' <param name="_nImage">image</param>
    ''' <param name="_x">x</param>
    ''' <param name="_y">y</param>
    ''' <param name="_w">width</param>
    ''' <param name="_h">height</param>
    ''' <returns>cropped image</returns>
    Public Shared Function CropImage(_nImage As Image, _x%, _y%, _w%, _h%) As Image
        ' The output has the size of the region. Any part of the region outside the source
        ' stays transparent.
        Dim _nCropedImage As New Bitmap(_w, _h)
        With Graphics.FromImage(_nCropedImage)
            ' The source and destination rectangles are the same size, so the region is copied
            ' pixel for pixel without scaling.
            .DrawImage(_nImage, New Rectangle(0, 0, _w, _h), New Rectangle(_x, _y, _w, _h), GraphicsUnit.Pixel)
            .Dispose()
        End With
        Return _nCropedImage
    End Function

    ''' <summary>Image croping 2</summary>
    ''' <param name="_nImage">image</param>
    ''' <param name="_loc">Location</param>
    ''' <param name="_size">size</param>
    ''' <returns>cropped image</returns>
    Public Shared Function CropImage(_nImage As Image, _loc As Point, _size As Size) As Image

        ' Makes the same copy as the other overload, with the region given as a Point and a Size.
        ' A zero width or height makes the Bitmap constructor throw.
        Dim _nCropedImage As New Bitmap(_size.Width, _size.Height)
        With Graphics.FromImage(_nCropedImage)
            .DrawImage(_nImage, New Rectangle(0, 0, _size.Width, _size.Height), New Rectangle(_loc.X, _loc.Y, _size.Width, _size.Height), GraphicsUnit.Pixel)
            .Dispose()
        End With
        Return _nCropedImage
    End Function


#End Region

    Public Overloads Shared Function GetImageSize(_img As Byte()) As Size
        Try
            Dim _newImage As MemoryStream = New MemoryStream(_img)

            ' The two False arguments skip embedded color management and image-data validation.
            ' Only the Size is taken from the decoded image, which Using then disposes.
            Using _decoded As Image = Image.FromStream(_newImage, False, False)
                Return _decoded.Size
            End Using
        Catch ex As Exception
            ' Any failure, from a null array to bytes that cannot be decoded, returns an empty 0×0
            ' Size that callers can test for.
            Return New Size()
        End Try
    End Function

    Public Overloads Shared Function GetImageSize(_ImgPath As String) As Size
        Try
            ' The file is read inside Try, so a missing or unreadable file also gives 0×0.
            Dim _img = FileIO.FileSystem.ReadAllBytes(_ImgPath)
            Dim _newImage As MemoryStream = New MemoryStream(_img)

            Using _decoded As Image = Image.FromStream(_newImage, False, False)
                Return _decoded.Size
            End Using
        Catch ex As Exception
            Return New Size()
        End Try
    End Function

End Class

' Resize is the name other files resize images by: the same functions as ResizeClass.
Public Class Resize
    Inherits ResizeClass
End Class
End Namespace
