Imports System.IO
Imports System.Drawing.Imaging
' Class Convertor
' Last Update: 05-11-2021
Namespace Global.FENTEDOR.ImageTools
Public Class Compressor

    Public Shared Sub CompressAndSaveImage(ByVal img As Image, ByVal fileName As String, ByVal quality As Long)
        Dim imgEncoderParam = New EncoderParameters(1)
        ' Quality is passed as a Long, and JPEG quality runs from 0 to 100.
        imgEncoderParam.Param(0) = New EncoderParameter(Encoder.Quality, quality)
        img.Save(fileName, GetEncoderInfo("image/jpeg"), imgEncoderParam)
    End Sub
    ''' <summary>
    ''' Compress Image and Save ,Then Convert to Byte
    ''' </summary>
    Public Shared Function CompressAndSaveImageToByte(ByVal img As Image, ByVal fileName As String, ByVal quality As Long) As Byte()
        Dim imgEncoderParam = New EncoderParameters(1)
        imgEncoderParam.Param(0) = New EncoderParameter(Encoder.Quality, quality)
        img.Save(fileName, GetEncoderInfo("image/jpeg"), imgEncoderParam)
        ' The bytes are read from the file just written, so they are the encoded JPEG.
        Return FileIO.FileSystem.ReadAllBytes(fileName)
    End Function
    Public Shared Function Compress(ByVal img As Image, ByVal quality As Long) As Image
        ' Each call writes to its own uniquely named temp file.
        Dim namefile As String = Guid.NewGuid().ToString("N") & ".jpg"
        Dim tempPath = IO.Path.Combine(FileIO.SpecialDirectories.Temp, namefile)

        Dim imgEncoderParam = New EncoderParameters(1)
        imgEncoderParam.Param(0) = New EncoderParameter(Encoder.Quality, quality)
        img.Save(tempPath, GetEncoderInfo("image/jpeg"), imgEncoderParam)

        ' Reading the file back gives an image that carries the JPEG quality loss. The bytes are
        ' read whole, so the temp file can go at once.
        Dim compressed As Image = FENTEDOR.ImageTools.ImageCodes.LoadImage(tempPath)
        IO.File.Delete(tempPath)
        Return compressed
    End Function
    Private Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next
        ' MIME types are compared exactly and case-sensitively, and an unknown type throws.
        Throw New ArgumentOutOfRangeException(String.Format("'{0}' Not Support Yet", mimeType))
    End Function
End Class

Public Class Convertor

    'Variable Size Image Current           
    Private Shared ImagBuffer As MemoryStream = New MemoryStream()

    ' Byte Array Temporary Used
    Private Shared ByteTemp As Byte()

    ''' <summary>
    ''' Build Image from Byte
    ''' </summary>
    Public Shared Function ImageFromByte(obj As Byte()) As Image
        Try

            ByteTemp = obj

            ' The stream must stay open as long as the returned Image is used, so it is not
            ' disposed here.
            Dim ms As New MemoryStream(ByteTemp)

            ImageFromByte = System.Drawing.Image.FromStream(ms)

        Catch ex As Exception
            ' Nothing is returned when the bytes are not a decodable image.
            ImageFromByte = Nothing
        End Try
    End Function

    ''' <summary>
    ''' ImageToByte Create byte array with Image Type
    ''' </summary>
    Public Shared Function ByteFromImage(ByVal img As Image) As Byte()
        Try
            'initialise the variable size image buffer
            ImagBuffer = New MemoryStream
            img.Save(ImagBuffer, Imaging.ImageFormat.Png)

            'populate the byte array 
            ByteTemp = ImagBuffer.ToArray()
            ImagBuffer.Close()
            ByteFromImage = ByteTemp
        Catch ex As Exception
            ByteFromImage = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Create Stream from Image
    ''' </summary>
    Public Shared Function StreamFromImage(ByVal img As Image) As Stream
        Try
            ImagBuffer = New MemoryStream
            img.Save(ImagBuffer, Imaging.ImageFormat.Png)

            ' After Save the stream's position is at the end of the PNG data, so readers must
            ' seek to 0 first.
            StreamFromImage = ImagBuffer
        Catch ex As Exception
            StreamFromImage = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Create Base64 String with Input Image
    ''' </summary>
    Public Shared Function ImageToBase64String(ByVal image As Image, ByVal imageFormat As ImageFormat)
        Using ms As MemoryStream = New MemoryStream()
            image.Save(ms, imageFormat)

            ' ToArray copies only the bytes written.
            Dim base64String As String = Convert.ToBase64String(ms.ToArray())
            ms.Close()

            Return base64String
        End Using
    End Function
    ''' <summary>
    ''' Create Image with Input base64
    ''' </summary>
    Public Shared Function ImageFromBase64String(ByVal base64 As String)
        Dim resultImage As Image

        Try
            Dim bytes As Byte() = Convert.FromBase64String(base64)

            Using ms As MemoryStream = New MemoryStream(bytes)
                Using src As Image = Image.FromStream(ms)
                    resultImage = New Bitmap(src)
                End Using
                ms.Close()
                ImageFromBase64String = resultImage
            End Using

        Catch ex As Exception
            ImageFromBase64String = Nothing
        End Try
    End Function
    Public Shared Function ByteFromBase64(ByVal _str As String) As Byte()
        Dim byte1 As Byte()
        Try
            byte1 = Convert.FromBase64String(_str)
            ' Nothing is returned for null input or text that is not valid base64.
            ByteFromBase64 = byte1
        Catch ex As Exception : ByteFromBase64 = Nothing
        End Try
    End Function
    Public Shared Function Base64FromByte(ByVal _Byte As Byte())
        Dim str1 As String
        Try
            str1 = Convert.ToBase64String(_Byte)
            Base64FromByte = str1
        Catch ex As Exception
            ' Nothing is returned for a null array.
            Base64FromByte = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Create Image with input Path SVG 
    ''' </summary>
    ''' <param name="_path">Path SVG File</param>
    ''' <param name="Width">Width Output Image</param>
    Public Shared Function ImagreFromSvgFile(ByVal _path As String, ByVal Width As Integer) As Image
        Dim content = FileIO.FileSystem.ReadAllText(_path)

        Return ImageFromSvg(content, Width)
    End Function
    ''' <summary>
    ''' Create Image From SVG 
    ''' </summary>
    ''' <param name="_Content">Content SVG</param>
    ''' <param name="Width">Widht Output Image</param>
    Public Shared Function ImageFromSvg(ByVal _Content As String, ByVal Width As Integer) As Image
        Try
            Dim svgVectorImage = Svg.SvgDocument.FromSvg(Of Svg.SvgDocument)(_Content)
            Dim size = svgVectorImage.GetDimensions().ToSize

            ' A square drawing is drawn at Width by Width.
            If (size.Width = size.Height) Then
                Return svgVectorImage.Draw(Width, Width)
            Else
                Dim w = size.Width
                Dim h = size.Height

                If w > h Then
                    w = Width
                    ' Landscape: width becomes the requested Width and height keeps the aspect
                    ' ratio. The Double result is rounded on assignment, so 300x200 at Width
                    ' 100 gives 100x67.
                    h = (h * Width / size.Width)
                Else
                    h = Width
                    ' Portrait: the taller side gets Width, so 200x400 at Width 100 gives
                    ' 50x100.
                    w = (w * Width / size.Height)

                End If

                Return svgVectorImage.Draw(w, h)
            End If

        Catch ex As Exception : Debug.WriteLine(ex.Message) : Return Nothing : End Try
    End Function
End Class
End Namespace
