' Holds the state of an activation-based license provider and moves it to and from an encrypted
' text form. ClientState writes its fields as alternating name and value tokens, encrypts the
' UTF-16 bytes with a CBC-mode symmetric cipher and returns Base64. TryLoad reverses those steps
' and assigns each recognized value back to its field. LicenseStrings supplies the field names
' that both directions compare against, so saved text reloads only while those names, the key and
' the IV stay the same. LicenseSettings carries configuration defaults and checks a signed binary
' package against a key built by CreateRsaKey.
Imports CryptoHost.CryptoProvider
Imports System.Management
Imports System.Security.Cryptography

Namespace Licensing

    Partial Friend Class ActivationLicenseProvider
        Inherits System.ComponentModel.LicenseProvider

        Partial Friend Class LicenseStrings

            ''' <summary>
            ''' Each shared string is resolved once, when the type is first used, by calling
            ''' GetString2 with a fixed numeric argument. The fields ending in Key are the field
            ''' names that Save writes and TryLoad matches, so changing one makes earlier saved data
            ''' lose that field on reload.
            ''' </summary>
            Friend Shared ConstantText01 As String = GetString2(8580)
            Friend Shared ConstantText02 As String = GetString2(8626)
            Friend Shared ConstantText03 As String = GetString2(8642)
            Friend Shared ConstantText04 As String = GetString2(8692)
            Friend Shared ConstantText05 As String = GetString2(8732)
            Friend Shared ConstantText06 As String = GetString2(8770)
            Friend Shared ConstantText07 As String = GetString2(8802)
            Friend Shared ConstantText08 As String = GetString2(8840)
            Friend Shared ConstantText09 As String = GetString2(8882)
            Friend Shared ConstantText10 As String = GetString2(8924)
            Friend Shared ConstantText11 As String = GetString2(8962)
            Friend Shared ConstantText12 As String = GetString2(9000)
            Friend Shared ConstantText13 As String = GetString2(9046)
            Friend Shared ProductNameKey As String = GetString2(9080)
            Friend Shared ConstantText14 As String = GetString2(9142)
            Friend Shared ConstantText15 As String = GetString2(9174)
            Friend Shared ConstantText16 As String = GetString2(9200)
            Friend Shared ConstantText17 As String = GetString2(9230)
            Friend Shared ConstantText18 As String = GetString2(9254)
            Friend Shared ConstantText19 As String = GetString2(9292)
            Friend Shared ConstantText20 As String = GetString2(9324)
            Friend Shared ConstantText21 As String = GetString2(9366)
            Friend Shared ConstantText22 As String = GetString2(9402)
            Friend Shared ConstantText23 As String = GetString2(9440)
            Friend Shared ConstantText24 As String = GetString2(9474)
            Friend Shared ConstantText25 As String = GetString2(9510)
            Friend Shared ProductIdKey As String = GetString2(3696)
            Friend Shared MaxUsersKey As String = GetString2(9538)
            Friend Shared VersionKey As String = GetString2(9544)
            Friend Shared EditionKey As String = GetString2(9550)
            Friend Shared HardwareIdKey As String = GetString2(9556)
            Friend Shared CreatedOnKey As String = GetString2(9562)
            Friend Shared LastVerifiedKey As String = GetString2(9568)
            Friend Shared CustomerNameKey As String = GetString2(9574)
            Friend Shared ExpiryDateKey As String = GetString2(9580)
            Friend Shared IsValidKey As String = GetString2(9586)
            Friend Shared EmailKey As String = GetString2(9592)
            Friend Shared CompanyNameKey As String = GetString2(9598)
            Friend Shared ConstantText26 As String = GetString2(9604)
            Friend Shared ConstantText27 As String = GetString2(1296)

        End Class

        ''' <summary>
        ''' The in-memory license record. Any field that TryLoad does not find in the loaded data
        ''' keeps the default shown here.
        ''' </summary>
        Friend Class ClientState

            ''' <summary>
            ''' CreatedOn and LastVerified default to the moment the object is constructed, not to
            ''' the moment it is saved.
            ''' </summary>
            Friend CreatedOn As Date = Date.Now
            Friend LastVerified As Date = Date.Now
            Friend ExpiryDate As Date = New Date(1700, 1, 1)
            Friend ProductId As Integer
            Friend MaxUsers As Integer
            Friend Version As Integer = 1
            Friend HardwareId As ULong
            Friend Edition As Integer
            Friend CustomerName As String = ""
            Friend IsValid As Boolean = True
            Friend Email As String = ""
            Friend CompanyName As String = ""

            ''' <summary>
            ''' This is the working buffer for Save and its helpers. Save resets it first, so
            ''' repeated calls do not build on earlier output.
            ''' </summary>
            Private _serializedData As String = ""

            ''' <summary>
            ''' The data must be Base64 text encrypted with the same key, IV and algorithm as Save.
            ''' The Base64 and decryption steps sit outside the Try, so their exceptions reach the
            ''' caller. Only failures while parsing fields return False.
            ''' </summary>
            Friend Function TryLoad(ByVal data As String, ByVal key() As Byte, ByVal iv() As Byte) As Boolean
                Dim encrypted() As Byte = Convert.FromBase64String(data)

                Dim algorithm As SymmetricAlgorithm
                ' CBC mode is set explicitly and must match the mode used in Save, or the
                ' decrypted bytes will not reproduce the saved text.
                algorithm = CreateSymmetricAlgorithm()
                algorithm.Mode = CipherMode.CBC

                Dim decryptor As ICryptoTransform
                decryptor = algorithm.CreateDecryptor(key, iv)
                Dim memory As New System.IO.MemoryStream
                Dim decryptStream As New CryptoStream(memory, decryptor, CryptoStreamMode.Write)
                decryptStream.Write(encrypted, 0, encrypted.Length)
                ' FlushFinalBlock processes the last block and its padding. Without it, memory
                ' would be missing the tail of the plaintext.
                decryptStream.FlushFinalBlock()
                Dim plain() As Byte = memory.ToArray

                memory.Close()
                decryptStream.Close()

                ' The bytes are decoded as UTF-16 because Save encoded them with Encoding.Unicode.
                data = System.Text.Encoding.Unicode.GetString(plain, 0, plain.Length)

                Try

                    ' Tokens are read in pairs: an even index holds a name and the next index
                    ' holds its value. The loop bound uses integer division, so a trailing
                    ' unpaired token is ignored. For example, 5 tokens give indexes 0 and 1, which
                    ' read pairs (0,1) and (2,3) and skip token 4.
                    Dim parts As String() = data.Split(New Char() {"|"c})

                    Dim index As Integer
                    For index = 0 To parts.Length \ 2 - 1
                        ' Unknown names fall through every branch and are skipped. If a name
                        ' appears twice, the later value overwrites the earlier one.
                        If parts(index * 2) = LicenseStrings.ProductIdKey Then
                            Me.ProductId = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.MaxUsersKey Then
                            Me.MaxUsers = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.VersionKey Then
                            Me.Version = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.EditionKey Then
                            Me.Edition = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.HardwareIdKey Then
                            ' HardwareId is parsed as unsigned 64-bit, which matches the ULong
                            ' branch that AppendValue uses when saving it.
                            Me.HardwareId = ParseULong(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.CreatedOnKey Then
                            Me.CreatedOn = ParseDate(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.LastVerifiedKey Then
                            Me.LastVerified = ParseDate(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.ExpiryDateKey Then
                            Me.ExpiryDate = ParseDate(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.IsValidKey Then
                            Me.IsValid = ParseBool(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseStrings.CustomerNameKey Then
                            Me.CustomerName = parts(index * 2 + 1)
                        ElseIf parts(index * 2) = LicenseStrings.EmailKey Then
                            Me.Email = parts(index * 2 + 1)
                        ElseIf parts(index * 2) = LicenseStrings.CompanyNameKey Then
                            Me.CompanyName = parts(index * 2 + 1)
                        End If
                    Next

                Catch
                    ' A value that fails to convert ends the load here. Fields assigned before the
                    ' failure keep their new values, so the object can be left partly updated.
                    Return False
                End Try

                Return True
            End Function

            ''' <summary>
            ''' This returns True only when the text exactly equals the string that AppendValue
            ''' writes for True. Any other text, including an empty string, gives False.
            ''' </summary>
            Friend Function ParseBool(ByVal text As String) As Boolean
                If text = GetString2(5884) Then
                    Return True
                Else
                    Return False
                End If
            End Function


            Friend Function ParseInt(ByVal text As String) As Int32
                ' Convert.ToInt32 throws FormatException or OverflowException on bad text, and
                ' TryLoad turns either one into False.
                Return Convert.ToInt32(text)
            End Function


            Friend Function ParseULong(ByVal text As String) As ULong
                Return Convert.ToUInt64(text)
            End Function


            ''' <summary>
            ''' The first four characters are the year, the next two the month and the next two the
            ''' day. If the text is longer than 8 characters, characters 8 and 9 give the hour and
            ''' 10 and 11 the minute. Otherwise the hour and minute come from fixed strings. Text
            ''' shorter than 8 characters makes Substring throw.
            ''' </summary>
            Friend Function ParseDate(ByVal text As String) As Date
                Dim yearText As String = text.Substring(0, 4)
                Dim monthText As String = text.Substring(4, 2)
                Dim dayText As String = text.Substring(6, 2)

                Dim hourText As String = GetString2(9612)
                Dim minuteText As String = GetString2(5884)
                If text.Length > 8 Then
                    hourText = text.Substring(8, 2)
                    minuteText = text.Substring(10, 2)
                End If

                ' When the text ends with the suffix returned by GetString2(9618), the parts are
                ' read as UTC and converted to local time. Otherwise they build a Date with
                ' Unspecified kind. Seconds are always zero, so sub-minute precision is lost on a
                ' round trip.
                If text.EndsWith(GetString2(9618)) Then
                    Return New Date(Convert.ToInt32(yearText), Convert.ToInt32(monthText), Convert.ToInt32(dayText), Convert.ToInt32(hourText), Convert.ToInt32(minuteText), 0, DateTimeKind.Utc).ToLocalTime()
                Else
                    Return New Date(Convert.ToInt32(yearText), Convert.ToInt32(monthText), Convert.ToInt32(dayText), Convert.ToInt32(hourText), Convert.ToInt32(minuteText), 0)
                End If
            End Function

            ''' <summary>
            ''' The order here is the order of fields in the saved text. TryLoad matches by name
            ''' rather than position, so reordering fields is harmless as long as the names stay the
            ''' same.
            ''' </summary>
            Friend Function Save(ByVal key() As Byte, ByVal iv() As Byte) As String
                Me._serializedData = ""

                AppendField(LicenseStrings.ProductIdKey)
                AppendValue(Me.ProductId)

                AppendField(LicenseStrings.MaxUsersKey)
                AppendValue(Me.MaxUsers)

                AppendField(LicenseStrings.VersionKey)
                AppendValue(Me.Version)

                AppendField(LicenseStrings.EditionKey)
                AppendValue(Me.Edition)

                AppendField(LicenseStrings.HardwareIdKey)
                AppendValue(Me.HardwareId)

                AppendField(LicenseStrings.CreatedOnKey)
                AppendValue(Me.CreatedOn)

                AppendField(LicenseStrings.LastVerifiedKey)
                AppendValue(Me.LastVerified)

                AppendField(LicenseStrings.ExpiryDateKey)
                AppendValue(Me.ExpiryDate)

                AppendField(LicenseStrings.IsValidKey)
                AppendValue(Me.IsValid)

                AppendField(LicenseStrings.CustomerNameKey)
                AppendValue(Me.CustomerName)

                AppendField(LicenseStrings.EmailKey)
                AppendValue(Me.Email)

                AppendField(LicenseStrings.CompanyNameKey)
                AppendValue(Me.CompanyName)

                ' The text is encoded as UTF-16 to match the Encoding.Unicode decode in TryLoad.
                Dim plain() As Byte = System.Text.Encoding.Unicode.GetBytes(_serializedData)

                Dim algorithm As SymmetricAlgorithm
                algorithm = CreateSymmetricAlgorithm()
                algorithm.Mode = CipherMode.CBC

                Dim encryptor As ICryptoTransform
                encryptor = algorithm.CreateEncryptor(key, iv)
                Dim memory As New System.IO.MemoryStream
                Dim encryptStream As New CryptoStream(memory, encryptor, CryptoStreamMode.Write)
                encryptStream.Write(plain, 0, plain.Length)
                ' This flushes the final padded block before ToArray. Skipping it would yield
                ' ciphertext that TryLoad cannot decrypt.
                encryptStream.FlushFinalBlock()
                Dim encrypted() As Byte = memory.ToArray
                memory.Close()
                encryptStream.Close()

                ' The Base64 result replaces the plaintext buffer, so after Save returns,
                ' _serializedData holds the encrypted form.
                Me._serializedData = Convert.ToBase64String(encrypted)

                Return Me._serializedData
            End Function


            ''' <summary>
            ''' A separator goes in front of every name except the very first token, so the output
            ''' never starts with a separator.
            ''' </summary>
            Friend Sub AppendField(ByVal name As String)
                If Me._serializedData.Length > 0 Then
                    Me._serializedData += GetString2(9628)
                End If
                Me._serializedData += name
            End Sub


            ''' <summary>
            ''' A separator always comes first, so each value directly follows its name, keeping the
            ''' strict name/value alternation that TryLoad's pair loop relies on.
            ''' </summary>
            Friend Sub AppendValue(ByVal value As Object)
                Me._serializedData += GetString2(9628)

                ' Dispatch is on the boxed runtime type. Integer fields arrive as Int32,
                ' HardwareId as ULong, and the three text fields as String.
                If TypeOf value Is Int32 Then
                    Me._serializedData += CType(value, Integer).ToString
                ElseIf TypeOf value Is Date Then
                    ' Year, month, day, hour and minute are appended in the same order that
                    ' ParseDate reads them by position. Seconds are not written.
                    Me._serializedData += CType(value, Date).Year.ToString(GetString2(9634)) + CType(value, Date).Month.ToString(GetString2(9642)) + CType(value, Date).Day.ToString(GetString2(9642)) + CType(value, Date).Hour.ToString(GetString2(9642)) + CType(value, Date).Minute.ToString(GetString2(9642))
                ElseIf TypeOf value Is ULong Then
                    Me._serializedData += CType(value, ULong).ToString
                ElseIf TypeOf value Is String Then
                    Me._serializedData += CType(value, String).ToString
                ElseIf TypeOf value Is Boolean Then
                    If CType(value, Boolean) Then
                        ' This is the same string ParseBool compares against, so True round-trips.
                        ' The False branch writes a different string, which ParseBool reads as
                        ' False.
                        Me._serializedData += GetString2(5884)
                    Else
                        Me._serializedData += GetString2(9612)
                    End If
                Else
                    ' Any type other than the five handled above throws, so adding a field of a
                    ' new type also needs a branch here.
                    Throw New System.Exception(GetString2(9650))
                End If
            End Sub


        End Class

        Partial Friend Class LicenseSettings

            ''' <summary>
            ''' Configuration defaults for the provider. Nothing in this class changes them except
            ''' callers assigning the fields directly.
            ''' </summary>
            Friend LicenseKey2 As String = ""
            Friend Features As New System.Collections.ArrayList
            Friend AllowOffline As Boolean = True
            Friend AllowTrial As Boolean = True
            Friend AllowExport As Boolean
            Friend AllowPrint As Boolean
            Friend AllowNetwork As Boolean
            Friend ServerUrl As String = ""
            Friend FallbackUrl As String = ""
            Friend CheckOnStart As Boolean
            Friend CheckPeriodically As Boolean
            Friend ShowNotice As Boolean = True
            Friend EnableLogging As Boolean
            Friend OptionFlag1 As Boolean
            Friend ShowWarnings As Boolean = True
            Friend AllowRoaming As Boolean
            Friend OptionFlag2 As Boolean
            Friend OptionFlag3 As Boolean
            Friend ContactText As String = ""
            Friend ShowExpiryBanner As Boolean = True
            Friend AllowClockSkew As Boolean
            Friend OptionFlag4 As Boolean
            Friend SupportEmail As String = GetString2(9686)
            Friend RequireSignature As Boolean
            Friend WarningDays As Int32 = 28
            ''' <summary>
            ''' The default product name reuses the shared ProductNameKey string.
            ''' </summary>
            Friend ProductName As String = LicenseStrings.ProductNameKey
            Friend RetryCount As Integer = 5
            Friend RetryDelay As Integer
            Friend AllowTimeTravel As Boolean
            Friend ShowRenewalPrompt As Boolean
            Friend GraceDays As Integer = 31
            Friend AllowGrace As Boolean
            ''' <summary>
            ''' This is computed when the settings object is constructed, one day after that moment.
            ''' </summary>
            Friend NextCheck As Date = Date.Now.AddDays(1)
            Friend AllowHeartbeat As Boolean
            Friend CheckIntervalDays As Integer = 20
            Friend AllowReactivation As Boolean
            Friend MaxRetries As Integer = 10
            Friend AllowProxy As Boolean
            Friend TimeoutSeconds As Integer = 60
            Friend AllowCaching As Boolean
            Friend CacheDays As Integer = 1
            Friend AllowLocalFallback As Boolean
            Friend AllowSubscription As Boolean = True
            Friend AllowUpgrade As Boolean = True
            Friend AllowMigration As Boolean = True
            Friend AllowTelemetry As Boolean = True
            Friend AllowSharing As Boolean = True
            Friend AllowTransfer As Boolean = True
            Friend AllowOverride As Boolean = True
            Friend AllowBackup As Boolean = True
            Friend AllowRestore As Boolean = True
            Friend AllowAudit As Boolean = True
            Friend AllowReporting As Boolean = True
            Friend AllowUpdates As Boolean = True
            Friend AllowPlugins As Boolean
            Friend AllowScripting As Boolean = True
            Friend AllowSync As Boolean = True
            Friend AllowBeta As Boolean = True
            Friend TrialMessage As String = GetString2(9704)
            Friend ExpiredMessage As String = GetString2(10016)
            Friend InvalidMessage As String = GetString2(10238)
            Friend OfflineMessage As String = GetString2(10666)
            Friend RenewalMessage As String = GetString2(10936)
            Friend TamperMessage As String = GetString2(11110)
            Friend NetworkMessage As String = GetString2(11444)
            Friend ProxyMessage As String = GetString2(11498)
            Friend SupportMessage As String = GetString2(11660)
            Friend UpgradeMessage As String = GetString2(11852)
            Friend DowngradeMessage As String = GetString2(12038)
            Friend AllowNotifications As Boolean = True
            Friend CacheLifetimeDays As Integer = 90
            Friend ActivationNote As String = ""
            Friend ReleaseChannel As String = GetString2(12148)
            Friend SettingsCache As New System.Collections.Hashtable
            ''' <summary>
            ''' Shared across all LicenseSettings instances rather than held per object.
            ''' </summary>
            Friend Shared SharedDefaults As ActivationLicenseProvider.LicenseDefaults


            ''' <summary>
            ''' The package layout is a 32-bit length N read by BinaryReader, then N signature
            ''' bytes, then the payload as the rest of the stream. Any read error, such as a
            ''' truncated package or a negative length, is caught and returns False.
            ''' </summary>
            Friend Function VerifyPackage(ByVal package() As Byte) As Boolean
                Try

                    Dim stream As New System.IO.MemoryStream(package)
                    Dim reader As New System.IO.BinaryReader(stream)
                    stream.Position = 0

                    Dim signature() As Byte = reader.ReadBytes(reader.ReadInt32)
                    ' The payload length is the total minus the 4-byte length prefix minus the
                    ' signature. For example, a 300-byte package with N = 256 leaves 40 payload
                    ' bytes.
                    Dim payload() As Byte = reader.ReadBytes(CInt(stream.Length - 4 - signature.Length))
                    reader.Close()

                    ' The signature is checked over the payload bytes only, never over the length
                    ' prefix.
                    If ActivationLicenseProvider.VerifySignature(ActivationLicenseProvider.CreateRsaKey(GetString2(5922), 2048), payload, signature) Then
                        Return True
                    Else
                        Return False
                    End If

                Catch
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' This reads a chunk prefixed by a one-byte length, so a chunk holds 0 to 255 bytes.
            ''' It advances position past the prefix and the chunk. For example, position 0 with
            ''' data(0) = 3 copies bytes 1 to 3 and leaves position at 4. A zero length gives an
            ''' empty array and advances position by 1.
            ''' </summary>
            Private Shared Function ReadChunk(ByRef position As Integer, ByVal data() As Byte) As Byte()
                Dim chunk(CInt(data(position)) - 1) As Byte
                Array.Copy(data, position + 1, chunk, 0, chunk.Length)
                position = position + 1 + chunk.Length

                Return chunk
            End Function

        End Class

    End Class
End Namespace
