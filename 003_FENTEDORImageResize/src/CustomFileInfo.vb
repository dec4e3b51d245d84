''' <summary>
''' Holds one listing entry's image, path, name and type, plus optional dates and size that stay
''' Nothing when unset.
''' </summary>
Public Class CustomFileInfo
    Inherits FileEntryBase

    Public Property Image() As Image
    Public Property FullName() As String
    Public Property Name() As String
    Public Property Type() As FileType
    Public Property TypeName() As String
    Public Property DateModified() As Date?
    Public Property DateCreated() As Date?
    Public Property Size() As Long?

End Class
