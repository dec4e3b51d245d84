Imports FENTEDOR.BaseTools
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.Licensing
    Partial Friend Class ActivationLicenseProvider
        Inherits LicenseProvider

        ''' <summary>
        ''' The licence file, in the program's folder. Only WriteLicenseData puts data there, and
        ''' only data that checks out.
        ''' </summary>
        Friend Shared LicenseFile As String = Path.Combine(Path.GetDirectoryName(GetType(ActivationLicenseProvider).Assembly.Location), GetType(ActivationLicenseProvider).Assembly.GetName().Name & ".lic")

        ''' <summary>
        ''' The trial record: the trial's start and the latest time seen, encrypted with a key of
        ''' this machine, in the user's local application data.
        ''' </summary>
        Friend Shared TrialFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), GetType(ActivationLicenseProvider).Assembly.GetName().Name & ".trial")

        ''' <summary>
        ''' A licence file that checks out gives a licence, and one that does not gives none.
        ''' Without a licence file the trial is granted while it lasts (TrialDays from its first
        ''' check) and refused after. Refusal throws LicenseException when allowExceptions is set.
        ''' </summary>
        Public Overrides Function GetLicense(context As LicenseContext, type As Type, instance As Object, allowExceptions As Boolean) As License
            Dim license As License = Nothing
            Dim settings As New LicenseSettings
            SyncLock LockObject
                If File.Exists(LicenseFile) Then
                    settings = ReadLicense(File.ReadAllBytes(LicenseFile))
                    If settings IsNot Nothing Then license = New TrialLicense(instance, settings.SerialNumber)
                ElseIf settings.AllowTrial AndAlso IsTrialRunning(settings.TrialDays) Then
                    license = New TrialLicense(instance, "")
                End If
            End SyncLock
            If license Is Nothing AndAlso allowExceptions Then Throw New LicenseException(type)
            Return license
        End Function

        ''' <summary>
        ''' Gives the settings of licence data whose signature verifies and whose data reads, else
        ''' Nothing.
        ''' </summary>
        Friend Shared Function ReadLicense(data() As Byte) As LicenseSettings
            Dim settings As New LicenseSettings
            If settings.VerifySignature(data) AndAlso settings.TryLoadLicense(data) Then Return settings
            Return Nothing
        End Function

        ''' <summary>
        ''' The first check starts the trial. A clock set back behind the latest time seen (UTC),
        ''' a record that does not read back, or one that cannot be written ends the trial.
        ''' </summary>
        Private Shared Function IsTrialRunning(trialDays As Integer) As Boolean
            Try
                Dim record As LicenseRecord = If(ReadTrialRecord(), New LicenseRecord With {.IssuedOn = Date.UtcNow, .CheckedOn = Date.UtcNow})
                If Not IsTrialOpen(record, trialDays) Then Return False
                record.CheckedOn = Date.UtcNow
                Dim data() As Byte = BitConverter.GetBytes(record.IssuedOn.Ticks).Concat(BitConverter.GetBytes(record.CheckedOn.Ticks)).ToArray()
                Directory.CreateDirectory(Path.GetDirectoryName(TrialFile))
                File.WriteAllBytes(TrialFile, TrialCipher().CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
            Catch
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' The trial record's dates, Nothing before the first check; throws when it does not read back.
        ''' </summary>
        Friend Shared Function ReadTrialRecord() As LicenseRecord
            If Not File.Exists(TrialFile) Then Return Nothing
            Dim dates() As Byte = File.ReadAllBytes(TrialFile)
            dates = TrialCipher().CreateDecryptor().TransformFinalBlock(dates, 0, dates.Length)
            Return New LicenseRecord With {.IssuedOn = New Date(BitConverter.ToInt64(dates, 0)), .CheckedOn = New Date(BitConverter.ToInt64(dates, 8))}
        End Function

        ''' <summary>
        ''' A clock set back behind the latest time seen (UTC), or the trial's days used up, ends it.
        ''' </summary>
        Friend Shared Function IsTrialOpen(record As LicenseRecord, trialDays As Integer) As Boolean
            Return Date.UtcNow >= record.CheckedOn AndAlso Date.UtcNow < record.IssuedOn.AddDays(trialDays)
        End Function

        Private Shared Function TrialCipher() As SymmetricAlgorithm
            Dim cipher As SymmetricAlgorithm = Strings2.StringTable.CreateCipher()
            cipher.Key = Strings2.StringTable.TransformBytes(Encoding.Unicode.GetBytes(GetMachineCode(True, False, False, False, False, False, False)))
            cipher.IV = Strings2.StringTable.TransformBytes(cipher.Key).Take(16).ToArray()
            Return cipher
        End Function

        Friend Shared Function GetIdentifier1() As String
            Return Environment.MachineName
        End Function

        Friend Shared Function GetIdentifier2() As String
            Return Environment.UserName
        End Function

        Friend Shared Function GetIdentifier3() As String
            Return Environment.OSVersion.Platform.ToString()
        End Function

        Friend Shared Function GetIdentifier4() As String
            Return Environment.ProcessorCount.ToString()
        End Function

        Friend Shared Function GetIdentifier5() As String
            Return Environment.UserDomainName
        End Function

        Friend Shared Function GetIdentifier6() As String
            Return Environment.SystemDirectory
        End Function

        ''' <summary>
        ''' The secret's last six characters turn the six identifiers on (odd character code) or
        ''' off, in the order 1 to 6.
        ''' </summary>
        Friend Shared Sub ParseSecretKey(secret As String, ByRef useIdentifier1 As Boolean, ByRef useIdentifier2 As Boolean, ByRef useIdentifier3 As Boolean, ByRef useIdentifier4 As Boolean, ByRef useIdentifier5 As Boolean, ByRef useIdentifier6 As Boolean)
            Dim flags() As Boolean = secret.Substring(secret.Length - 6).Select(Function(c) AscW(c) Mod 2 = 1).ToArray()
            useIdentifier1 = flags(0) : useIdentifier2 = flags(1) : useIdentifier3 = flags(2)
            useIdentifier4 = flags(3) : useIdentifier5 = flags(4) : useIdentifier6 = flags(5)
        End Sub

        ''' <summary>
        ''' The key prefix is this machine's code, so a generated key belongs to this machine.
        ''' </summary>
        Friend Shared Sub PrepareKeyPrefix()
            KeyPrefix = GetMachineCode(True, False, True, True, False, False, True)
        End Sub

        ''' <summary>
        ''' Reads the RSA public key the licence is signed with from its XML.
        ''' </summary>
        Friend Shared Function GetKey(xml As String, keySize As Integer) As RSACryptoServiceProvider
            Dim key As New RSACryptoServiceProvider(keySize)
            key.FromXmlString(xml)
            Return key
        End Function

        Friend Shared Function VerifyData(key As RSACryptoServiceProvider, data() As Byte, signature() As Byte) As Boolean
            Return key.VerifyData(data, New SHA1CryptoServiceProvider(), signature)
        End Function

        Friend Class TrialLicense
            Inherits License

            ''' <summary>
            ''' Stores the owner and key as given. Dispose below does nothing, so there is nothing
            ''' to release.
            ''' </summary>
            Public Sub New(ByVal e As Object, ByVal f As String)
                _owner = e
                _licenseKey = f
            End Sub

            Public Overrides ReadOnly Property LicenseKey As String
                Get
                    Return _licenseKey
                End Get
            End Property

            Public Overrides Sub Dispose()
            End Sub

            Private _owner As Object

            Private _licenseKey As String
        End Class

        Friend Delegate Sub ActivateCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateCompletedEventArgs)

        Friend Class ActivateCompletedEventArgs
            Inherits AsyncCompletedEventArgs

            Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
                MyBase.New(exception, cancelled, userState)
            End Sub
        End Class

    End Class
End Namespace

Namespace Global.Utilities
    ''' <summary>
    ''' The machine code under the name the forms call it by.
    ''' </summary>
    Friend Module LicenseHelper
        Friend Function ComposeLicense(useIdentifier1 As Boolean, useIdentifier2 As Boolean, useIdentifier3 As Boolean, useIdentifier4 As Boolean, useIdentifier5 As Boolean, useIdentifier6 As Boolean) As String
            Return Licensing.ActivationLicenseProvider.GetMachineCode(useIdentifier1, useIdentifier2, useIdentifier3, useIdentifier4, useIdentifier5, useIdentifier6, False)
        End Function
    End Module
End Namespace
