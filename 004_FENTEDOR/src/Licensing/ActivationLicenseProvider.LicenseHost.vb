' The members of 004's licence provider that its other files call: the
' hidden-string lookups (GetString2, ResourceHost.StringTable, CreateSymmetricAlgorithm), GetLicense,
' SaveLicense, the licence host, the process and window calls, the usage counter and the big numbers
' of LicenseDefaults. Hidden strings stay hidden: a lookup gives the id's
' own digits. No line of mgirb validates through this provider: LicenseValidator.ValidateLicense is
' never called.
Imports System.ComponentModel
Imports System.IO
Imports System.Numerics
Imports System.Security.Cryptography
Imports System.Xml

Namespace Licensing
    Partial Friend Class ActivationLicenseProvider

        Friend Shared LockObject As New Object

        Friend Shared UseExitTimer As Boolean = True

        Friend Shared ExitTimerDelay As Integer = 30000

        ''' <summary>
        ''' Only a licence file whose package verifies gives a licence.
        ''' </summary>
        Public Overrides Function GetLicense(context As LicenseContext, type As Type, instance As Object, allowExceptions As Boolean) As License
            Dim path As String = LicenseHost.GetInstance().GetLicensePath()
            If File.Exists(path) AndAlso New LicenseSettings().VerifyPackage(File.ReadAllBytes(path)) Then Return New TrialLicense(instance, "")
            If allowExceptions Then Throw New LicenseException(type, instance)
            Return Nothing
        End Function

        ''' <summary>
        ''' The watchers keep their state in memory; nothing in 004 reads a saved one back.
        ''' </summary>
        Friend Shared Sub SaveLicense(state As ClientState, type As Type, overwrite As Boolean, data As Object)
        End Sub

        Friend Shared Function GetString2(id As Integer) As String
            Return id.ToString()
        End Function

        Friend Shared Function CreateSymmetricAlgorithm() As SymmetricAlgorithm
            Return Aes.Create()
        End Function

        Friend Class ResourceHost
            Friend Class StringTable
                Friend Shared Function GetString(id As Integer) As String
                    Return id.ToString()
                End Function
            End Class
        End Class

        ''' <summary>
        ''' The type a hidden id names stays hidden: the handle given is the empty one, so no type
        ''' is validated through it.
        ''' </summary>
        Friend Class FormResourceHolder
            Friend Shared Function GetTypeHandle(id As Integer) As RuntimeTypeHandle
                Return Nothing
            End Function
        End Class

        Friend Shared Sub ShowMessage(text As String)
            MessageBox.Show(text)
        End Sub

        Friend Declare Function SetWindowEnabled Lib "user32.dll" Alias "EnableWindow" (handle As IntPtr, enable As Boolean) As Boolean

        Friend Shared Function GetProcessHandle() As IntPtr
            Return Process.GetCurrentProcess().Handle
        End Function

        Friend Shared Sub EndProcess(handle As IntPtr, exitCode As Integer)
            Environment.Exit(exitCode)
        End Sub

        ''' <summary>
        ''' The timer the watchers start; the watchers end the program themselves (EndProcess).
        ''' </summary>
        Friend Class ExpiryTimerHandler
            Friend Shared ExpiryTimer As System.Threading.Timer

            Friend Sub OnExpiry(state As Object)
            End Sub
        End Class

        Friend Class MessageKind
            Friend Enum Notice
                Expired
                Locked
            End Enum
        End Class

        Friend Class HostKind
            Friend Enum HostLocation
                Local
                ExternalAssembly
            End Enum
        End Class

        ''' <summary>
        ''' The licence file in the program's folder, and what the watchers report to it.
        ''' </summary>
        Friend Class LicenseHost
            Private Shared _instance As LicenseHost

            Friend Notice As MessageKind.Notice
            Friend DayCount As Integer
            Friend UsageCount As Integer

            Friend Shared Function GetInstance() As LicenseHost
                If _instance Is Nothing Then _instance = New LicenseHost
                Return _instance
            End Function

            Friend Shared Sub Close()
                _instance = Nothing
            End Sub

            Friend Function GetLocation() As HostKind.HostLocation
                Return HostKind.HostLocation.Local
            End Function

            Friend Function GetLicensePath() As String
                Return Path.Combine(Path.GetDirectoryName(GetType(LicenseHost).Assembly.Location), GetType(LicenseHost).Assembly.GetName().Name & ".lic")
            End Function

            Friend Sub SetNotice(notice As MessageKind.Notice)
                Me.Notice = notice
            End Sub

            Friend Sub RemoveLocalLicense(path As String)
                File.Delete(path)
            End Sub

            ''' <summary>
            ''' The licence is a local file (GetLocation), so there is no embedded one to remove.
            ''' </summary>
            Friend Sub RemoveEmbeddedLicense(path As String)
            End Sub

            Friend Sub UpdateDayCount(count As Integer)
                DayCount = count
            End Sub

            Friend Sub UpdateUsageCount(count As Integer)
                UsageCount = count
            End Sub
        End Class

        ''' <summary>
        ''' How many limits have fired (CurrentCount) and how many close the program (MaxCount).
        ''' </summary>
        Friend Class UsageCounter
            Friend CurrentCount As Integer
            Friend MaxCount As Integer
        End Class

        Partial Friend Class LicenseSettings
            Friend IsLocked As Boolean
        End Class

        Friend Shared Function CreateRsaKey(xml As String, bits As Integer) As LicenseDefaults
            Dim key As New LicenseDefaults(bits)
            key.FromXmlString(xml)
            Return key
        End Function

        Friend Shared Function VerifySignature(key As LicenseDefaults, data() As Byte, signature() As Byte) As Boolean
            Using rsa As New RSACryptoServiceProvider
                rsa.ImportParameters(key.ExportParameters(False))
                Return rsa.VerifyData(data, New SHA1CryptoServiceProvider(), signature)
            End Using
        End Function

        ''' <summary>
        ''' Reads the element's Base64 text into value when the element is the one expected.
        ''' </summary>
        Friend Shared Function ReadParameter(reader As XmlTextReader, name As String, expected As String, ByRef value As BigNumber) As Boolean
            If name <> expected Then Return False
            value = New BigNumber(Convert.FromBase64String(reader.ReadString()))
            Return True
        End Function

        ''' <summary>
        ''' Puts zeros in front of a big-endian number up to length bytes.
        ''' </summary>
        Friend Shared Function PadBytes(data() As Byte, length As Integer) As Byte()
            Return New Byte(length - data.Length - 1) {}.Concat(data).ToArray()
        End Function

        ''' <summary>
        ''' An unsigned big-endian number, as RSA parameters hold them.
        ''' </summary>
        Friend Class BigNumber
            Private ReadOnly _value As BigInteger

            Public Sub New(data() As Byte)
                _value = New BigInteger(Enumerable.Reverse(data).Concat({CByte(0)}).ToArray())
            End Sub

            Private Sub New(value As BigInteger)
                _value = value
            End Sub

            Public Function GetBytes() As Byte()
                Return Enumerable.Reverse(_value.ToByteArray()).SkipWhile(Function(b) b = 0).ToArray()
            End Function

            Public Function ModPow(exponent As BigNumber, modulus As BigNumber) As BigNumber
                Return New BigNumber(BigInteger.ModPow(_value, exponent._value, modulus._value))
            End Function

            Public Shared Operator >=(a As BigNumber, b As BigNumber) As Boolean
                Return a._value >= b._value
            End Operator

            Public Shared Operator <=(a As BigNumber, b As BigNumber) As Boolean
                Return a._value <= b._value
            End Operator
        End Class

    End Class
End Namespace
