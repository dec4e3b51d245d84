' Holds the data types of a licence provider: a table of field names, a licence record that
' converts to and from an encrypted Base64 string, and a settings class that checks a signed
' binary blob. LicenseRecord.Encrypt turns the record's fields into alternating name and value
' tokens, encodes them as UTF-16 and encrypts them in CBC mode with a key and IV from the caller.
' TryDeserialize reverses those steps with the same key and IV and assigns each field it
' recognises. Both directions take their field names from LookupKeys, so writer and reader always
' agree on names. LicenseSettings carries default options and verifies a blob laid out as a length
' prefix, a signature and a payload.
Imports FENTEDOR.BaseTools
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
' The RSA key a licence is verified with (004's LicenseDefaults, 003's XmlRsaAlgorithm).
Imports LicenseMode = System.Security.Cryptography.RSACryptoServiceProvider

Namespace Global.Licensing
Partial Friend Class ActivationLicenseProvider
    Inherits LicenseProvider

#Region "Structures"

    ''' <summary>
    ''' Each name is read from the string table once, when the class is first used. ProductCodeKey
    ''' through NotesKey are the field names that LicenseRecord writes and matches in its payload.
    ''' </summary>
    Friend Class LookupKeys
        Friend Shared ProductNameKey As String = Strings2.StringTable.GetString(62318)
        Friend Shared ProductVersionKey As String = Strings2.StringTable.GetString(62364)
        Friend Shared LicenseFileKey As String = Strings2.StringTable.GetString(62380)
        Friend Shared ActivationKey As String = Strings2.StringTable.GetString(62430)
        Friend Shared ServerUrlKey As String = Strings2.StringTable.GetString(62470)
        Friend Shared ClientIdKey As String = Strings2.StringTable.GetString(62508)
        Friend Shared SessionTokenKey As String = Strings2.StringTable.GetString(62540)
        Friend Shared UserNameKey As String = Strings2.StringTable.GetString(62578)
        Friend Shared UserEmailKey As String = Strings2.StringTable.GetString(62620)
        Friend Shared CompanyKey As String = Strings2.StringTable.GetString(62662)
        Friend Shared ComputerNameKey As String = Strings2.StringTable.GetString(62700)
        Friend Shared OsVersionKey As String = Strings2.StringTable.GetString(62738)
        Friend Shared HardwareHashKey As String = Strings2.StringTable.GetString(62784)
        Friend Shared DefaultEditionKey As String = Strings2.StringTable.GetString(62818)
        Friend Shared TimestampKey As String = Strings2.StringTable.GetString(62880)
        Friend Shared ChecksumKey As String = Strings2.StringTable.GetString(62912)
        Friend Shared SignatureKey As String = Strings2.StringTable.GetString(62938)
        Friend Shared PublicKeyKey As String = Strings2.StringTable.GetString(62968)
        Friend Shared PrivateKeyKey As String = Strings2.StringTable.GetString(62992)
        Friend Shared CertificateKey As String = Strings2.StringTable.GetString(63030)
        Friend Shared ProxyHostKey As String = Strings2.StringTable.GetString(63062)
        Friend Shared ProxyPortKey As String = Strings2.StringTable.GetString(63104)
        Friend Shared ProxyUserKey As String = Strings2.StringTable.GetString(63140)
        Friend Shared ProxyPasswordKey As String = Strings2.StringTable.GetString(63178)
        Friend Shared RetryCountKey As String = Strings2.StringTable.GetString(63212)
        Friend Shared TimeoutKey As String = Strings2.StringTable.GetString(63248)
        Friend Shared ProductCodeKey As String = Strings2.StringTable.GetString(2828)
        Friend Shared LicenseTypeKey As String = Strings2.StringTable.GetString(2726)
        Friend Shared VersionKey As String = Strings2.StringTable.GetString(2816)
        Friend Shared RevisionKey As String = Strings2.StringTable.GetString(2738)
        Friend Shared MachineIdKey As String = Strings2.StringTable.GetString(2702)
        Friend Shared IssuedOnKey As String = Strings2.StringTable.GetString(2708)
        Friend Shared CheckedOnKey As String = Strings2.StringTable.GetString(2756)
        Friend Shared CustomerNameKey As String = Strings2.StringTable.GetString(2810)
        Friend Shared ExpiryDateKey As String = Strings2.StringTable.GetString(2798)
        Friend Shared IsValidKey As String = Strings2.StringTable.GetString(2720)
        Friend Shared CustomerEmailKey As String = Strings2.StringTable.GetString(2732)
        Friend Shared NotesKey As String = Strings2.StringTable.GetString(2762)
        Friend Shared LanguageKey As String = Strings2.StringTable.GetString(63276)
        Friend Shared ThemeKey As String = Strings2.StringTable.GetString(41182)
    End Class

    ''' <summary>
    ''' A licence record kept in memory; Encrypt and TryDeserialize convert it to and from an
    ''' encrypted Base64 string.
    ''' </summary>
    Friend Class LicenseRecord

#Region  "Properties"

        ''' <summary>
        ''' The date fields start at construction time, and ExpiryDate starts at a fixed past date.
        ''' TryDeserialize overwrites only the fields present in its input, so any field that is
        ''' absent keeps these defaults.
        ''' </summary>
        Friend IssuedOn As Date = Date.Now
        Friend CheckedOn As Date = Date.Now
        Friend ExpiryDate As Date = New Date(1700, 1, 1)
        Friend ProductCode As Integer
        Friend LicenseType As Integer
        Friend Version As Integer = 1
        Friend MachineId As ULong
        Friend Revision As Integer
        Friend CustomerName As String = ""
        Friend IsValid As Boolean = True
        Friend CustomerEmail As String = ""
        Friend Notes As String = ""
        ''' <summary>
        ''' Scratch buffer for Encrypt: it holds the plain token string while that string is built,
        ''' then the Base64 result.
        ''' </summary>
        Private _payload As String = ""

#End Region

#Region  "Methods"

        ''' <summary>
        ''' Decoding, decrypting and disposing of the streams all happen before the Try. A malformed
        ''' Base64 string, or a key, IV or padding that does not match, raises an exception to the
        ''' caller. Only a failure while the fields are parsed is turned into False.
        ''' </summary>
        Friend Function TryDeserialize(ByVal data As String, _
                             ByVal key As Byte(), _
                             ByVal iv As Byte()) As Boolean
            Dim encrypted As Byte() = Convert.FromBase64String(data)
            ' The cipher must be the same one Encrypt uses, in the same CBC mode, or
            ' FlushFinalBlock fails when it checks the padding.
            Dim cipher As SymmetricAlgorithm = Strings2.StringTable.CreateCipher()
            cipher.Mode = CipherMode.CBC
            Dim decryptor As ICryptoTransform = cipher.CreateDecryptor(key, iv)

            Dim stream As New MemoryStream
            Dim cryptoStream As New CryptoStream(stream, _
              decryptor, _
              CryptoStreamMode.Write)
            ' decrypt
            cryptoStream.Write(encrypted, 0, encrypted.Length)
            ' FlushFinalBlock decrypts and removes padding from the last block. Without it, the
            ' tail of the plaintext never reaches the MemoryStream.
            cryptoStream.FlushFinalBlock()

            Dim plain As Byte() = stream.ToArray
            stream.Close()
            cryptoStream.Close()

            ' Encoding.Unicode matches the UTF-16 bytes that Encrypt produces. A different
            ' encoding here would produce unreadable names that match no key.
            data = Encoding.Unicode.GetString(plain, 0, plain.Length)

            Try
                ' Tokens alternate as name, value, name, value. A value that contains '|' splits
                ' into extra tokens and shifts the pairing of every token after it.
                Dim parts As String() = data.Split("|"c)
                Dim index As Integer
                ' Integer division leaves out a trailing unpaired token. For example, with 5
                ' tokens index runs from 0 to 1, so pairs (0,1) and (2,3) are read and token 4 is
                ' ignored.
                For index = 0 To parts.Length \ 2 - 1
                    ' Names that match no key are skipped. If a name appears more than once, the
                    ' last value for it wins.
                    If parts(index * 2) = LookupKeys.ProductCodeKey Then
                        ' Convert.ToInt32 raises an exception on non-numeric text. The Catch turns
                        ' that into False, but the fields already assigned keep their new values.
                        ProductCode = ParseInt(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.LicenseTypeKey Then
                        LicenseType = ParseInt(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.VersionKey Then
                        Version = ParseInt(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.RevisionKey Then
                        Revision = ParseInt(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.MachineIdKey Then
                        MachineId = ParseULong(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.IssuedOnKey Then
                        IssuedOn = ParseDate(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.CheckedOnKey Then
                        CheckedOn = ParseDate(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.ExpiryDateKey Then
                        ExpiryDate = ParseDate(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.IsValidKey Then
                        IsValid = ParseBool(parts(index * 2 + 1))
                    ElseIf parts(index * 2) = LookupKeys.CustomerNameKey Then
                        CustomerName = parts(index * 2 + 1)
                    ElseIf parts(index * 2) = LookupKeys.CustomerEmailKey Then
                        CustomerEmail = parts(index * 2 + 1)
                    ElseIf parts(index * 2) = LookupKeys.NotesKey Then
                        Notes = parts(index * 2 + 1)
                    End If
                Next

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Returns True only when the text equals exactly the string table entry that AppendValue
        ''' writes for True. Any other text, including a differently cased form, gives False.
        ''' </summary>
        Friend Function ParseBool(ByVal text As String) As Boolean
            If text = Strings2.StringTable.GetString(10300) Then Return True

            Return False
        End Function

        Friend Function ParseInt(ByVal text As String) As Integer
            Return Convert.ToInt32(text)
        End Function

        Friend Function ParseULong(ByVal text As String) As ULong
            Return Convert.ToUInt64(text)
        End Function

        ''' <summary>
        ''' Reads fixed offsets: chars 0-3 are the year, 4-5 the month, 6-7 the day and, if present,
        ''' 8-9 the hour and 10-11 the minute. For example "202403151430" gives year 2024, month 03,
        ''' day 15, hour 14, minute 30. Seconds are always 0.
        ''' </summary>
        Friend Function ParseDate(ByVal text As String) As Date
            Dim year As String = text.Substring(0, 4)
            Dim month As String = text.Substring(4, 2)
            Dim day As String = text.Substring(6, 2)
            ' An 8-character date uses these string table entries as its hour and minute. Text
            ' longer than 8 but shorter than 12 characters makes Substring raise an exception.
            Dim hour As String = Strings2.StringTable.GetString(5450)
            Dim minute As String = Strings2.StringTable.GetString(10300)

            If text.Length > 8 Then
                hour = text.Substring(8, 2)
                minute = text.Substring(10, 2)
            End If

            ' Text that ends with this string table suffix is read as UTC and converted to local
            ' time. Any other text becomes a DateTime of unspecified kind.
            If text.EndsWith(Strings2.StringTable.GetString(63284)) Then
                Return New DateTime(Convert.ToInt32(year), Convert.ToInt32(month), Convert.ToInt32(day), _
                  Convert.ToInt32(hour), Convert.ToInt32(minute), _
                  0, DateTimeKind.Utc).ToLocalTime()
            Else
                Return New DateTime(Convert.ToInt32(year), Convert.ToInt32(month), Convert.ToInt32(day), _
                  Convert.ToInt32(hour), Convert.ToInt32(minute), 0)
            End If
        End Function

        ''' <summary>
        ''' Rebuilds the payload from scratch on each call, writing the fields in a fixed order.
        ''' TryDeserialize matches fields by name, so this order is not required for reading.
        ''' </summary>
        Friend Function Encrypt(ByVal key As Byte(), ByVal iv As Byte()) As String
            ' Clearing the buffer first also makes AppendField leave out the separator before the
            ' first name.
            _payload = ""

            AppendField(LookupKeys.ProductCodeKey)
            AppendValue(ProductCode)
            AppendField(LookupKeys.LicenseTypeKey)
            AppendValue(LicenseType)
            AppendField(LookupKeys.VersionKey)
            AppendValue(Version)
            AppendField(LookupKeys.RevisionKey)
            AppendValue(Revision)
            AppendField(LookupKeys.MachineIdKey)
            AppendValue(MachineId)
            AppendField(LookupKeys.IssuedOnKey)
            AppendValue(IssuedOn)
            AppendField(LookupKeys.CheckedOnKey)
            AppendValue(CheckedOn)
            AppendField(LookupKeys.ExpiryDateKey)
            AppendValue(ExpiryDate)
            AppendField(LookupKeys.IsValidKey)
            AppendValue(IsValid)
            AppendField(LookupKeys.CustomerNameKey)
            AppendValue(CustomerName)
            AppendField(LookupKeys.CustomerEmailKey)
            AppendValue(CustomerEmail)
            AppendField(LookupKeys.NotesKey)
            AppendValue(Notes)

            ' The same UTF-16 encoding that TryDeserialize decodes with.
            Dim bytes As Byte() = Encoding.Unicode.GetBytes(_payload)

            Dim cipher As SymmetricAlgorithm = Strings2.StringTable.CreateCipher()
            cipher.Mode = CipherMode.CBC
            Dim encryptor As ICryptoTransform = cipher.CreateEncryptor(key, iv)

            ' encrypt to stream
            Dim stream As New MemoryStream
            Dim cryptoStream As New CryptoStream(stream, encryptor, _
              CryptoStreamMode.Write)

            cryptoStream.Write(bytes, 0, bytes.Length)
            ' FlushFinalBlock pads and writes the final block. The bytes are copied out with
            ' ToArray before either stream is closed.
            cryptoStream.FlushFinalBlock()

            Dim encrypted As Byte() = stream.ToArray
            stream.Close()
            cryptoStream.Close()

            _payload = Convert.ToBase64String(encrypted)

            Return _payload
        End Function

        ''' <summary>
        ''' Puts a separator before each name except the first, so the string never starts with a
        ''' separator.
        ''' </summary>
        Friend Sub AppendField(ByVal name As String)
            If _payload.Length > 0 Then
                _payload &= Strings2.StringTable.GetString(7118)
            End If
            _payload &= name
        End Sub

        ''' <summary>
        ''' Always puts a separator before the value, so every name is followed by exactly one value
        ''' token.
        ''' </summary>
        Friend Sub AppendValue(ByVal value As Object)
            _payload &= Strings2.StringTable.GetString(7118)
            ' The check picks a format by the runtime type of the boxed value: Integer, Date,
            ' ULong (MachineId), String or Boolean. Any other type raises an exception, so a new
            ' record field needs a branch here.
            If TypeOf (value) Is Integer Then
                _payload &= CType(value, Integer).ToString
            ElseIf TypeOf (value) Is Date Then
                ' Joins year, month, day, hour and minute with no separators and drops the
                ' seconds. ParseDate can read the result back only if these formats give a
                ' four-character year and two characters for each other part.
                _payload &= CType(value, Date).Year.ToString(Strings2.StringTable.GetString(63294)) & _
                             CType(value, Date).Month.ToString(Strings2.StringTable.GetString(63302)) & _
                             CType(value, Date).Day.ToString(Strings2.StringTable.GetString(63302)) & _
                             CType(value, Date).Hour.ToString(Strings2.StringTable.GetString(63302)) & _
                             CType(value, Date).Minute.ToString(Strings2.StringTable.GetString(63302))
            ElseIf TypeOf (value) Is ULong Then
                _payload &= CType(value, ULong).ToString
            ElseIf TypeOf (value) Is String Then
                _payload &= CType(value, String).ToString
            ElseIf TypeOf (value) Is Boolean Then
                ' True is written as the exact entry that ParseBool tests for, so a Boolean value
                ' survives the round trip.
                If CType(value, Boolean) = True Then
                    _payload &= Strings2.StringTable.GetString(10300)
                Else
                    _payload &= Strings2.StringTable.GetString(5450)
                End If
            Else
                Throw New Exception(Strings2.StringTable.GetString(63310))
            End If
        End Sub

#End Region

    End Class

    Partial Friend Class LicenseSettings

#Region  "Properties"

        Friend SerialNumber As String = ""
        ''' <summary>
        ''' ArrayList and Hashtable fields are created per instance, so separate LicenseSettings
        ''' objects do not share them.
        ''' </summary>
        Friend FeatureList As New ArrayList
        Friend ShowNag As Boolean = True
        Friend AllowTrial As Boolean = True
        Friend AllowOffline As Boolean
        Friend ShowSplash As Boolean
        Friend AllowEdit As Boolean
        Friend LicenseText As String = ""
        Friend SupportUrl As String = ""
        Friend AllowExport As Boolean
        Friend AllowImport As Boolean
        Friend AllowPrint As Boolean = True
        Friend AllowSave As Boolean
        Friend AllowShare As Boolean
        Friend ShowBanner As Boolean = True
        Friend ShowWatermark As Boolean
        Friend AllowUpdates As Boolean
        Friend AllowPlugins As Boolean
        Friend ContactName As String = ""
        Friend ShowAbout As Boolean = True
        Friend AllowReports As Boolean
        Friend AllowScripting As Boolean
        Friend DisplayFormat As String = Strings2.StringTable.GetString(63346)
        Friend ShowTimer As Boolean
        Friend TrialDays As Integer = 28
        ''' <summary>
        ''' The default edition is copied from the lookup table when the object is constructed.
        ''' </summary>
        Friend DefaultEdition As String = _
          LookupKeys.DefaultEditionKey
        Friend MaxUsers As Integer = 5
        Friend MaxSessions As Integer
        Friend AllowNetwork As Boolean
        Friend AllowLogging As Boolean
        Friend GraceDays As Integer = 31
        Friend ShowExpiry As Boolean
        ''' <summary>
        ''' Set from the clock when the object is constructed, one day after that moment.
        ''' </summary>
        Friend NextCheck As Date = _
          Date.Now.AddDays(1)
        Friend AllowRenew As Boolean
        Friend RetryCount As Integer = 20
        Friend AllowRestore As Boolean
        Friend WarnDays As Integer = 10
        Friend AllowBackup As Boolean
        Friend CheckInterval As Integer = 60
        Friend AllowSync As Boolean
        Friend Level As Integer = 1
        Friend AllowExtend As Boolean
        Friend AllowAuto As Boolean = True
        Friend AllowRemote As Boolean = True
        Friend AllowDebug As Boolean = True
        Friend AllowTelemetry As Boolean = True
        Friend AllowHelp As Boolean = True
        Friend AllowCustomize As Boolean = True
        Friend AllowLocalize As Boolean = True
        Friend AllowHistory As Boolean = True
        Friend AllowFavorites As Boolean = True
        Friend AllowTheme As Boolean = True
        Friend AllowTemplates As Boolean = True
        Friend AllowMacros As Boolean = True
        Friend AllowAccessibility As Boolean = True
        Friend AllowWizard As Boolean = True
        Friend AllowTour As Boolean = True
        Friend AllowFeedback As Boolean = True
        Friend BuyUrl As String = _
          Strings2.StringTable.GetString(63364)
        Friend RenewUrl As String = _
          Strings2.StringTable.GetString(63676)
        Friend ActivateUrl As String = _
          Strings2.StringTable.GetString(63898)
        Friend DeactivateUrl As String = _
          Strings2.StringTable.GetString(64326)
        Friend ValidateUrl As String = _
          Strings2.StringTable.GetString(64596)
        Friend PurchaseUrl As String = _
          Strings2.StringTable.GetString(64770)
        Friend SupportEmail As String = _
          Strings2.StringTable.GetString(65104)
        Friend SalesEmail As String = _
          Strings2.StringTable.GetString(65158)
        Friend WebsiteUrl As String = _
          Strings2.StringTable.GetString(65320)
        Friend ForumUrl As String = _
          Strings2.StringTable.GetString(65512)
        Friend DocsUrl As String = _
          Strings2.StringTable.GetString(65698)
        Friend AllowOffer As Boolean = True
        Friend RenewDays As Integer = 90
        Friend ErrorMessage As String = ""
        Friend HelpText As String = _
          Strings2.StringTable.GetString(65808)
        Friend Cache As New Hashtable
        ''' <summary>
        ''' Shared by every LicenseSettings instance. No shown code assigns it.
        ''' </summary>
        Friend Shared Instance As LicenseMode

#End Region

#Region  "Functions"

        ''' <summary>
        ''' Expects the blob to hold an Int32 length, that many signature bytes, and then the
        ''' payload. For example, a 300-byte blob with prefix 256 gives a 256-byte signature and a
        ''' 300 - 4 - 256 = 40-byte payload.
        ''' </summary>
        Friend Function VerifySignature(ByVal data As Byte()) As Boolean
            Try
                Dim stream As New MemoryStream(data)
                Dim reader As New BinaryReader(stream)
                stream.Position = 0
                ' BinaryReader reads the Int32 little-endian. A negative length raises an
                ' exception, which the Catch turns into False.
                Dim signature As Byte() = reader.ReadBytes(reader.ReadInt32)
                Dim payload As Byte() = _
                  reader.ReadBytes(CInt(stream.Length - 4 - signature.Length))
                reader.Close()
                ' VerifyData decides the result. Only a True result lets control reach the final
                ' Return True.
                If VerifyData( _
                  GetKey(Strings2.StringTable.GetString(60210), 2048), _
                    payload, signature) = True Then
                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads a chunk prefixed by one length byte, so a chunk can be at most 255 bytes. Offset
        ''' comes back pointing just past the chunk. For example, if buffer(offset) is 3, the three
        ''' bytes after it are copied and offset grows by 4. A length byte of 0 gives an empty array
        ''' and moves offset by 1.
        ''' </summary>
        Private Shared Function ReadChunk(ByRef offset As Integer, ByVal buffer As Byte()) As Byte()
            Dim chunk As Byte() = New Byte(buffer(offset) - 1) {}
            Array.Copy(buffer, offset + 1, chunk, 0, chunk.Length)
            offset = offset + 1 + chunk.Length
            Return chunk
        End Function

#End Region

    End Class

#End Region

End Class
End Namespace
