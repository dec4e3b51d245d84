' Represents a folder node whose children are its visible subfolders, each wrapped in a new
' DirectoryItem so a tree can be expanded one level at a time. The path goes to the base Item
' constructor. This class overrides how children are listed and how a display name comes from the
' path. Setting ShowRoot makes the node return only itself as a child instead of reading the disk.
Imports System.IO

Public Class DirectoryItem
    Inherits Item

    Public Sub New(ByVal fullName As String)
        MyBase.New(fullName)
    End Sub
    Private _showRoot As Boolean = False

    Public Property ShowRoot() As Boolean
        Get
            Return _showRoot
        End Get
        Set(ByVal value As Boolean)
            _showRoot = value
        End Set
    End Property

    Public Overrides Function GetDirectories() As List(Of Item)

        Dim result As List(Of Item) = New List(Of Item)(10)

        ' The single child is a fresh copy of this folder, and that copy keeps the default
        ' ShowRoot of False.
        If ShowRoot Then
            result.Add(New DirectoryItem(FullName))
        Else

            ' Any error while listing, such as access denied, is swallowed, and whatever children
            ' were gathered so far are returned.
            Try
                If Directory.Exists(FullName) Then
                    Dim directories As String() = Directory.GetDirectories(FullName)
                    For Each subDirectory As String In directories

                        ' Bitwise test on the attribute flags, so hidden subfolders are skipped.
                        If Not (File.GetAttributes(subDirectory) And FileAttributes.Hidden) = FileAttributes.Hidden Then
                            result.Add(New DirectoryItem(subDirectory))
                        End If
                    Next
                End If

            Catch

            Finally
            End Try

        End If


        Return result
    End Function


    Protected Overrides Function GetDirectoryName(ByVal fullName As String) As String
        ' Takes the last path segment, for example C:\Users\Photos gives Photos.
        Return Path.GetFileName(fullName)
    End Function

End Class
