' Builds a machine code and a formatted license key from strings held in Strings2.StringTable.
' GetMachineCode runs under LockObject and joins six two-byte segments with a separator. Each
' segment comes from one identifier source when its flag is set. When the flag is clear, the
' segment comes from the code built so far, so later segments depend on earlier ones.
' GenerateLicenseKey prepares and may prepend KeyPrefix, encrypts the text with EncryptText, and
' formats the first 16 bytes of the result into a grouped key.
Option Strict Off
Option Explicit On

Imports FENTEDOR.BaseTools
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.ComponentModel

Namespace Global.Licensing
    Partial Friend Class ActivationLicenseProvider
        Inherits LicenseProvider

        ''' <summary>
        ''' Shared lock taken by GetMachineCode, so concurrent callers never interleave the
        ''' secret-key parsing with the segment building.
        ''' </summary>
        Friend Shared LockObject As Object = New Object

        ''' <summary>
        ''' Read by GenerateLicenseKey only after PrepareKeyPrefix has run, and prepended only when
        ''' it is non-empty.
        ''' </summary>
        Friend Shared KeyPrefix As String

        ''' <summary>
        ''' Used only when it is at least 29 characters long and the caller passes applySecret.
        ''' </summary>
        Private Shared _secretKey As String
        ''' <summary>
        ''' Set only by prefixed calls to GenerateLicenseKey, so it holds the last key that included
        ''' KeyPrefix.
        ''' </summary>
        Friend Shared CachedKey As String

        Friend Shared Function GetMachineCode(useIdentifier1 As Boolean, useIdentifier2 As Boolean, useIdentifier3 As Boolean, useIdentifier4 As Boolean, useIdentifier5 As Boolean, useIdentifier6 As Boolean, applySecret As Boolean) As String
            SyncLock LockObject
                ' The six flags go to ParseSecretKey before any of them is read below, so the
                ' secret key can take part in choosing which sources are used.
                If applySecret AndAlso _secretKey IsNot Nothing AndAlso _secretKey.Length >= 29 Then ParseSecretKey(_secretKey, useIdentifier1, useIdentifier2, useIdentifier3, useIdentifier4, useIdentifier5, useIdentifier6)
                Dim code As String = ""
                If useIdentifier5 Then
                    Dim sourceBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(GetIdentifier5()))
                    ' Bytes 3 and 11 of the transformed identifier become the first segment, both
                    ' formatted with the same table format string, followed by the separator.
                    code = sourceBytes(3).ToString(Strings2.StringTable.GetString(61070))
                    code = code & sourceBytes(11).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                Else
                    ' Without identifier 5, the code starts from a fixed table string, which the
                    ' fallback branches below then transform.
                    code = Strings2.StringTable.GetString(61078)
                End If
                If useIdentifier1 Then
                    Dim sourceBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(GetIdentifier1()))
                    code = code & sourceBytes(3).ToString(Strings2.StringTable.GetString(61070))
                    code = code & sourceBytes(11).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                Else
                    ' The fallback reads bytes 6 and 7 of the transformed partial code, so this
                    ' segment is still derived from the text built so far.
                    Dim codeBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(code))
                    code = code & codeBytes(6).ToString(Strings2.StringTable.GetString(61070))
                    code = code & codeBytes(7).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                End If
                If useIdentifier2 Then
                    Dim sourceBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(GetIdentifier2()))
                    code = code & sourceBytes(3).ToString(Strings2.StringTable.GetString(61070))
                    code = code & sourceBytes(11).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                Else
                    ' Each fallback picks a different byte pair (15/7, 2/14, 1/9, 6/8). Equal
                    ' partial codes therefore still give different segments at each position.
                    Dim codeBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(code))
                    code = code & codeBytes(15).ToString(Strings2.StringTable.GetString(61070))
                    code = code & codeBytes(7).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                End If
                If useIdentifier3 Then
                    Dim sourceBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(GetIdentifier3()))
                    code = code & sourceBytes(3).ToString(Strings2.StringTable.GetString(61070))
                    code = code & sourceBytes(11).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                Else
                    Dim codeBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(code))
                    code = code & codeBytes(2).ToString(Strings2.StringTable.GetString(61070))
                    code = code & codeBytes(14).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                End If
                If useIdentifier4 Then
                    Dim sourceBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(GetIdentifier4()))
                    code = code & sourceBytes(3).ToString(Strings2.StringTable.GetString(61070))
                    code = code & sourceBytes(11).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                Else
                    Dim codeBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(code))
                    code = code & codeBytes(1).ToString(Strings2.StringTable.GetString(61070))
                    code = code & codeBytes(9).ToString(Strings2.StringTable.GetString(61070)) & Strings2.StringTable.GetString(39236)
                End If
                ' The final segment has no trailing separator, so a full code has six segments and
                ' five separators.
                If useIdentifier6 Then
                    Dim sourceBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(GetIdentifier6()))
                    code = code & sourceBytes(3).ToString(Strings2.StringTable.GetString(61070))
                    code = code & sourceBytes(11).ToString(Strings2.StringTable.GetString(61070))
                Else
                    Dim codeBytes() As Byte = Strings2.StringTable.TransformBytes(System.Text.Encoding.Unicode.GetBytes(code))
                    code = code & codeBytes(6).ToString(Strings2.StringTable.GetString(61070))
                    code = code & codeBytes(8).ToString(Strings2.StringTable.GetString(61070))
                End If
                Return code
            End SyncLock
        End Function

        Friend Shared Function GenerateLicenseKey(usePrefix As Boolean) As String
            ' PrepareKeyPrefix must run before KeyPrefix is read, because the prefix check below
            ' depends on it.
            If usePrefix Then PrepareKeyPrefix()

            Dim key As String = Strings2.StringTable.GetString(61108)

            If usePrefix Then
                If KeyPrefix.Length > 0 Then key = KeyPrefix & key
            End If

            ' The fixed string, with or without the prefix, is encrypted with a fixed key and IV.
            ' The same input therefore always yields the same key.
            key = EncryptText(key)

            ' Each Base64 character encodes to two UTF-16 bytes, and its high byte is 0. Of the 16
            ' bytes taken, only the 8 at even indexes vary.
            Dim keyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(key)
            key = ""
            For index As Integer = 0 To 15
                key = key & keyBytes(index).ToString(Strings2.StringTable.GetString(61070))
            Next

            ' Fixed table strings wrap the hex body before the separators are added.
            key = Strings2.StringTable.GetString(61192) & key & Strings2.StringTable.GetString(61198)
            ' Each insert index applies to the string as already lengthened by earlier inserts, so
            ' these four calls must stay in this order.
            key = key.Insert(9, Strings2.StringTable.GetString(39236))
            key = key.Insert(14, Strings2.StringTable.GetString(39236))
            key = key.Insert(19, Strings2.StringTable.GetString(39236))
            key = key.Insert(24, Strings2.StringTable.GetString(39236))
            If usePrefix Then CachedKey = key
            Return key
        End Function

        ''' <summary>
        ''' NoInlining keeps this method as its own call frame. It encrypts Unicode text with the
        ''' cipher from CreateCipher in CBC mode and returns the ciphertext as Base64.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Friend Shared Function EncryptText(text As String) As String
            'Placeholder: 32-byte encryption key
            Dim key() As Byte = New Byte(31) {}
            'Placeholder: 16-byte initialization vector
            Dim iv() As Byte = New Byte(15) {}
            Dim cipher As SymmetricAlgorithm = Strings2.StringTable.CreateCipher()
            cipher.Mode = CipherMode.CBC
            Dim encryptor As ICryptoTransform = cipher.CreateEncryptor(key, iv)
            Dim memory As New MemoryStream()
            Dim crypto As New CryptoStream(memory, encryptor, CryptoStreamMode.Write)
            Dim data() As Byte = System.Text.Encoding.Unicode.GetBytes(text)
            crypto.Write(data, 0, data.Length)
            ' FlushFinalBlock writes the last block into the memory stream. Without it, ToArray
            ' would miss the final block.
            crypto.FlushFinalBlock()
            Dim result() As Byte = memory.ToArray()
            memory.Close()
            crypto.Close()
            Return Convert.ToBase64String(result)
        End Function

    End Class
End Namespace
