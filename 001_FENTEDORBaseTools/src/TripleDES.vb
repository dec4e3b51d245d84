Imports System.ComponentModel

<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class TripleDES

#Region "Constructor"
    Shared Sub New()
        LicenseManager.Validate(GetType(TripleDES))
    End Sub

    ''' <summary>
    ''' Initialize a TripleDES object using the specified password.
    ''' </summary>
    ''' <param name="Password">The password to use.</param>
    Sub New(Optional ByVal Password As String = "DEFAULT_PASSWORD_PLACEHOLDER")
        MyBase.New()
        Me.Password = Password
    End Sub
#End Region

#Region "Declarations"
    Private _Key() As Byte
    Private _KeyString As String
#End Region

#Region "Properties"
    ''' <summary>
    ''' Gets the password hash for the password currently being used by the 
    ''' class instance to encrypt/decrypt data.
    ''' </summary>
    Public ReadOnly Property PasswordHash() As String
        Get
            Return Convert.ToBase64String(_Key)
        End Get
    End Property

    ''' <summary>
    ''' Gets/sets the password to use when encrypting/decrypting data.
    ''' </summary>
    Public Property Password() As String
        Get
            Dim x As New System.Text.UTF8Encoding
            Return _KeyString
        End Get
        Set(ByVal value As String)
            Dim x As New System.Text.UTF8Encoding
            '' Using MD5 to hash the key is not the best way to do this,
            '' but it's quick and easy, and who has more secure methods
            '' that they would recommend?
            Dim MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            _Key = MD5.ComputeHash(x.GetBytes(value))
            _KeyString = value
        End Set
    End Property
#End Region

#Region "Encrypt/Decrypt Methods"
    ''' <summary>
    ''' Encrypts the specified string using the 3DES algorithm.
    ''' </summary>
    ''' <param name="Message">The message to encrypt.</param>
    ''' <returns>The encrypted string.</returns>
    Public Function Encrypt(ByVal Message As String) As String
        Dim Buffer() As Byte
        Dim Results() As Byte
        Dim DesProvider As System.Security.Cryptography.TripleDESCryptoServiceProvider
        Dim Utf8 As New System.Text.UTF8Encoding
        Using MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Dim Key() As Byte = _Key

            DesProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider
            DesProvider.Key = Key
            DesProvider.Mode = System.Security.Cryptography.CipherMode.ECB
            DesProvider.Padding = System.Security.Cryptography.PaddingMode.PKCS7
            Using DesProvider
                Buffer = Utf8.GetBytes(Message)
                Try
                    Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = DesProvider.CreateEncryptor
                    Results = DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length)
                Finally
                    DesProvider.Clear()
                    MD5.Clear()
                End Try
            End Using
        End Using
        Return Convert.ToBase64String(Results)
    End Function

    Private Function ___Encrypt(ByVal Message As String, ByVal Pass As Byte()) As String
        Dim Buffer() As Byte
        Dim Results() As Byte
        Dim DesProvider As System.Security.Cryptography.TripleDESCryptoServiceProvider
        Dim Utf8 As New System.Text.UTF8Encoding
        Dim Key() As Byte

        Using MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Key = MD5.ComputeHash(Utf8.GetBytes(Utf8.GetString(Pass)))

            DesProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider
            DesProvider.Key = Key
            DesProvider.Mode = System.Security.Cryptography.CipherMode.ECB
            DesProvider.Padding = System.Security.Cryptography.PaddingMode.PKCS7
            Using DesProvider
                Buffer = Utf8.GetBytes(Message)
                Try
                    Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = DesProvider.CreateEncryptor
                    Results = DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length)
                Finally
                    DesProvider.Clear()
                    MD5.Clear()
                End Try
            End Using
        End Using
        Return Convert.ToBase64String(Results)
    End Function

    ''' <summary>
    ''' Encrypts the specified string using the 3DES algorithm 
    ''' and the specified password.
    ''' </summary>
    ''' <param name="Message">The message to encrypt.</param>
    ''' <param name="Password">The password to use.</param>
    ''' <returns>The encrypted string.</returns>
    Public Function Encrypt(ByVal Message As String, ByVal Password As String) As String
        Dim Buffer() As Byte
        Dim Results() As Byte
        Dim DesProvider As System.Security.Cryptography.TripleDESCryptoServiceProvider
        Dim Utf8 As New System.Text.UTF8Encoding
        Dim Key() As Byte

        Using MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Key = MD5.ComputeHash(Utf8.GetBytes(Password))

            DesProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider
            DesProvider.Key = Key
            DesProvider.Mode = System.Security.Cryptography.CipherMode.ECB
            DesProvider.Padding = System.Security.Cryptography.PaddingMode.PKCS7
            Using DesProvider
                Buffer = Utf8.GetBytes(Message)
                Try
                    Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = DesProvider.CreateEncryptor
                    Results = DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length)
                Finally
                    DesProvider.Clear()
                    MD5.Clear()
                End Try
            End Using
        End Using
        Return Convert.ToBase64String(Results)
    End Function

    ''' <summary>
    ''' Decrypts the specified string using the 3DES algorithm 
    ''' and the password specified when creating the class.
    ''' </summary>
    ''' <param name="Message">The message to decrypt.</param>
    ''' <returns>The decrypted string.</returns>
    Public Function Decrypt(ByVal Message As String) As String
        Dim Buffer() As Byte
        Dim Results() As Byte
        Dim DesProvider As System.Security.Cryptography.TripleDESCryptoServiceProvider
        Dim Utf8 As New System.Text.UTF8Encoding
        Using MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Dim Key() As Byte = _Key

            DesProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider
            DesProvider.Key = Key
            DesProvider.Mode = System.Security.Cryptography.CipherMode.ECB
            DesProvider.Padding = System.Security.Cryptography.PaddingMode.PKCS7
            Using DesProvider
                Buffer = Convert.FromBase64String(Message)
                Try
                    Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = DesProvider.CreateDecryptor
                    Results = DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length)
                Finally
                    DesProvider.Clear()
                    MD5.Clear()
                End Try
            End Using
        End Using

        Return Utf8.GetString(Results)
    End Function

    ''' <summary>
    ''' Decrypts the specified string using the 3DES algorithm and the specified 
    ''' password.
    ''' </summary>
    ''' <param name="Message">The message to decrypt.</param>
    ''' <returns>The decrypted string.</returns>
    Public Function Decrypt(ByVal Message As String, ByVal Password() As Byte) As String
        Dim Buffer() As Byte
        Dim Results() As Byte
        Dim DesProvider As System.Security.Cryptography.TripleDESCryptoServiceProvider
        Dim Utf8 As New System.Text.UTF8Encoding
        Dim Key() As Byte

        Using MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Key = MD5.ComputeHash(Utf8.GetBytes(Utf8.GetString(Password)))

            DesProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider
            DesProvider.Key = Key
            DesProvider.Mode = System.Security.Cryptography.CipherMode.ECB
            DesProvider.Padding = System.Security.Cryptography.PaddingMode.PKCS7
            Using DesProvider
                Buffer = Convert.FromBase64String(Message)
                Try
                    Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = DesProvider.CreateDecryptor
                    Results = DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length)
                Finally
                    DesProvider.Clear()
                    MD5.Clear()
                End Try
            End Using
        End Using

        Return Utf8.GetString(Results)
    End Function

    ''' <summary>
    ''' Decrypts the specified string using the 3DES algorithm and the 
    ''' specified password.
    ''' </summary>
    ''' <param name="Message">The message to decrypt.</param>
    ''' <returns>The decrypted string.</returns>
    Public Function Decrypt(ByVal Message As String, ByVal Password As String) As String
        Dim Buffer() As Byte
        Dim Results() As Byte
        Dim DesProvider As System.Security.Cryptography.TripleDESCryptoServiceProvider
        Dim Utf8 As New System.Text.UTF8Encoding
        Dim Key() As Byte

        Using MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Key = MD5.ComputeHash(Utf8.GetBytes(Password))

            DesProvider = New System.Security.Cryptography.TripleDESCryptoServiceProvider
            DesProvider.Key = Key
            DesProvider.Mode = System.Security.Cryptography.CipherMode.ECB
            DesProvider.Padding = System.Security.Cryptography.PaddingMode.PKCS7
            Using DesProvider
                Buffer = Convert.FromBase64String(Message)
                Try
                    Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = DesProvider.CreateDecryptor
                    Results = DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length)
                Finally
                    DesProvider.Clear()
                    MD5.Clear()
                End Try
            End Using
        End Using

        Return Utf8.GetString(Results)
    End Function
#End Region

End Class
