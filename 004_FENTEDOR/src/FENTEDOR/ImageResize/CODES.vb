' Holds one file path for the whole program, filled at startup from the first command-line
' argument.
Imports System.Windows.Forms
Namespace FENTEDOR.ImageResize
Public Module Codes
    Public FilePath As String = ""
End Module
End Namespace
