' The texts and path tokens the output and move-original options are written with, and the
' defaults of new settings, used by frmMainBasic and ImageResizeSettings.
Public Module mduResources
    ' Output folder entries: the image's own folder, My Documents, My Pictures, the Desktop.
    Public Const Str_Text_SameFolder As String = "{FOLDER}"
    Public Const Str_Text_Documents As String = "{DOCUMENTS}"
    Public Const Str_Text_Images As String = "{PICTURES}"
    Public Const Str_Text_Desktop As String = "{DESKTOP}"
    ' Put between a file name and its number when the name is taken.
    Public Const Str_Text_UnderLine As String = "_"
    ' Tokens of the move-original paths.
    Public Const Var_ThisImage As String = "<PathOfSelectedFile>"
    Public Const Var_MyDocuments As String = "<MyDocuments>"
    Public Const Var_MyPictures As String = "<MyPictures>"
    Public Const Str_ImageFolder As String = "<ImageFolder>"
End Module

Public Module MakeDirectory
    Public Const DEFAULT_COLOR As String = "#FFFFFF"
    Public Const FONTNAME_WATERMARK As String = "Arial"
    Public Const FOLDER_TO_MOVE_ORIGINALS As String = "Originals"
End Module

''' <summary>
''' Which program version this build is: V23 reads saved settings and hands the Explorer menu
''' to resize.exe.
''' </summary>
Public Module MySoftware
    Public ReadOnly IsV23 As Boolean = True
End Module

''' <summary>
''' Colours as the settings store them: "#RRGGBB" text.
''' </summary>
Public NotInheritable Class ColorHelper

    Public Shared Function HEXtoColor(hex As String) As Color
        Return ColorTranslator.FromHtml(hex)
    End Function

    Public Shared Function ColorToHEX(c As Color) As String
        Return $"#{c.R:X2}{c.G:X2}{c.B:X2}"
    End Function

End Class
