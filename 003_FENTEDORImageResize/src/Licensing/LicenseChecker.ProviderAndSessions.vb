Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Numerics
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Text
Imports HostKind
Imports HostOperations
Imports StringResources

' The pieces of the licence checker that its other files call.
' No line of mgir validates through this provider: LicenseValidator.ValidateLicense is never called.
Namespace Global.Licensing
    Partial Friend Class LicenseChecker
        Inherits System.ComponentModel.LicenseProvider

        Friend Shared LockObject As New Object

        ''' <summary>
        ''' A licence is licence data beside the assembly (ComposeContextPath, a hidden name) that passes
        ''' LicenseSettings.IsValid; anything else is refused.
        ''' </summary>
        Public Overrides Function GetLicense(context As LicenseContext, type As Type, instance As Object, allowExceptions As Boolean) As License
            Dim path As String = ComposeContextPath(type.Name)
            If File.Exists(path) AndAlso New LicenseSettings().IsValid(File.ReadAllBytes(path)) Then Return New LicenseEnvelope(instance, path)
            If allowExceptions Then Throw New LicenseException(type)
            Return Nothing
        End Function

        Friend Shared Function CreateRsaProvider(xml As String, keySize As Integer) As XmlRsaAlgorithm
            Dim key As New XmlRsaAlgorithm(keySize)
            key.FromXmlString(xml)
            Return key
        End Function

        Friend Shared Function VerifySignature(key As XmlRsaAlgorithm, data() As Byte, signature() As Byte) As Boolean
            Using rsa As New RSACryptoServiceProvider()
                rsa.ImportParameters(key.ExportParameters(False))
                Return rsa.VerifyData(data, New SHA1CryptoServiceProvider(), signature)
            End Using
        End Function

        ''' <summary>
        ''' The licence state is kept encrypted with a key of this machine (its address text).
        ''' </summary>
        Private Shared Function StateCipher(ip As String) As SymmetricAlgorithm
            Dim cipher As SymmetricAlgorithm = StringTable.CreateCipher()
            cipher.Key = FENTEDOR.BaseTools.Strings2.StringTable.TransformBytes(Encoding.Unicode.GetBytes(ip & ""))
            cipher.IV = FENTEDOR.BaseTools.Strings2.StringTable.TransformBytes(cipher.Key).Take(16).ToArray()
            Return cipher
        End Function

        Private Shared Sub ReadLicenseData(ByRef data As LicenseData, path As String, ip As String)
            If data IsNot Nothing OrElse Not File.Exists(path) Then Return
            Dim read As New LicenseData
            Dim cipher As SymmetricAlgorithm = StateCipher(ip)
            If read.TryDeserialize(File.ReadAllText(path), cipher.Key, cipher.IV) Then data = read
        End Sub

        Friend Shared Sub Y1nBYxKZIw(ByRef data As LicenseData, type As Type, ip As String)
            ReadLicenseData(data, ComposeContextPath(If(type Is Nothing, "", type.Name)), ip)
        End Sub

        Friend Shared Sub n9eBO3X4Gf(ByRef data As LicenseData, type As Type, ip As String)
            ReadLicenseData(data, ComposeAlternatePath(If(type Is Nothing, "", type.Name)), ip)
        End Sub

        Friend Shared Sub gQ8BhVyEKJ(ByRef data As LicenseData, type As Type, ip As String)
            ReadLicenseData(data, ComposeTempPath(If(type Is Nothing, "", type.Name)), ip)
        End Sub

        Friend Shared Sub SaveLicenseData(data As LicenseData, type As Type, overwrite As Boolean, ip As String)
            Dim path As String = ComposeContextPath(If(type Is Nothing, "", type.Name))
            If overwrite OrElse Not File.Exists(path) Then
                Dim cipher As SymmetricAlgorithm = StateCipher(ip)
                File.WriteAllText(path, data.Serialize(cipher.Key, cipher.IV))
            End If
        End Sub

        ' LicenseChecker.vb saves under this name.
        Friend Shared Sub pf3BTDV9RR(data As LicenseData, type As Type, overwrite As Boolean, ip As String)
            SaveLicenseData(data, type, overwrite, ip)
        End Sub

        ''' <summary>
        ''' This machine's address, the key its licence state is kept under.
        ''' </summary>
        Friend Shared Function aE1BaLwhnq(ipv6 As Boolean) As String
            Dim family As Sockets.AddressFamily = If(ipv6, Sockets.AddressFamily.InterNetworkV6, Sockets.AddressFamily.InterNetwork)
            Return String.Join(";", Dns.GetHostAddresses(Dns.GetHostName()).Where(Function(a) a.AddressFamily = family))
        End Function

        ''' <summary>
        ''' The status the stored keys were written under; only ExpectedStatusCode asks for new keys.
        ''' </summary>
        Friend Shared Function cRcsHwmnTT() As Integer
            Return If(File.Exists(ComposeContextPath("")), 0, ExpectedStatusCode)
        End Function

        ''' <summary>
        ''' The three machine codes: hashes of the identifiers the flags select (machine, user, OS,
        ''' processors, domain, system folder), the last flag adding the user's profile.
        ''' </summary>
        Private Shared Function MachineCode(kind As String, ParamArray use() As Boolean) As String
            Dim ids() As String = {Environment.MachineName, Environment.UserName, Environment.OSVersion.ToString(), Environment.ProcessorCount.ToString(), Environment.UserDomainName, Environment.SystemDirectory, Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)}
            Return HashToHexString(kind & String.Join("", ids.Where(Function(id, i) use(i))))
        End Function

        Friend Shared Function gwiBoXfoot(a As Boolean, b As Boolean, c As Boolean, d As Boolean, e As Boolean, f As Boolean, g As Boolean) As String
            Return MachineCode("1", a, b, c, d, e, f, g)
        End Function

        Friend Shared Function XxbB14yvf4(a As Boolean, b As Boolean, c As Boolean, d As Boolean, e As Boolean, f As Boolean, g As Boolean) As String
            Return MachineCode("2", a, b, c, d, e, f, g)
        End Function

        Friend Shared Function qFoBSDbdAW(a As Boolean, b As Boolean, c As Boolean, d As Boolean, e As Boolean, f As Boolean, g As Boolean) As String
            Return MachineCode("3", a, b, c, d, e, f, g)
        End Function

        ''' <summary>
        ''' The licensee's company, sent in place of the machine code when there is one.
        ''' </summary>
        Friend Shared Function KeEBiKRYxu() As String
            Return Application.CompanyName
        End Function

        Friend Shared Sub ShowMessage(text As String)
            MessageBox.Show(text)
        End Sub

        <DllImport("kernel32.dll")>
        Private Shared Function TerminateProcess(process As IntPtr, exitCode As UInteger) As Boolean
        End Function

        <DllImport("kernel32.dll")>
        Private Shared Function GetCurrentProcess() As IntPtr
        End Function

        <DllImport("user32.dll")>
        Private Shared Function EnableWindow(window As IntPtr, enable As Boolean) As Boolean
        End Function

        Friend Class RetryCounters
            Friend CurrentCount As Integer
            Friend RequiredCount As Integer
        End Class

        Partial Friend Class LicenseSettings
            ''' <summary>
            ''' Whether a failed check shows its message (ProxyPassword) before the program ends.
            ''' </summary>
            Friend ogp6Pasddn As Boolean = True

            ''' <summary>
            ''' A server's reply is signed like licence data.
            ''' </summary>
            Friend Shared Function zkZbA7aLKW(reply As Byte()) As Boolean
                Return New LicenseSettings().IsValid(reply)
            End Function
        End Class

        Partial Friend Class XmlRsaAlgorithm
            Private Shared Function ReadNumberElement(reader As System.Xml.XmlReader, elementName As String, name As String, ByRef target As BigNumber) As Boolean
                If elementName <> name Then Return False
                target = New BigNumber(Convert.FromBase64String(reader.ReadElementString()))
                Return True
            End Function

            Private Shared Function AlignToLength(bytes As Byte(), length As Integer) As Byte()
                Return New Byte(length - bytes.Length - 1) {}.Concat(bytes).ToArray()
            End Function
        End Class

        ''' <summary>
        ''' An unsigned big-endian number for the RSA key parts.
        ''' </summary>
        Friend Class BigNumber
            Private ReadOnly _value As BigInteger

            Friend Sub New(bytes As Byte())
                _value = New BigInteger(bytes.Reverse().Concat({CByte(0)}).ToArray())
            End Sub

            Private Sub New(value As BigInteger)
                _value = value
            End Sub

            Friend Function GetBytes() As Byte()
                Return _value.ToByteArray().Reverse().SkipWhile(Function(b) b = 0).ToArray()
            End Function

            Friend Function ModPow(exponent As BigNumber, modulus As BigNumber) As BigNumber
                Return New BigNumber(BigInteger.ModPow(_value, exponent._value, modulus._value))
            End Function

            Public Shared Operator >=(a As BigNumber, b As BigNumber) As Boolean
                Return a._value >= b._value
            End Operator

            Public Shared Operator <=(a As BigNumber, b As BigNumber) As Boolean
                Return a._value <= b._value
            End Operator
        End Class

        ''' <summary>
        ''' Posts a request to a licence server's address and gives its reply.
        ''' </summary>
        Friend Class LicenseDecryptor
            Private ReadOnly _address As String

            Friend Sub New(address As String)
                _address = address
            End Sub

            Friend Function Mfe6IdrfrB(request As Byte()) As Byte()
                Using client As New WebClient()
                    Return client.UploadData(_address, request)
                End Using
            End Function
        End Class

        ''' <summary>
        ''' The session a licence server granted: it is checked again every period until ended.
        ''' </summary>
        Friend Class LicenseSession
            Friend Shared Current As LicenseSession
            Friend RetryTimer As Threading.Timer
            Private ReadOnly _request As Byte()
            Private ReadOnly _address As String

            Friend Sub New(nonce As ULong, name As Byte(), id As Guid, level As Integer, address As String, period As Integer, settings As LicenseSettings)
                _request = BitConverter.GetBytes(nonce).Concat(id.ToByteArray()).Concat(name).ToArray()
                _address = address
            End Sub

            Friend Sub CheckExpiry(state As Object)
                Try
                    Call New LicenseDecryptor(_address).Mfe6IdrfrB(_request)
                Catch
                    CPLFytiow4()
                End Try
            End Sub

            ''' <summary>
            ''' Ends the session.
            ''' </summary>
            Friend Sub CPLFytiow4()
                If RetryTimer IsNot Nothing Then RetryTimer.Dispose()
                If Current Is Me Then Current = Nothing
            End Sub
        End Class

        ''' <summary>
        ''' A session granted by a licence server over NetTcp, pinged every period.
        ''' </summary>
        Friend Class RemoteLicenseSession
            Private Shared ReadOnly _sessions As New Dictionary(Of String, RemoteLicenseSession)
            Friend Address As String
            Friend TcpBinding As NetTcpBinding
            Friend Credentials As NetworkCredential
            Friend CheckTimer As Threading.Timer
            Friend ReadOnly SessionToken As String
            Private ReadOnly _request As Byte()
            Private ReadOnly _client As ILicenseService
            Private ReadOnly _factory As ChannelFactory(Of ILicenseService)

            Friend Sub New(nonce As ULong, name As Byte(), id As Guid, level As Integer, address As String, period As Integer, settings As LicenseSettings, client As ILicenseService, factory As ChannelFactory(Of ILicenseService))
                SessionToken = id.ToString()
                _request = BitConverter.GetBytes(nonce).Concat(id.ToByteArray()).Concat(name).ToArray()
                _client = client
                _factory = factory
            End Sub

            Friend Shared Sub Register(token As String, session As RemoteLicenseSession)
                SyncLock _sessions
                    _sessions(token) = session
                End SyncLock
            End Sub

            Friend Sub SendPing(state As Object)
                _client.EIGwTGOrLkVIf0FnPhJw9iR(_request)
            End Sub

            ''' <summary>
            ''' Ends every session (at exit, or before a new one registers).
            ''' </summary>
            Friend Shared Sub PingAll(closing As Boolean)
                SyncLock _sessions
                    For Each session As RemoteLicenseSession In _sessions.Values
                        If session.CheckTimer IsNot Nothing Then session.CheckTimer.Dispose()
                        If closing Then session._factory.Abort()
                    Next
                    _sessions.Clear()
                End SyncLock
            End Sub

            Friend Shared Sub RefreshAll()
                PingAll(False)
            End Sub
        End Class

        <ServiceContract>
        Friend Interface ILicenseService
            <OperationContract>
            Function EIGwTGOrLkVIf0FnPhJw9iR(request As Byte()) As Byte()
        End Interface

        ''' <summary>
        ''' The timers the checks start; the checks end the program themselves.
        ''' </summary>
        Friend Class KeepAliveTimerHost
            Friend Shared ShutdownTimer As Threading.Timer

            Friend Sub OnShutdownTick(state As Object)
            End Sub
        End Class

        Friend Class ClockMonitor
            Friend Shared ExpiryTimer As Threading.Timer

            Friend Shared Sub RunCheck(state As Object)
            End Sub
        End Class
    End Class
End Namespace

Namespace Global.Metadata
    ''' <summary>
    ''' The type a hidden token names stays hidden: the handle given is the empty one.
    ''' </summary>
    Friend NotInheritable Class MetadataResolver
        Friend Shared Function ResolveTypeHandle(token As Integer) As RuntimeTypeHandle
            Return Nothing
        End Function
    End Class
End Namespace

Namespace Global.HostOperations
    Friend Enum HostAction
        Failed
        Denied
        Shutdown
        ShutdownElevated
    End Enum
End Namespace

Namespace Global.HostKind
    Friend Enum HostLocation
        HDD
        ExternalAssembly
    End Enum
End Namespace

Namespace Global.HostEnvironment
    ''' <summary>
    ''' The program the licence checker guards: where it was loaded from, what it is told, and the
    ''' event raised when its licence ends.
    ''' </summary>
    Friend Class ApplicationEvents
        Private Shared ReadOnly _instance As New ApplicationEvents
        Friend Shared Event NY8LgBYJ2Q()
        Friend LastAction As HostAction
        Friend ElapsedDays As Integer
        Friend UsageCount As Integer

        Friend Shared Function GetInstance() As ApplicationEvents
            Return _instance
        End Function

        Friend Sub Notify(action As HostAction)
            LastAction = action
        End Sub

        Friend Function GetPath() As String
            Return Reflection.Assembly.GetEntryAssembly().Location
        End Function

        Friend Function GetLocation() As HostLocation
            Return If(File.Exists(GetPath()), HostLocation.HDD, HostLocation.ExternalAssembly)
        End Function

        ''' <summary>
        ''' Told the program's path when its licence ends; nothing is removed.
        ''' </summary>
        Friend Sub ReleaseFromDisk(path As String)
        End Sub

        Friend Sub ReleaseFromAssembly(path As String)
        End Sub

        Friend Sub SetElapsedDays(days As Integer)
            ElapsedDays = days
        End Sub

        Friend Sub SetUsageCount(count As Integer)
            UsageCount = count
        End Sub

        Friend Shared Sub RaiseExpired()
            RaiseEvent NY8LgBYJ2Q()
        End Sub

        Friend Shared Sub PXVLoKilph()
            RaiseEvent NY8LgBYJ2Q()
        End Sub
    End Class
End Namespace
