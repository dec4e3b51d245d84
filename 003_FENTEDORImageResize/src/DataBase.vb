' The FENTEDOR.DataBase store the settings classes of mgir and mgirb save
' through: each record is a text file named after its key, kept in the running program's folder
' under the user's application-data folder; objects are stored as XML.
Imports System.IO
Imports System.Xml.Serialization

Namespace Global.FENTEDOR.DataBase

    Public NotInheritable Class Transactions

        Private Shared Function RecordPath(key As String) As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName, Application.ProductName, key & ".xml")
        End Function

        Public Shared Sub SaveOptions(key As String, text As String)
            Dim file As String = RecordPath(key)
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllText(file, text)
        End Sub

        ''' <summary>
        ''' An empty string when nothing was saved under the key.
        ''' </summary>
        Public Shared Function GetOptions(key As String) As String
            Dim file As String = RecordPath(key)
            If IO.File.Exists(file) Then Return IO.File.ReadAllText(file)
            Return ""
        End Function

    End Class

    Public NotInheritable Class Serialization

        Public Shared Function SerializeObject(obj As Object) As String
            Using writer As New StringWriter()
                Dim serializer As New XmlSerializer(obj.GetType())
                serializer.Serialize(writer, obj)
                Return writer.ToString()
            End Using
        End Function

        ''' <summary>
        ''' Reads text back as an object of the type of obj; text that is no such object throws.
        ''' Nothing saved yet (empty text): obj itself.
        ''' </summary>
        Public Shared Function DeserializeObject(Of T)(text As String, obj As T) As T
            If text = "" Then Return obj
            Using reader As New StringReader(text)
                Dim serializer As New XmlSerializer(obj.GetType())
                Return CType(serializer.Deserialize(reader), T)
            End Using
        End Function

    End Class

End Namespace
