''' <summary>
''' Top of an Item tree whose only child directory is a new ThisPCItem. It has no image, ignores any
''' image assigned to it, and gives Nothing as its file list rather than an empty one.
''' </summary>
Public Class RootItem
    Inherits Item

    Public Overrides Function GetDirectories() As List(Of Item)
        Dim _res = New List(Of Item)
        _res.Add(New ThisPCItem)
        Return _res
    End Function
    Public Overrides Property Image As Image
        Get
            Return Nothing
        End Get
        Set(value As Image)

        End Set
    End Property


    Public Overrides Function GetFilesSystemInfo() As List(Of CustomFileInfo)


        Return Nothing
    End Function


End Class
