' The lookups the code reads its own hidden strings through
' (StringResources.StringTable, Localization.ResourceAccess, MLangT). Nothing here recovers a
' hidden text: each lookup gives the id's own digits, and CreateCipher a plain AES instance.
Imports System.Security.Cryptography

Namespace Global.StringResources

    Friend NotInheritable Class StringTable

        Public Shared Function GetString(id As Integer) As String
            Return id.ToString()
        End Function

        Public Shared Function CreateCipher() As SymmetricAlgorithm
            Return Aes.Create()
        End Function

        ' LicenseChecker.vb calls the same lookups under these names.
        Public Shared Function WoDsE2nMhH(id As Integer) As String
            Return GetString(id)
        End Function

        Public Shared Function JUK3z0Xdgl() As SymmetricAlgorithm
            Return CreateCipher()
        End Function

        Public Shared Function V5pspZ50M0(data As Byte()) As Byte()
            Return FENTEDOR.BaseTools.Strings2.StringTable.TransformBytes(data)
        End Function

    End Class

End Namespace

Namespace Global.Localization

    Friend NotInheritable Class ResourceAccess

        Public Shared Function GetString(id As Integer) As String
            Return id.ToString()
        End Function

    End Class

End Namespace

Friend Module MLangT

    ''' <summary>
    ''' The language the messages are asked in.
    ''' </summary>
    Public Language As Integer

    Public Function GetMessage(id As Integer, langID As Integer) As String
        Return id.ToString()
    End Function

End Module
