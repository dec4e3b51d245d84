Imports FENTEDOR.BaseTools

' TripleDES and the Rijndael engine give the text back with the right password and fail as
' coded with a wrong one.
Public Class CryptoTests

    <Fact>
    Public Sub TripleDesAndEngineDecryptWithTheRightPasswordOnly()
        Dim des As New TripleDES("key-one")
        Dim secret = des.Encrypt("Größe 1920x1080")
        Assert.Equal("Größe 1920x1080", des.Decrypt(secret))
        Assert.Equal("Größe 1920x1080", New TripleDES().Decrypt(secret, "key-one"))
        Assert.Equal(secret, New TripleDES().Encrypt("Größe 1920x1080", "key-one"))
        Assert.Throws(Of System.Security.Cryptography.CryptographicException)(Function() des.Decrypt(secret, "key-two"))

        Dim engine As New TelvaLinSecurityEngine
        secret = engine.EncryptText("800x600", "key-one")
        Assert.Equal("800x600", engine.DecryptText(secret, "key-one"))
        Assert.Null(engine.DecryptText(secret, "key-two"))
    End Sub

End Class
