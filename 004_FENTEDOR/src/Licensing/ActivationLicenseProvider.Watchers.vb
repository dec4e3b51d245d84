' Three watcher classes run periodic checks of a trial license against a limit: a calendar
' deadline, a count of elapsed days, or a count of uses. Each check persists the updated client
' state through SaveLicense. Once the limit is reached and the usage counter allows it, the check
' sets a Locked or Expired notice, removes the stored license, may show a message, closes the host
' and may end the process. Each check method takes the single object argument a
' System.Threading.Timer callback passes and does all its work inside a SyncLock on the shared
' LockObject. A License subclass carries a key string, and an RSA subclass holds key components as
' BigNumber values and applies the public exponent to raw blocks.
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml

Namespace Licensing
    Partial Friend Class ActivationLicenseProvider
        Inherits LicenseProvider

        Partial Private Class DateExpiryWatcher

            ''' <summary>
            ''' Shared reference to the active watcher; Release sets it back to Nothing.
            ''' </summary>
            Friend Shared Instance As DateExpiryWatcher

            ''' <summary>
            ''' Stores the references it is given; arrays are reference types, so the caller's byte
            ''' arrays are shared, not copied, and they replace the empty defaults.
            ''' </summary>
            Public Sub New(ByVal e As LicenseSettings, ByVal f As ClientState, ByVal ah As Type, ByVal ai As Byte(), ByVal aj As Byte())
                _settings = e
                _state = f
                _requestType = ah
                _requestBody = ai
                _responseBody = aj
            End Sub

            ''' <summary>
            ''' Disposes RetryTimer only if one was attached, so Release also works on a watcher
            ''' whose timer was never set, then clears the shared Instance.
            ''' </summary>
            Public Sub Release()
                If Not Me.RetryTimer Is Nothing Then
                    Me.RetryTimer.Dispose()
                End If
                Instance = Nothing
            End Sub

            ''' <summary>
            ''' The argument is ignored; it exists so the method matches the timer callback shape.
            ''' </summary>
            Friend Sub CheckDateExpiry(ByVal e As Object)
                Dim f As String
                SyncLock LockObject
                    ' CreatedOn is only moved forward. If the clock is set back, for example
                    ' CreatedOn 10:00 and Now 09:00, the stored value stays 10:00, so turning the
                    ' clock back does not undo elapsed time.
                    If DateTime.Compare(DateTime.Now, Me._state.CreatedOn) >= 0 Then
                        Me._state.CreatedOn = DateTime.Now
                        SaveLicense(Me._state, Me._requestType, True, Nothing)
                    End If
                    ' The deadline is compared against the stored CreatedOn, not Now, so a clock
                    ' moved backwards still sees the latest time recorded.
                    If Me._state.CreatedOn >= Me._settings.NextCheck Then
                        ' The timer fires repeatedly, and this flag limits each watcher instance
                        ' to one increment of the shared counter.
                        If Not Me._isSent Then
                            Me.Counter.CurrentCount = (Me.Counter.CurrentCount + 1)
                            Me._isSent = True
                        End If
                        ' With AllowSubscription, enforcement waits until CurrentCount reaches
                        ' MaxCount. For example, with MaxCount 3 the counts 1 and 2 pass and 3
                        ' enforces. Without it, the first increment enforces.
                        If (Me._settings.AllowSubscription AndAlso Me.Counter.MaxCount <= Me.Counter.CurrentCount) OrElse ((Not Me._settings.AllowSubscription) AndAlso (Me.Counter.CurrentCount > 0)) Then
                            Try
                                ' Locked is chosen only when settings exist and IsLocked is set;
                                ' every other case gets Expired.
                                If Not (_settings Is Nothing OrElse Not _settings.IsLocked) Then
                                    LicenseHost.GetInstance().SetNotice(MessageKind.Notice.Locked)
                                Else
                                    LicenseHost.GetInstance().SetNotice(MessageKind.Notice.Expired)
                                End If
                                ' The double negative reads as "location equals Local"; only then
                                ' is the license at the host's path removed as a local file.
                                If Not LicenseHost.GetInstance().GetLocation() <> HostKind.HostLocation.Local Then
                                    LicenseHost.GetInstance().RemoveLocalLicense(LicenseHost.GetInstance().GetLicensePath())
                                End If
                                ' Likewise true only when the location equals ExternalAssembly,
                                ' which removes the embedded copy instead.
                                If Not LicenseHost.GetInstance().GetLocation() <> HostKind.HostLocation.ExternalAssembly Then
                                    LicenseHost.GetInstance().RemoveEmbeddedLicense(LicenseHost.GetInstance().GetLicensePath())
                                End If
                                ' Disposing the timer stops further callbacks once enforcement has
                                ' begun. If RetryTimer is Nothing here, the exception is swallowed
                                ' by the surrounding Catch and the remaining steps are skipped.
                                Me.RetryTimer.Dispose()
                                ' The message is built and shown only when AllowOverride is set.
                                ' Otherwise the code goes straight to closing the host.
                                If Me._settings.AllowOverride Then
                                    f = Me._settings.ExpiredMessage
                                    ' Placeholder tokens in the template are replaced by the
                                    ' deadline and by the current time, each formatted with the
                                    ' default ToString.
                                    f = f.Replace(LicenseStrings.ConstantText18, Me._settings.NextCheck.ToString)
                                    f = f.Replace(LicenseStrings.ConstantText19, DateTime.Now.ToString)
                                    If Me._settings.AllowTelemetry Then
                                        If UseExitTimer Then
                                            ' First fires after ExitTimerDelay milliseconds, then
                                            ' every 30000 ms (30 s). Keeping it in a shared field
                                            ' holds a reference, so the timer is not collected
                                            ' while waiting.
                                            ExpiryTimerHandler.ExpiryTimer = New System.Threading.Timer(AddressOf New ExpiryTimerHandler().OnExpiry, Nothing, ExitTimerDelay, 30000)
                                        End If
                                        Try
                                            ' Disabling the main window before the message blocks
                                            ' input to it; any failure here is ignored so the
                                            ' message is still shown.
                                            SetWindowEnabled(System.Diagnostics.Process.GetCurrentProcess().MainWindowHandle, False)
                                        Catch
                                        End Try
                                    End If
                                    ShowMessage(f)
                                End If
                                ' Closes the host whether or not a message was shown.
                                LicenseHost.Close()
                                If Me._settings.AllowTelemetry Then
                                    Try
                                        ' Terminates the current process with exit code 1 when
                                        ' AllowTelemetry is set. Any exception from the steps
                                        ' above lands in the empty Catch, so the callback never
                                        ' throws onto the timer thread.
                                        EndProcess(GetProcessHandle(), &H1)
                                    Catch
                                    End Try
                                    Return
                                End If
                            Catch
                            End Try
                        End If
                    End If
                End SyncLock
            End Sub

            ''' <summary>
            ''' Timer driving CheckDateExpiry; it is disposed by Release or on enforcement.
            ''' </summary>
            Friend RetryTimer As System.Threading.Timer

            ''' <summary>
            ''' Count shared with other code; the enforcement rule compares its CurrentCount to
            ''' MaxCount.
            ''' </summary>
            Friend Counter As UsageCounter

            ''' <summary>
            ''' Set after this instance has added its one increment to Counter.
            ''' </summary>
            Private _isSent As Boolean

            Private _settings As LicenseSettings

            ''' <summary>
            ''' Persistent client state. CreatedOn holds the latest time seen, and the whole object
            ''' is saved through SaveLicense.
            ''' </summary>
            Private _state As ClientState

            Private _requestType As Type

            ''' <summary>
            ''' New Byte(-1) {} is a zero-length array, so the field is never Nothing before
            ''' construction assigns it.
            ''' </summary>
            Private _requestBody As Byte() = New Byte(-1) {}

            Private _responseBody As Byte() = New Byte(-1) {}
        End Class

        ''' <summary>
        ''' The attribute ties this class to ActivationLicenseProvider, so LicenseManager asks that
        ''' provider for its license.
        ''' </summary>
        <LicenseProvider(GetType(ActivationLicenseProvider))> _
        Private Class LicenseValidator

            Private Sub ValidateLicense()
                ' Resolves a type from a runtime handle and validates it. LicenseManager.Validate
                ' throws LicenseException when no valid license is granted, so this method either
                ' returns quietly or throws.
                LicenseManager.Validate(Type.GetTypeFromHandle(FormResourceHolder.GetTypeHandle(33554473)))
            End Sub

        End Class

        ''' <summary>
        ''' Counts elapsed whole days in the state's Version field and enforces once they exceed
        ''' GraceDays.
        ''' </summary>
        Private Class DayCountExpiryWatcher

            Friend Shared Instance As DayCountExpiryWatcher

            Public Sub New(ByVal e As LicenseSettings, ByVal f As ClientState, ByVal ah As Type, ByVal ai As Byte(), ByVal aj As Byte())
                _settings = e
                _state = f
                _requestType = ah
                _requestBody = ai
                _responseBody = aj
            End Sub

            Public Sub Release()
                If Not Me.Timer Is Nothing Then
                    Me.Timer.Dispose()
                End If
                Instance = Nothing
            End Sub

            Friend Sub CheckDayExpiry(ByVal e As Object)
                Dim f As Integer
                Dim ah As String
                SyncLock LockObject
                    f = Me._state.Version
                    ' True when at least one whole day separates Now and LastVerified in either
                    ' direction. TimeSpan.Days truncates, so 2 days 20 hours counts as 2, and
                    ' under one day nothing changes.
                    If f <> (Me._state.Version + Math.Abs(DateTime.Now.Subtract(Me._state.LastVerified).Days)) Then
                        ' Days are added only when Now is after LastVerified. For example, Version
                        ' 5 with LastVerified 3 days ago becomes 8. If the clock went back,
                        ' nothing is added, but LastVerified is still reset below.
                        If Not (DateTime.Now.CompareTo(Me._state.LastVerified) <= 0) Then
                            Me._state.Version = (Me._state.Version + Math.Abs(DateTime.Now.Subtract(Me._state.LastVerified).Days))
                        End If
                        ' Resetting the reference point to Now makes the next call count only days
                        ' passed since this update, so no day is added twice.
                        Me._state.LastVerified = DateTime.Now
                        ' The host is told the new day count before the state is persisted.
                        LicenseHost.GetInstance().UpdateDayCount(Me._state.Version)
                        SaveLicense(Me._state, Me._requestType, True, Nothing)
                    End If
                    ' Strictly greater: with GraceDays 30, day 30 still passes and day 31 triggers
                    ' enforcement.
                    If Me._state.Version > Me._settings.GraceDays Then
                        ' One increment per watcher instance, however often the timer fires after
                        ' expiry.
                        If Not Me._isCounted Then
                            Me.Counter.CurrentCount = (Me.Counter.CurrentCount + 1)
                            Me._isCounted = True
                        End If
                        If (Me._settings.AllowSubscription AndAlso Me.Counter.MaxCount <= Me.Counter.CurrentCount) OrElse ((Not Me._settings.AllowSubscription) AndAlso (Me.Counter.CurrentCount > 0)) Then
                            Try
                                If Not (Me._settings Is Nothing OrElse Not Me._settings.IsLocked) Then
                                    LicenseHost.GetInstance().SetNotice(MessageKind.Notice.Locked)
                                Else
                                    LicenseHost.GetInstance().SetNotice(MessageKind.Notice.Expired)
                                End If
                                If Not LicenseHost.GetInstance().GetLocation() <> HostKind.HostLocation.Local Then
                                    LicenseHost.GetInstance().RemoveLocalLicense(LicenseHost.GetInstance().GetLicensePath())
                                End If
                                If Not LicenseHost.GetInstance().GetLocation() <> HostKind.HostLocation.ExternalAssembly Then
                                    LicenseHost.GetInstance().RemoveEmbeddedLicense(LicenseHost.GetInstance().GetLicensePath())
                                End If
                                ' Stops further day checks once enforcement starts; a Nothing
                                ' timer throws into the empty Catch and skips the rest.
                                Me.Timer.Dispose()
                                If Me._settings.AllowTransfer Then
                                    ' Inside this branch Version already exceeds GraceDays, so the
                                    ' difference is negative. For example, 30 - 32 = -2, which the
                                    ' clamp turns into 0.
                                    Dim ak As Integer = Me._settings.GraceDays - Me._state.Version
                                    If ak < 0 Then
                                        ak = 0
                                    End If
                                    ' The trial template receives the days used, the grace-day
                                    ' limit and the remaining days through three placeholder
                                    ' tokens.
                                    ah = Me._settings.TrialMessage
                                    ah = ah.Replace(LicenseStrings.ConstantText14, Me._state.Version.ToString)
                                    ah = ah.Replace(LicenseStrings.ConstantText17, Me._settings.GraceDays.ToString)
                                    ah = ah.Replace(LicenseStrings.ConstantText15, ak.ToString)
                                    ' As in the date watcher, the exit timer and window disabling
                                    ' happen only with AllowTelemetry, and before the message is
                                    ' shown.
                                    If Me._settings.AllowTelemetry Then
                                        If UseExitTimer Then
                                            ExpiryTimerHandler.ExpiryTimer = New System.Threading.Timer(AddressOf New ExpiryTimerHandler().OnExpiry, Nothing, ExitTimerDelay, 30000)
                                        End If
                                        Try
                                            SetWindowEnabled(System.Diagnostics.Process.GetCurrentProcess().MainWindowHandle, False)
                                        Catch
                                        End Try
                                    End If
                                    ShowMessage(ah)
                                End If
                                LicenseHost.Close()
                                If Me._settings.AllowTelemetry Then
                                    Try
                                        ' Exit code 1; the Return right after only matters if
                                        ' EndProcess returns.
                                        EndProcess(GetProcessHandle(), &H1)
                                    Catch
                                    End Try
                                    Return
                                End If
                            Catch
                            End Try
                        End If
                    End If
                End SyncLock
            End Sub

            Friend Timer As System.Threading.Timer

            Private _settings As LicenseSettings

            Private _state As ClientState

            Friend Counter As UsageCounter

            Private _isCounted As Boolean

            Private _requestType As Type

            Private _requestBody As Byte() = New Byte(-1) {}

            Private _responseBody As Byte() = New Byte(-1) {}
        End Class

        ''' <summary>
        ''' Counts uses: every callback adds one use, whether or not time has passed.
        ''' </summary>
        Private Class UsageCountWatcher

            Friend Shared Instance As UsageCountWatcher

            ''' <summary>
            ''' Safe to call when Timer was never assigned; it always clears the shared Instance.
            ''' </summary>
            Public Sub Release()
                If Not Me.Timer Is Nothing Then
                    Me.Timer.Dispose()
                End If
                Instance = Nothing
            End Sub

            Public Sub New(ByVal e As LicenseSettings, ByVal f As ClientState, ByVal ah As Type, ByVal ai As Byte(), ByVal aj As Byte())
                _settings = e
                _state = f
                _requestType = ah
                _requestBody = ai
                _responseBody = aj
            End Sub

            ''' <summary>
            ''' There is no Try around enforcement here, unlike the other two watchers, so an
            ''' exception from any step leaves the lock and reaches the caller.
            ''' </summary>
            Friend Sub CheckUsageCount(ByVal e As Object)
                Dim f As Integer
                Dim ah As String
                SyncLock LockObject
                    ' MaxUsers serves as the running use count. It is reported to the host and
                    ' saved on every call, before the limit is tested.
                    _state.MaxUsers += 1
                    LicenseHost.GetInstance().UpdateUsageCount(_state.MaxUsers)
                    SaveLicense(_state, _requestType, True, Nothing)

                    ' The limit is inclusive: with TimeoutSeconds 10, the tenth call triggers
                    ' enforcement.
                    If _state.MaxUsers >= _settings.TimeoutSeconds Then
                        If Not _isCounted Then
                            Counter.CurrentCount += 1
                            _isCounted = True
                        End If
                        ' Same subscription rule as the other watchers: reach MaxCount with
                        ' AllowSubscription, or any increment without it.
                        If (_settings.AllowSubscription AndAlso Counter.MaxCount <= Counter.CurrentCount) OrElse ((Not _settings.AllowSubscription) AndAlso (Counter.CurrentCount > 0)) Then
                            If Not (_settings Is Nothing OrElse Not _settings.IsLocked) Then
                                LicenseHost.GetInstance().SetNotice(MessageKind.Notice.Locked)
                            Else
                                LicenseHost.GetInstance().SetNotice(MessageKind.Notice.Expired)
                            End If
                            If Not LicenseHost.GetInstance().GetLocation() <> HostKind.HostLocation.Local Then
                                LicenseHost.GetInstance().RemoveLocalLicense(LicenseHost.GetInstance().GetLicensePath())
                            End If
                            If Not LicenseHost.GetInstance().GetLocation() <> HostKind.HostLocation.ExternalAssembly Then
                                LicenseHost.GetInstance().RemoveEmbeddedLicense(LicenseHost.GetInstance().GetLicensePath())
                            End If
                            ' Disposing ends further usage callbacks.
                            Me.Timer.Dispose()
                            If _settings.AllowUpdates Then
                                ' Since MaxUsers is at least the limit here, the difference is
                                ' zero or negative and the clamp makes it 0.
                                f = _settings.TimeoutSeconds - _state.MaxUsers
                                If f < 0 Then
                                    f = 0
                                End If
                                ' The usage template receives the uses so far, the limit and the
                                ' remaining uses.
                                ah = _settings.TamperMessage
                                ah = ah.Replace(LicenseStrings.ConstantText24, _state.MaxUsers.ToString)
                                ah = ah.Replace(LicenseStrings.ConstantText25, _settings.TimeoutSeconds.ToString)
                                ah = ah.Replace(LicenseStrings.ConstantText16, f.ToString)

                                If _settings.AllowTelemetry Then
                                    If UseExitTimer Then
                                        ExpiryTimerHandler.ExpiryTimer = New System.Threading.Timer(AddressOf New ExpiryTimerHandler().OnExpiry, Nothing, ExitTimerDelay, 30000)
                                    End If
                                    Try
                                        SetWindowEnabled(System.Diagnostics.Process.GetCurrentProcess().MainWindowHandle, False)
                                    Catch
                                    End Try
                                End If
                                ShowMessage(ah)
                            End If
                            LicenseHost.Close()
                            If _settings.AllowTelemetry Then
                                Try
                                    ' No Return follows, so control simply leaves the lock if
                                    ' EndProcess returns.
                                    EndProcess(GetProcessHandle(), &H1)
                                Catch
                                End Try
                            End If
                        End If
                    End If
                End SyncLock
            End Sub

            Friend Timer As System.Threading.Timer

            Private _settings As LicenseSettings

            Private _state As ClientState

            Friend Counter As UsageCounter

            Private _isCounted As Boolean

            Private _requestType As Type

            Private _requestBody As Byte() = New Byte(-1) {}

            Private _responseBody As Byte() = New Byte(-1) {}
        End Class

        ''' <summary>
        ''' Minimal License that hands back the key string it was built with.
        ''' </summary>
        Friend Class TrialLicense
            Inherits License

            Public Sub New(ByVal e As Object, ByVal f As String)
                _owner = e
                _licenseKey = f
            End Sub

            Public Overrides ReadOnly Property LicenseKey As String
                Get
                    Return _licenseKey
                End Get
            End Property

            ''' <summary>
            ''' Does nothing, since the object holds only references and no resource of its own.
            ''' </summary>
            Public Overrides Sub Dispose()
            End Sub

            Private _owner As Object

            Private _licenseKey As String

            Friend _context As Object
        End Class

        Partial Friend Class LicenseDefaults
            Inherits RSA

            ''' <summary>
            ''' The length is kept in bytes: 256 bytes is a 2048-bit modulus.
            ''' </summary>
            Public Sub New()
                _keyLength = 256
            End Sub

            Public Sub New(ByVal e As Integer)
                ' Converts bits to bytes with integer division, for example 1024 gives 128 and
                ' 1020 gives 127.
                _keyLength = (e \ 8)
            End Sub

            ''' <summary>
            ''' Clears every component first, so any element absent from the XML leaves that
            ''' component as Nothing rather than a stale value.
            ''' </summary>
            Public Overrides Sub FromXmlString(ByVal e As String)
                Dim f As New StringReader(e)
                Dim ah As New XmlTextReader(f)
                ' With no resolver, external entities and DTD references are not fetched while
                ' reading.
                ah.XmlResolver = Nothing
                Dim aj As String
                Dim ak As BigNumber = Nothing
                PrivateExponent = Nothing
                InverseQ = ak
                ExponentQ = ak
                ExponentP = ak
                PrimeQ = ak
                PrimeP = ak
                Exponent = ak
                Modulus = ak
                Do
                    ' MoveToContent skips whitespace, comments and processing instructions.
                    ' Reaching the end of input returns None and ends the parse.
                    Select Case ah.MoveToContent()
                        Case XmlNodeType.None
                            Return
                        Case XmlNodeType.Element
                            aj = ah.Name
                            ' Each candidate element name is tried in turn. When ReadParameter
                            ' reports a match, the loop starts over at the next node.
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(14652), Modulus) Then
                                Continue Do
                            End If
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(14670), Exponent) Then
                                Continue Do
                            End If
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(14690), PrimeP) Then
                                Continue Do
                            End If
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(14696), PrimeQ) Then
                                Continue Do
                            End If
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(14702), ExponentP) Then
                                Continue Do
                            End If
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(14710), ExponentQ) Then
                                Continue Do
                            End If
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(14718), InverseQ) Then
                                Continue Do
                            End If
                            If ReadParameter(ah, aj, ResourceHost.StringTable.GetString(9562), PrivateExponent) Then
                                Continue Do
                            End If
                            ' An element matching no known name has its text consumed and is
                            ' ignored.
                            ah.ReadString()
                            Continue Do
                        ' An end element falls out of the Select to ReadEndElement, which consumes
                        ' the closing tag.
                        Case XmlNodeType.EndElement
                        Case Else
                            ' Any other node type at this point, such as stray text, rejects the
                            ' whole input.
                            Throw New ArgumentException
                    End Select
                    ah.ReadEndElement()
                Loop
            End Sub

            ''' <summary>
            ''' Modulus and Exponent are always wrapped. Each private part is wrapped only when
            ''' present, so a public-only import leaves those components as Nothing.
            ''' </summary>
            Public Overrides Sub ImportParameters(ByVal e As RSAParameters)
                Me.Modulus = New BigNumber(e.Modulus)
                Me.Exponent = New BigNumber(e.Exponent)
                Me.PrimeP = If(Not Object.ReferenceEquals(e.P, Nothing), New BigNumber(e.P), Nothing)
                Me.PrimeQ = If(Not Object.ReferenceEquals(e.Q, Nothing), New BigNumber(e.Q), Nothing)
                Me.ExponentP = If(Not Object.ReferenceEquals(e.DP, Nothing), New BigNumber(e.DP), Nothing)
                Me.ExponentQ = If(Not Object.ReferenceEquals(e.DQ, Nothing), New BigNumber(e.DQ), Nothing)
                Me.InverseQ = If(Not Object.ReferenceEquals(e.InverseQ, Nothing), New BigNumber(e.InverseQ), Nothing)
                Me.PrivateExponent = If(Not Object.ReferenceEquals(e.D, Nothing), New BigNumber(e.D), Nothing)
            End Sub

            ''' <summary>
            ''' With e True, every private component is dereferenced, so exporting private
            ''' parameters needs a key that was loaded with all of them.
            ''' </summary>
            Public Overrides Function ExportParameters(ByVal e As Boolean) As RSAParameters
                Dim f As New RSAParameters
                f.Modulus = Me.Modulus.GetBytes()
                f.Exponent = Me.Exponent.GetBytes()
                If e Then
                    f.P = Me.PrimeP.GetBytes()
                    f.Q = Me.PrimeQ.GetBytes()
                    f.DP = Me.ExponentP.GetBytes()
                    f.DQ = Me.ExponentQ.GetBytes()
                    f.InverseQ = Me.InverseQ.GetBytes()
                    f.D = Me.PrivateExponent.GetBytes()
                End If
                Return f
            End Function

            ''' <summary>
            ''' Applies the public Exponent, not PrivateExponent, to one block: the result is
            ''' input^Exponent mod Modulus.
            ''' </summary>
            Public Function DecryptRaw(ByVal e As Byte()) As Byte()
                ' The input must be exactly one key length. For example, 255 bytes against a
                ' 256-byte key is rejected before any arithmetic.
                If (e.Length <> Me._keyLength) Then
                    Throw New ArgumentException(ResourceHost.StringTable.GetString(14738))
                End If
                If Object.ReferenceEquals(Me.Modulus, Nothing) Then
                    Throw New ArgumentException(ResourceHost.StringTable.GetString(14810))
                End If
                Dim f As BigNumber = New BigNumber(e)
                ' Values not below the modulus are rejected, because reducing them mod Modulus
                ' would change the number.
                If (f >= Me.Modulus) Then
                    Throw New ArgumentException(ResourceHost.StringTable.GetString(14836))
                End If
                f = f.ModPow(Me.Exponent, Me.Modulus)
                Dim ah As Byte() = f.GetBytes()
                ' The result bytes are handed to PadBytes with the key length as the target size.
                Return PadBytes(ah, Me._keyLength)
            End Function

            Friend Shared SharedBuffer As Byte()

            ''' <summary>
            ''' Key size in bytes; DecryptRaw uses it both for the input check and as the output
            ''' size.
            ''' </summary>
            Friend _keyLength As Integer

            ''' <summary>
            ''' Components are Nothing until filled by FromXmlString or ImportParameters.
            ''' </summary>
            Friend Modulus As BigNumber

            Friend Exponent As BigNumber

            Friend PrimeP As BigNumber

            Friend PrimeQ As BigNumber

            Friend ExponentP As BigNumber

            Friend ExponentQ As BigNumber

            Friend InverseQ As BigNumber

            ''' <summary>
            ''' Filled from the D field of RSAParameters or from its matching XML element.
            ''' </summary>
            Friend PrivateExponent As BigNumber

            Private Const VersionOne As Integer = &H1

            Private Const VersionTwo As Integer = &H2
        End Class

    End Class

End Namespace
