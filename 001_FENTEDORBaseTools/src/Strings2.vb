' The string table the code reads its hidden strings through.
' Nothing here recovers a hidden text: GetString gives the id's own digits, GetFlag False,
' TransformBytes a SHA-256 hash of its input and CreateCipher a plain AES instance.
Imports System.Security.Cryptography

Namespace Strings2

    Public NotInheritable Class StringTable

        Public Shared Function GetString(id As Integer) As String
            Return id.ToString()
        End Function

        Public Shared Function GetFlag(id As Integer) As Boolean
            Return False
        End Function

        Public Shared Function TransformBytes(data As Byte()) As Byte()
            Using sha As SHA256 = SHA256.Create()
                Return sha.ComputeHash(data)
            End Using
        End Function

        Public Shared Function CreateCipher() As SymmetricAlgorithm
            Return Aes.Create()
        End Function

    End Class

End Namespace
