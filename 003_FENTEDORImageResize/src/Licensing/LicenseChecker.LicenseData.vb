' Holds the key names, an encrypted license record and a settings holder with a signature check.
' LicenseData writes its fields as alternating key and value text, with a separator string taken
' from the string table. It encodes that text as UTF-16, encrypts it with a CBC cipher from
' StringTable.CreateCipher and returns Base64. TryDeserialize reverses these steps and assigns
' fields by matching key names from LicenseConstants, so both directions need the same key and IV.
' LicenseSettings holds default option values, and its IsValid splits a length-prefixed blob and
' passes the signature and payload to LicenseChecker.VerifySignature.
Imports FENTEDOR.ImageResize
#Region "Imports"

Imports System
Imports System.Data
Imports Microsoft.Win32
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom
Imports System.Drawing
Imports System.Drawing.Imaging
Imports StringResources
Imports Licensing.LicenseChecker.XmlRsaAlgorithm
Imports Licensing.LicenseChecker

#End Region
Namespace Global.Licensing
    Partial Friend Class LicenseChecker
        Inherits System.ComponentModel.LicenseProvider


        Partial Friend Class LicenseConstants

            ''' <summary>
            ''' All of these are shared fields, so each one is read from the string table once, when
            ''' the class is first used, and every LicenseData instance shares the result.
            ''' </summary>
            Friend Shared LookupKey01 As String = StringTable.GetString(39842)
            Friend Shared LookupKey02 As String = StringTable.GetString(39888)
            Friend Shared LookupKey03 As String = StringTable.GetString(39904)
            Friend Shared LookupKey04 As String = StringTable.GetString(39954)
            Friend Shared LookupKey05 As String = StringTable.GetString(39994)
            Friend Shared LookupKey06 As String = StringTable.GetString(40032)
            Friend Shared LookupKey07 As String = StringTable.GetString(40064)
            Friend Shared LookupKey08 As String = StringTable.GetString(40102)
            Friend Shared LookupKey09 As String = StringTable.GetString(40144)
            Friend Shared LookupKey10 As String = StringTable.GetString(40186)
            Friend Shared LookupKey11 As String = StringTable.GetString(40224)
            Friend Shared LookupKey12 As String = StringTable.GetString(40262)
            Friend Shared LookupKey13 As String = StringTable.GetString(40308)
            ''' <summary>
            ''' LicenseSettings.Algorithm takes this value as its default.
            ''' </summary>
            Friend Shared DefaultAlgorithmKey As String = StringTable.GetString(40342)
            Friend Shared LookupKey15 As String = StringTable.GetString(40404)
            Friend Shared LookupKey16 As String = StringTable.GetString(40436)
            Friend Shared LookupKey17 As String = StringTable.GetString(40462)
            Friend Shared LookupKey18 As String = StringTable.GetString(40492)
            Friend Shared LookupKey19 As String = StringTable.GetString(40516)
            Friend Shared LookupKey20 As String = StringTable.GetString(40554)
            Friend Shared LookupKey21 As String = StringTable.GetString(40586)
            Friend Shared LookupKey22 As String = StringTable.GetString(40628)
            Friend Shared LookupKey23 As String = StringTable.GetString(40664)
            Friend Shared LookupKey24 As String = StringTable.GetString(40702)
            Friend Shared LookupKey25 As String = StringTable.GetString(40736)
            Friend Shared LookupKey26 As String = StringTable.GetString(40772)
            ''' <summary>
            ''' The keys from here through NotesKey name the fields that Serialize writes and
            ''' TryDeserialize matches. If one of them changes, stored records lose that field on
            ''' load, and it keeps its current value.
            ''' </summary>
            Friend Shared LicenseEditionKey As String = StringTable.GetString(40800)
            Friend Shared LicenseCountKey As String = StringTable.GetString(4266)
            Friend Shared RevisionKey As String = StringTable.GetString(40806)
            Friend Shared TierKey As String = StringTable.GetString(40812)
            Friend Shared FeatureFlagsKey As String = StringTable.GetString(40818)
            Friend Shared IssuedOnKey As String = StringTable.GetString(40824)
            Friend Shared LastCheckedKey As String = StringTable.GetString(40830)
            Friend Shared OwnerKey As String = StringTable.GetString(40836)
            Friend Shared ExpiresOnKey As String = StringTable.GetString(40842)
            Friend Shared EnabledKey As String = StringTable.GetString(40848)
            Friend Shared TemplateKey As String = StringTable.GetString(40854)
            Friend Shared NotesKey As String = StringTable.GetString(40860)
            Friend Shared LookupKey39 As String = StringTable.GetString(40866)
            Friend Shared LookupKey40 As String = StringTable.GetString(13688)
        End Class

        ''' <summary>
        ''' A license record that lives in memory and is written to or read from an encrypted Base64
        ''' string. A field that a record does not contain keeps whatever value it already holds.
        ''' </summary>
        Friend Class LicenseData
            Friend IssuedOn As DateTime = DateTime.Now
            Friend LastCheckedOn As DateTime = DateTime.Now
            ''' <summary>
            ''' Until a record supplies ExpiresOn, it holds a date far in the past.
            ''' </summary>
            Friend ExpiresOn As DateTime = New DateTime(1700, 1, 1)
            Friend LicenseEdition As Integer
            Friend LicenseCount As Integer
            ''' <summary>
            ''' ElapsedDays is neither written by Serialize nor read by TryDeserialize.
            ''' </summary>
            Friend ElapsedDays As Integer
            Friend Revision As Integer = 1
            Friend FeatureFlags As ULong
            Friend Tier As Integer
            Friend Owner As String = ""
            Friend IsEnabled As Boolean = True
            Friend Template As String = ""
            Friend Notes As String = ""
            ''' <summary>
            ''' AppendKey and AppendValue build this text. Serialize then overwrites it with the
            ''' Base64 result and clears it first, so a second call does not extend the earlier
            ''' output.
            ''' </summary>
            Private _serializedText As String = ""

            ''' <summary>
            ''' Base64 decoding and decryption run outside the Try block. Malformed Base64, a wrong
            ''' key or IV, or bad padding therefore throws to the caller, and only errors while
            ''' parsing the fields return False.
            ''' </summary>
            Friend Function TryDeserialize(ByVal text As String, ByVal key As Byte(), ByVal iv As Byte()) As Boolean
                Dim encrypted As Byte() = Convert.FromBase64String(text)
                Dim algorithm As SymmetricAlgorithm = StringTable.CreateCipher()
                ' The mode must match the one Serialize uses. Padding is left at the algorithm's
                ' default on both sides.
                algorithm.Mode = CipherMode.CBC
                Dim decryptor As ICryptoTransform = algorithm.CreateDecryptor(key, iv)
                Dim memory As New MemoryStream()
                Dim crypto As New CryptoStream(memory, decryptor, CryptoStreamMode.Write)
                crypto.Write(encrypted, 0, encrypted.Length)
                ' FlushFinalBlock processes the last block and strips its padding; without it, the
                ' tail of the plaintext would be missing from memory.
                crypto.FlushFinalBlock()
                Dim plain As Byte() = memory.ToArray()
                memory.Close()
                crypto.Close()
                ' UTF-16 matches the encoding that Serialize applies before it encrypts.
                text = Encoding.Unicode.GetString(plain, 0, plain.Length)
                Try
                    Dim source As String = text
                    Dim parts As String()
                    Dim index As Integer
                    Dim separators(0) As Char
                    separators(0) = "|"c
                    parts = source.Split(separators)
                    ' Pairs are read as (even index, odd index). For 5 parts the loop runs over 2
                    ' pairs and ignores the trailing part. Unknown keys are skipped, and when a
                    ' key repeats, the last value wins.
                    For index = 0 To parts.Length \ 2 - 1
                        If parts(index * 2) = LicenseConstants.LicenseEditionKey Then
                            ' A value that is not numeric throws inside the Try block. Fields
                            ' assigned earlier in the loop keep their new values even though the
                            ' call returns False.
                            LicenseEdition = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.LicenseCountKey Then
                            LicenseCount = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.RevisionKey Then
                            Revision = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.TierKey Then
                            Tier = ParseInt(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.FeatureFlagsKey Then
                            FeatureFlags = ParseULong(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.IssuedOnKey Then
                            IssuedOn = ParseDate(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.LastCheckedKey Then
                            LastCheckedOn = ParseDate(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.ExpiresOnKey Then
                            ExpiresOn = ParseDate(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.EnabledKey Then
                            IsEnabled = ParseBool(parts(index * 2 + 1))
                        ElseIf parts(index * 2) = LicenseConstants.OwnerKey Then
                            ' The text is split on the pipe character, so an Owner, Template or
                            ' Notes value that contains one shifts every later pair out of
                            ' alignment.
                            Owner = parts(index * 2 + 1)
                        ElseIf parts(index * 2) = LicenseConstants.TemplateKey Then
                            Template = parts(index * 2 + 1)
                        ElseIf parts(index * 2) = LicenseConstants.NotesKey Then
                            Notes = parts(index * 2 + 1)
                        End If
                    Next
                Catch
                    ' No fields are rolled back here; the record may be partly updated.
                    Return False
                End Try
                Return True
            End Function

            ''' <summary>
            ''' True only when the text exactly equals the string table entry that AppendValue
            ''' writes for True. Any other text, including an empty string, gives False.
            ''' </summary>
            Friend Function ParseBool(ByVal text As String) As Boolean
                If text = StringTable.GetString(34) Then Return True
                Return False
            End Function

            ''' <summary>
            ''' Convert.ToInt32 parses with the current culture. It returns 0 for Nothing and throws
            ''' FormatException for empty or non-numeric text.
            ''' </summary>
            Friend Function ParseInt(ByVal text As String) As Integer
                Return Convert.ToInt32(text)
            End Function

            ''' <summary>
            ''' A negative or oversized value throws OverflowException, which TryDeserialize catches
            ''' as a failed parse.
            ''' </summary>
            Friend Function ParseULong(ByVal text As String) As ULong
                Return Convert.ToUInt64(text)
            End Function

            ''' <summary>
            ''' Reads fixed-width digits: characters 0–3 give the year, 4–5 the month, 6–7 the day,
            ''' and optionally 8–9 the hour and 10–11 the minute. Text shorter than 8 characters
            ''' throws ArgumentOutOfRangeException.
            ''' </summary>
            Friend Function ParseDate(ByVal text As String) As DateTime
                Dim yearText As String = text.Substring(0, 4)
                Dim monthText As String = text.Substring(4, 2)
                Dim dayText As String = text.Substring(6, 2)
                ' When the text holds only a date, the hour and minute come from these string
                ' table entries.
                Dim hourText As String = StringTable.GetString(40874)
                Dim minuteText As String = StringTable.GetString(34)
                ' Text longer than 8 but shorter than 12 characters throws here, because both
                ' Substring calls expect two full digits.
                If text.Length > 8 Then
                    hourText = text.Substring(8, 2)
                    minuteText = text.Substring(10, 2)
                End If
                ' A text ending in this suffix is read as UTC and converted to local time.
                ' AppendValue writes no suffix, so the records it produces take the path below.
                If text.EndsWith(StringTable.GetString(40880)) Then
                    Return New DateTime(Convert.ToInt32(yearText), Convert.ToInt32(monthText), Convert.ToInt32(dayText), Convert.ToInt32(hourText), Convert.ToInt32(minuteText), 0, DateTimeKind.Utc).ToLocalTime()
                End If
                ' The result has DateTimeKind.Unspecified, and seconds are always zero because the
                ' stored form carries none.
                Return New DateTime(Convert.ToInt32(yearText), Convert.ToInt32(monthText), Convert.ToInt32(dayText), Convert.ToInt32(hourText), Convert.ToInt32(minuteText), 0)
            End Function

            ''' <summary>
            ''' Writes the twelve fields in a fixed order under the same keys that TryDeserialize
            ''' matches. It returns the Base64 ciphertext and also leaves it in _serializedText.
            ''' </summary>
            Friend Function Serialize(ByVal key As Byte(), ByVal iv As Byte()) As String
                _serializedText = ""
                ' The first AppendKey adds no leading separator because _serializedText was just
                ' emptied.
                AppendKey(LicenseConstants.LicenseEditionKey)
                AppendValue(LicenseEdition)
                AppendKey(LicenseConstants.LicenseCountKey)
                AppendValue(LicenseCount)
                AppendKey(LicenseConstants.RevisionKey)
                AppendValue(Revision)
                AppendKey(LicenseConstants.TierKey)
                AppendValue(Tier)
                AppendKey(LicenseConstants.FeatureFlagsKey)
                ' FeatureFlags is boxed as a ULong, so AppendValue sends it to its ULong branch
                ' rather than the Integer branch.
                AppendValue(FeatureFlags)
                AppendKey(LicenseConstants.IssuedOnKey)
                AppendValue(IssuedOn)
                AppendKey(LicenseConstants.LastCheckedKey)
                AppendValue(LastCheckedOn)
                AppendKey(LicenseConstants.ExpiresOnKey)
                AppendValue(ExpiresOn)
                AppendKey(LicenseConstants.EnabledKey)
                AppendValue(IsEnabled)
                AppendKey(LicenseConstants.OwnerKey)
                AppendValue(Owner)
                AppendKey(LicenseConstants.TemplateKey)
                AppendValue(Template)
                AppendKey(LicenseConstants.NotesKey)
                AppendValue(Notes)
                Dim plain As Byte() = Encoding.Unicode.GetBytes(_serializedText)
                Dim algorithm As SymmetricAlgorithm = StringTable.CreateCipher()
                algorithm.Mode = CipherMode.CBC
                ' CreateEncryptor throws if the key or IV length is not valid for the algorithm
                ' that CreateCipher returns.
                Dim encryptor As ICryptoTransform = algorithm.CreateEncryptor(key, iv)
                Dim memory As New MemoryStream()
                Dim crypto As New CryptoStream(memory, encryptor, CryptoStreamMode.Write)
                crypto.Write(plain, 0, plain.Length)
                crypto.FlushFinalBlock()
                Dim encrypted As Byte() = memory.ToArray()
                memory.Close()
                crypto.Close()
                ' The Base64 string replaces the plaintext in _serializedText, so the unencrypted
                ' form does not stay in the field.
                _serializedText = Convert.ToBase64String(encrypted)
                Return _serializedText
            End Function

            ''' <summary>
            ''' The separator goes only between entries, so the text never begins with one. Each key
            ''' is followed by the separator that AppendValue adds.
            ''' </summary>
            Friend Sub AppendKey(ByVal key As String)
                If _serializedText.Length > 0 Then _serializedText &= StringTable.GetString(35204)
                _serializedText &= key
            End Sub

            ''' <summary>
            ''' Always prefixes the separator, giving key, separator, value. The branch is chosen by
            ''' the boxed runtime type, so a Long or Double falls through to the exception.
            ''' </summary>
            Friend Sub AppendValue(ByVal value As Object)
                _serializedText &= StringTable.GetString(35204)
                If TypeOf value Is Integer Then
                    _serializedText &= CInt(value).ToString()
                    Return
                End If
                If TypeOf value Is DateTime Then
                    ' Year, month, day, hour and minute are concatenated with format strings from
                    ' the string table and no delimiters. Seconds and DateTimeKind are not
                    ' recorded.
                    _serializedText &= CDate(value).Year.ToString(StringTable.GetString(40890)) & CDate(value).Month.ToString(StringTable.GetString(40898)) & CDate(value).Day.ToString(StringTable.GetString(40898)) & CDate(value).Hour.ToString(StringTable.GetString(40898)) & CDate(value).Minute.ToString(StringTable.GetString(40898))
                    Return
                End If
                If TypeOf value Is ULong Then
                    _serializedText &= CULng(value).ToString()
                    Return
                End If
                If TypeOf value Is String Then
                    _serializedText &= value.ToString()
                    Return
                End If
                ' True writes the same string table entry that ParseBool compares against, and
                ' False writes a different entry.
                If TypeOf value Is Boolean Then
                    If CBool(value) Then
                        _serializedText &= StringTable.GetString(34)
                        Return
                    End If
                    _serializedText &= StringTable.GetString(40874)
                    Return
                End If
                ' Reached for any type that none of the branches above handles, including Nothing.
                Throw New Exception(StringTable.GetString(40906))
            End Sub
        End Class

        Partial Friend Class LicenseSettings
            ''' <summary>
            ''' A plain holder of option defaults. No method shown in this class reads these fields.
            ''' </summary>
            Friend Banner As String = ""
            Friend Addons As ArrayList = New ArrayList()
            Friend ShowReminder As Boolean = True
            Friend ShowNag As Boolean = True
            Friend AutoRenew As Boolean
            Friend EnforceDate As Boolean
            Friend ValidateHost As Boolean
            Friend ProductName As String = ""
            Friend ProductVersion As String = ""
            Friend UseProxy As Boolean
            Friend SendStats As Boolean
            Friend AllowExtend As Boolean = True
            Friend [ReadOnly] As Boolean
            Friend LogEvents As Boolean
            Friend StrictMode As Boolean = True
            Friend Verbose As Boolean
            Friend Silent As Boolean
            Friend Elevated As Boolean
            Friend SupportEmail As String = ""
            Friend AllowTransfer As Boolean = True
            Friend ForceUpdate As Boolean
            Friend CacheLocal As Boolean
            Friend KeyPrefix As String = StringTable.GetString(40942)
            Friend UseChecksum As Boolean
            Friend GraceDays As Integer = 28
            Friend Algorithm As String = LicenseConstants.DefaultAlgorithmKey
            Friend MaxRetries As Integer = 5
            Friend RetryDelay As Integer
            Friend AllowExport As Boolean
            Friend HasDeadline As Boolean
            Friend WarningDays As Integer = 31
            Friend ShowWarning As Boolean
            ''' <summary>
            ''' Set once, when the object is constructed, to one day after the current local time.
            ''' </summary>
            Friend NextCheck As DateTime = DateTime.Now.AddDays(1)
            Friend IsRegistered As Boolean
            Friend TrialDays As Integer = 20
            Friend IsRevoked As Boolean
            Friend MaxDevices As Integer = 10
            Friend AllowMigrate As Boolean
            Friend CacheMinutes As Integer = 60
            Friend RequireSignature As Boolean
            Friend MinLevel As Integer = 1
            Friend Quiet As Boolean
            Friend AllowRoaming As Boolean = True
            Friend LogErrors As Boolean = True
            Friend SendHeartbeat As Boolean = True
            Friend AllowOfflineUse As Boolean = True
            Friend AllowClockSkew As Boolean = True
            Friend AllowDowngrade As Boolean = True
            Friend ShowSplash As Boolean = True
            Friend AllowCopy As Boolean = True
            Friend AllowPrint As Boolean = True
            Friend AllowEdit As Boolean = True
            Friend AllowSave As Boolean = True
            Friend AllowShare As Boolean = True
            Friend AllowUpdate As Boolean
            Friend AllowRestore As Boolean = True
            Friend AllowRebind As Boolean = True
            Friend AllowRehost As Boolean = True
            Friend ServerUrl As String = StringTable.GetString(40960)
            Friend ActivationUrl As String = StringTable.GetString(41272)
            Friend ValidationUrl As String = StringTable.GetString(41494)
            Friend DeactivationUrl As String = StringTable.GetString(41922)
            Friend PurchaseUrl As String = StringTable.GetString(42192)
            Friend SupportUrl As String = StringTable.GetString(42366)
            Friend ProxyHost As String = StringTable.GetString(42700)
            Friend ProxyUser As String = StringTable.GetString(42754)
            Friend ProxyPassword As String = StringTable.GetString(42916)
            Friend CertificatePath As String = StringTable.GetString(43108)
            Friend CertificateSubject As String = StringTable.GetString(43294)
            Friend IsLocked As Boolean = True
            Friend RenewalDays As Integer = 90
            Friend InstallationId As String = ""
            Friend Salt As String = StringTable.GetString(43404)
            Friend Cache As Hashtable = New Hashtable()
            ''' <summary>
            ''' Shared by all instances and not initialized here, so it stays Nothing until
            ''' something assigns it.
            ''' </summary>
            Friend Shared DefaultSettings As XmlRsaAlgorithm

            ''' <summary>
            ''' Expects a 4-byte little-endian Int32 length N, then N signature bytes, then the
            ''' payload in all remaining bytes. For a 100-byte array with N = 64, the payload is 100
            ''' − 4 − 64 = 32 bytes. Any exception, such as from a short array or a negative length,
            ''' gives False.
            ''' </summary>
            Friend Function IsValid(ByVal data As Byte()) As Boolean
                Try
                    Dim stream As New MemoryStream(data)
                    Dim reader As New BinaryReader(stream)
                    ' The new MemoryStream already starts at position 0. Setting it again makes
                    ' the Int32 length read start at the first byte.
                    stream.Position = 0
                    ' ReadBytes returns fewer bytes than requested when the data runs out, and it
                    ' throws on a negative count, which the Catch turns into False.
                    Dim signature As Byte() = reader.ReadBytes(reader.ReadInt32())
                    ' The payload length comes from the stream length rather than the bytes
                    ' actually read. If the signature came back short, this count is larger than
                    ' what remains, and ReadBytes returns only what is left.
                    Dim payload As Byte() = reader.ReadBytes(CInt(stream.Length - 4 - signature.Length))
                    reader.Close()
                    ' Verification is delegated to LicenseChecker.VerifySignature, using a
                    ' provider that CreateRsaProvider builds from a string table entry.
                    If LicenseChecker.VerifySignature(LicenseChecker.CreateRsaProvider(StringTable.GetString(37416), 2048), payload, signature) Then Return True
                    Return False
                Catch
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' Reads a block with a one-byte length prefix, so it can hold 0 to 255 bytes, and
            ''' moves position past it. With position 0 and data(0) = 3, it copies data(1) through
            ''' data(3) and sets position to 4. A zero prefix returns an empty array, and an index
            ''' past the end throws.
            ''' </summary>
            Private Shared Function ReadLengthPrefixed(ByRef position As Integer, ByVal data As Byte()) As Byte()
                Dim result As Byte() = New Byte(data(position) - 1) {}
                Array.Copy(data, position + 1, result, 0, result.Length)
                position = position + 1 + result.Length
                Return result
            End Function
        End Class
    End Class

End Namespace
