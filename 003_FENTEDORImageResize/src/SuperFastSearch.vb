' FENTEDOR.IndexEngine.SuperFastSearch: lists every file of a folder and
' of all its subfolders; folders that cannot be read are skipped.
Imports System.IO

Namespace Global.FENTEDOR.IndexEngine

    Public Class SuperFastSearch

        Public ReadOnly Property FoundFiles As New List(Of String)

        Public Sub Search(path As String)
            Try
                FoundFiles.AddRange(Directory.GetFiles(path))
                For Each folder As String In Directory.GetDirectories(path)
                    Search(folder)
                Next
            Catch ex As UnauthorizedAccessException
            Catch ex As IOException
            End Try
        End Sub

    End Class

End Namespace
