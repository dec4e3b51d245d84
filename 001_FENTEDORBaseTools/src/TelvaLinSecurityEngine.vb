#Region "Imports"

Imports System.Security.Cryptography
Imports System.Text

#End Region

#Region "Namespace"

#End Region

#Region "TelvaLinSecurityEngine"

''' <summary>
''' Encrypts and decrypts strings with Rijndael, using the MD5 hash of a key string as the key and
''' Base64 as the text form. The ASCII and Unicode (U) variants must be paired consistently.
''' </summary>
Public Class TelvaLinSecurityEngine

#Region "Variables"

    ''' <summary>
    ''' Shared by all four methods, which is why each call reassigns Key and Mode before building
    ''' its transform.
    ''' </summary>
    Private mRijndael As Rijndael = Rijndael.Create()
    Private mHashProvider As New MD5CryptoServiceProvider()

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' MD5 always yields 16 bytes, so every key string becomes a 128-bit key. ASCII encoding turns
    ''' non-ASCII characters into '?' before hashing.
    ''' </summary>
    Private Function HashKey(_Key As String) As Byte()
        Return mHashProvider.ComputeHash(Encoding.ASCII.GetBytes(_Key))
    End Function 'HashKey

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' ASCII encoding replaces non-ASCII characters with '?', so they do not survive a round trip.
    ''' For example, 5 characters become 5 bytes, padded to one 16-byte block, giving 24 Base64
    ''' characters.
    ''' </summary>
    Public Function EncryptText(TextToEncrypt As String, Key As String) As String
        mRijndael.Key = HashKey(Key)
        mRijndael.Mode = CipherMode.ECB
        Dim data As Byte() = Encoding.ASCII.GetBytes(TextToEncrypt)
        Return Convert.ToBase64String(mRijndael.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
    End Function 'EncryptText

    ''' <summary>
    ''' Returns Nothing instead of throwing when the input is not valid Base64 or decryption fails,
    ''' for example on a padding error from a different key.
    ''' </summary>
    Public Function DecryptText(EncryptedText As String, Key As String) As String
        Dim result As String
        Try
            mRijndael.Key = HashKey(Key)
            mRijndael.Mode = CipherMode.ECB
            Dim data As Byte() = Convert.FromBase64String(EncryptedText)
            result = Encoding.ASCII.GetString(mRijndael.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
        Catch ex As Exception
            result = Nothing
        End Try
        Return result
    End Function 'DecryptText

    ''' <summary>
    ''' UTF-16 keeps every character. For example, 5 characters become 10 bytes, which is still one
    ''' 16-byte block and 24 Base64 characters.
    ''' </summary>
    Public Function EncryptTextU(TextToEncrypt As String, Key As String) As String
        mRijndael.Key = HashKey(Key)
        mRijndael.Mode = CipherMode.ECB
        Dim data As Byte() = Encoding.Unicode.GetBytes(TextToEncrypt)
        Return Convert.ToBase64String(mRijndael.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
    End Function 'EncryptTextU

    ''' <summary>
    ''' Must receive output of EncryptTextU; text from EncryptText would be decoded with the wrong
    ''' encoding. Any failure returns Nothing.
    ''' </summary>
    Public Function DecryptTextU(EncryptedText As String, Key As String) As String
        Dim result As String
        Try
            mRijndael.Key = HashKey(Key)
            mRijndael.Mode = CipherMode.ECB
            Dim data As Byte() = Convert.FromBase64String(EncryptedText)
            result = Encoding.Unicode.GetString(mRijndael.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
        Catch ex As Exception
            result = Nothing
        End Try
        Return result
    End Function 'DecryptTextU

#End Region

End Class 'TelvaLinSecurityEngine

#End Region

#Region "Namespace END"

#End Region
