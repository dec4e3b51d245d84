' Loads an image from a file path or a byte array by handing the bytes to Convertor, and loads an
' SVG file at a given width through Convertor. An empty path returns Nothing before any file is
' read.
Namespace Global.FENTEDOR.ImageTools
Public Module ImageCodes
    Public Function LoadImage(_Path As String) As Image
        If _Path = "" Then Return Nothing
        Return Convertor.ImageFromByte(FileIO.FileSystem.ReadAllBytes(_Path))
    End Function

    Public Function LoadSvgImage(_Path As String, _width As Integer) As Image
        If _Path = "" Then Return Nothing
        Dim img = Convertor.ImagreFromSvgFile(_Path, _width)
        Return img

    End Function
    Public Function LoadImage(_Image As Byte()) As Image
        Return Convertor.ImageFromByte(_Image)
    End Function



End Module

' Codes is the name other files load images by: the same loader as ImageCodes.
Public Module Codes
    Public Function LoadImage(_Path As String) As Image
        Return ImageCodes.LoadImage(_Path)
    End Function
End Module
End Namespace
