Imports FENTEDOR.BaseTools

Public Class SecurityTests

    ''' <summary>
    ''' A round trip with the same key returns the text, umlauts included; another key does not, and
    ''' empty text encrypts to empty.
    ''' </summary>
    <Fact>
    Public Sub EncryptThenDecryptGivesTheTextBackAndAnotherKeyDoesNot()
        Dim secret = Security.Encrypt("Größe 1920x1080", "key-one")
        Assert.NotEqual("Größe 1920x1080", secret)
        Assert.Equal("Größe 1920x1080", Security.Decrypt(secret, "key-one"))
        Assert.NotEqual("Größe 1920x1080", Security.Decrypt(secret, "key-two"))
        Assert.Equal("", Security.Encrypt("", "key-one"))
    End Sub

End Class
