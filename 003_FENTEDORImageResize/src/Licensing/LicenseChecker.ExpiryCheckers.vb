' Enforces license limits in three ways: a checker by date, one by elapsed days and one by count
' of uses. Each checker's entry method fits TimerCallback, updates the license data under
' LockObject, saves it, and once its limit is passed and its retry rule is met runs one shutdown
' sequence: notify the host, release it from disk or assembly, dispose the reminder timer,
' optionally show a filled-in message, raise the expired event and, for offline use, end the
' process. Alongside them sit a key-carrying License, a LicenseManager trigger and an RSA subclass
' that applies exponents to single key-sized blocks.
Imports FENTEDOR.ImageResize
Imports System.ComponentModel
Imports System.Threading
Imports System.Security.Cryptography
Imports HostEnvironment
Imports HostOperations
Imports HostKind
Imports StringResources
Imports Xml = System.Xml

Namespace Global.Licensing
Partial Friend Class LicenseChecker
    Inherits LicenseProvider

    Partial Private Class ExpiryCheckerByDate
        ''' <summary>
        ''' Shared across all instances of this checker; ReleaseTimer sets it back to Nothing after
        ''' disposing the timer.
        ''' </summary>
        Friend Shared Instance As LicenseChecker.ExpiryCheckerByDate
        ''' <summary>
        ''' Not assigned in the code here, so it must be set before a limit is reached: the shutdown
        ''' path calls Dispose on it without a null check, and inside the surrounding Try a Nothing
        ''' here would end the sequence before the message, the expired event and termination.
        ''' </summary>
        Friend ReminderTimer As Threading.Timer
        ''' <summary>
        ''' CurrentCount is raised at most once by this instance. RequiredCount is read only when
        ''' roaming is allowed.
        ''' </summary>
        Friend RetryCounters As LicenseChecker.RetryCounters
        ''' <summary>
        ''' Set the first time the limit is seen, so that repeated timer ticks past the limit do not
        ''' raise CurrentCount again.
        ''' </summary>
        Private _counted As Boolean
        Private _options As LicenseChecker.LicenseSettings
        Private _policy As LicenseChecker.LicenseData
        Private _handlerType As Type
        Private _keyMaterial As Byte() = New Byte() {}
        Private _vectorBytes As Byte() = New Byte() {}

        ''' <summary>
        ''' Stores the arguments as given. The license data object is then updated in place and
        ''' saved by CheckExpiry.
        ''' </summary>
        Public Sub New(ByVal options As LicenseChecker.LicenseSettings, ByVal policy As LicenseChecker.LicenseData, ByVal handlerType As Type, ByVal keyMaterial As Byte(), ByVal vectorBytes As Byte())
            _options = options
            _policy = policy
            _handlerType = handlerType
            _keyMaterial = keyMaterial
            _vectorBytes = vectorBytes
        End Sub

        ''' <summary>
        ''' Can be called when no timer was ever set. The shared Instance is cleared in either case.
        ''' </summary>
        Public Sub ReleaseTimer()
            If ReminderTimer IsNot Nothing Then ReminderTimer.Dispose()
            Instance = Nothing
        End Sub

        ''' <summary>
        ''' The Object parameter exists only so the method matches TimerCallback and is never read.
        ''' The whole body runs under LockObject, so no two checks or saves interleave.
        ''' </summary>
        Friend Sub CheckExpiry(ByVal state As Object)
            Dim message As String
            SyncLock LockObject
                ' IssuedOn is moved forward to the current time and saved whenever now is at or
                ' past it. If the clock is set back before IssuedOn, the stored value stays put,
                ' so the limit test below still uses the latest time seen. For example, a stored
                ' value of noon with a clock reset to nine leaves noon in place.
                If DateTime.Compare(DateTime.Now, _policy.IssuedOn) >= 0 Then
                    _policy.IssuedOn = DateTime.Now
                    SaveLicenseData(_policy, _handlerType, True, Nothing)
                End If
                ' The limit counts as reached once that latest-seen time is at or past NextCheck.
                If _policy.IssuedOn >= _options.NextCheck Then
                    If Not _counted Then
                        RetryCounters.CurrentCount += 1
                        _counted = True
                    End If
                    ' And binds tighter than OrElse, so this reads (roaming and RequiredCount <=
                    ' CurrentCount) or (not roaming and CurrentCount > 0). With roaming and
                    ' RequiredCount 3, shutdown waits until the count reaches 3. Without roaming,
                    ' the first counted pass is enough.
                    If _options.AllowRoaming AndAlso RetryCounters.RequiredCount <= RetryCounters.CurrentCount OrElse Not _options.AllowRoaming AndAlso RetryCounters.CurrentCount > 0 Then
                        ' The empty Catch means an exception at any step ends the sequence there,
                        ' with no error reaching the timer.
                        Try
                            ' Elevated only chooses which shutdown action the host is notified
                            ' with. A Nothing options object takes the plain Shutdown branch here.
                            If _options IsNot Nothing AndAlso _options.Elevated Then
                                ApplicationEvents.GetInstance().Notify(HostAction.ShutdownElevated)
                            Else
                                ApplicationEvents.GetInstance().Notify(HostAction.Shutdown)
                            End If
                            ' Release depends on where the host reports it was loaded from. Any
                            ' other location skips both release calls.
                            If ApplicationEvents.GetInstance().GetLocation() = HostLocation.HDD Then ApplicationEvents.GetInstance().ReleaseFromDisk(ApplicationEvents.GetInstance().GetPath())
                            If ApplicationEvents.GetInstance().GetLocation() = HostLocation.ExternalAssembly Then ApplicationEvents.GetInstance().ReleaseFromAssembly(ApplicationEvents.GetInstance().GetPath())
                            ReminderTimer.Dispose()
                            If _options.ShowSplash Then
                                ' ActivationUrl serves as the message template. Its two
                                ' placeholders are replaced with NextCheck and the current time,
                                ' each in default ToString form.
                                message = _options.ActivationUrl
                                message = message.Replace(LicenseChecker.LicenseConstants.LookupKey19, _options.NextCheck.ToString())
                                message = message.Replace(LicenseChecker.LicenseConstants.LookupKey20, DateTime.Now.ToString())
                                If _options.AllowOfflineUse Then
                                    ' With keep-alive enabled, a shutdown timer starts that first
                                    ' fires after _keepAliveInterval and then every 30000 ms, that
                                    ' is, every 30 seconds.
                                    If _enableKeepAlive Then KeepAliveTimerHost.ShutdownTimer = New Threading.Timer(New TimerCallback(AddressOf New KeepAliveTimerHost().OnShutdownTick), Nothing, _keepAliveInterval, 30000)
                                    Try
                                        ' Disables input to the main window before the message
                                        ' appears. Failures, such as a process without a window,
                                        ' are ignored.
                                        EnableWindow(Process.GetCurrentProcess().MainWindowHandle, False)
                                    Catch
                                    End Try
                                End If
                                ShowMessage(message)
                            End If
                            ' Raised whether or not a message was shown.
                            ApplicationEvents.RaiseExpired()
                            If _options.AllowOfflineUse Then
                                Try
                                    ' Ends the process with exit code 1. The Return covers the
                                    ' case where the call fails and its error is swallowed.
                                    TerminateProcess(GetCurrentProcess(), 1)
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

    End Class

    ''' <summary>
    ''' Counts whole days of use since the last check and runs the shared shutdown sequence once the
    ''' total exceeds WarningDays. It has the same roaming and retry rules as the date checker.
    ''' </summary>
    Private Class ExpiryCheckerByDays
        Friend Shared Instance As LicenseChecker.ExpiryCheckerByDays
        Friend ReminderTimer As Threading.Timer
        Private _options As LicenseChecker.LicenseSettings
        Private _state As LicenseChecker.LicenseData
        Friend RetryCounters As LicenseChecker.RetryCounters
        Private _counted As Boolean
        Private _targetType As Type
        Private _keyMaterial As Byte() = New Byte() {}
        Private _vectorBytes As Byte() = New Byte() {}

        Public Sub New(ByVal options As LicenseChecker.LicenseSettings, ByVal state As LicenseChecker.LicenseData, ByVal targetType As Type, ByVal keyMaterial As Byte(), ByVal vectorBytes As Byte())
            _options = options
            _state = state
            _targetType = targetType
            _keyMaterial = keyMaterial
            _vectorBytes = vectorBytes
        End Sub

        Public Sub ReleaseTimer()
            If ReminderTimer IsNot Nothing Then ReminderTimer.Dispose()
            Instance = Nothing
        End Sub

        ''' <summary>
        ''' The parameter is not read. Everything happens under LockObject, like the other checkers.
        ''' </summary>
        Friend Sub CheckExpiry(ByVal state As Object)
            Dim previousDays As Integer
            Dim checkedAt As DateTime
            Dim remaining As Integer
            Dim message As String
            SyncLock LockObject
                previousDays = _state.ElapsedDays
                ' previousDays equals ElapsedDays, so this holds exactly when the whole-day gap
                ' since LastCheckedOn is nonzero. Because LastCheckedOn is reset only then, gaps
                ' shorter than a day add up toward the next whole day instead of being lost; for
                ' example, two 14-hour gaps give Days 0 and then 1.
                If previousDays <> _state.ElapsedDays + Math.Abs(DateTime.Now.Subtract(_state.LastCheckedOn).Days) Then
                    ' Days are added only when now is later than LastCheckedOn. With a clock set
                    ' back three days, nothing is added, yet LastCheckedOn still moves to the
                    ' earlier time below.
                    If DateTime.Now.CompareTo(_state.LastCheckedOn) > 0 Then _state.ElapsedDays += Math.Abs(DateTime.Now.Subtract(_state.LastCheckedOn).Days)
                    checkedAt = DateTime.Now
                    _state.LastCheckedOn = checkedAt
                    ' The host is given the new total before it is saved.
                    ApplicationEvents.GetInstance().SetElapsedDays(_state.ElapsedDays)
                    SaveLicenseData(_state, _targetType, True, Nothing)
                End If
                ' Strictly greater, so with WarningDays 30 the limit takes effect from day 31.
                If _state.ElapsedDays > _options.WarningDays Then
                    If Not _counted Then
                        RetryCounters.CurrentCount += 1
                        _counted = True
                    End If
                    If _options.AllowRoaming AndAlso RetryCounters.RequiredCount <= RetryCounters.CurrentCount OrElse Not _options.AllowRoaming AndAlso RetryCounters.CurrentCount > 0 Then
                        Try
                            If _options IsNot Nothing AndAlso _options.Elevated Then
                                ApplicationEvents.GetInstance().Notify(HostAction.ShutdownElevated)
                            Else
                                ApplicationEvents.GetInstance().Notify(HostAction.Shutdown)
                            End If
                            If ApplicationEvents.GetInstance().GetLocation() = HostLocation.HDD Then ApplicationEvents.GetInstance().ReleaseFromDisk(ApplicationEvents.GetInstance().GetPath())
                            If ApplicationEvents.GetInstance().GetLocation() = HostLocation.ExternalAssembly Then ApplicationEvents.GetInstance().ReleaseFromAssembly(ApplicationEvents.GetInstance().GetPath())
                            ReminderTimer.Dispose()
                            ' AllowDowngrade gates the message, and ServerUrl serves as its
                            ' template.
                            If _options.AllowDowngrade Then
                                ' Inside this branch ElapsedDays exceeds WarningDays. For example,
                                ' 30 - 31 gives -1, and the clamp turns it into 0 before it fills
                                ' the remaining-days placeholder.
                                remaining = _options.WarningDays - _state.ElapsedDays
                                If remaining < 0 Then remaining = 0
                                message = _options.ServerUrl
                                message = message.Replace(LicenseChecker.LicenseConstants.LookupKey15, _state.ElapsedDays.ToString())
                                message = message.Replace(LicenseChecker.LicenseConstants.LookupKey18, _options.WarningDays.ToString())
                                message = message.Replace(LicenseChecker.LicenseConstants.LookupKey16, remaining.ToString())
                                If _options.AllowOfflineUse Then
                                    ' Same keep-alive timer as in the date checker: first tick
                                    ' after _keepAliveInterval, then every 30 seconds.
                                    If _enableKeepAlive Then KeepAliveTimerHost.ShutdownTimer = New Threading.Timer(New TimerCallback(AddressOf New KeepAliveTimerHost().OnShutdownTick), Nothing, _keepAliveInterval, 30000)
                                    Try
                                        EnableWindow(Process.GetCurrentProcess().MainWindowHandle, False)
                                    Catch
                                    End Try
                                End If
                                ShowMessage(message)
                            End If
                            ApplicationEvents.RaiseExpired()
                            If _options.AllowOfflineUse Then
                                Try
                                    TerminateProcess(GetCurrentProcess(), 1)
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

    End Class

    ''' <summary>
    ''' Counts uses instead of time. Each CountUse call adds one to LicenseCount and compares it
    ''' with CacheMinutes, which serves as the use limit here.
    ''' </summary>
    Private Class ExpiryCheckerByCount
        Friend Shared Instance As LicenseChecker.ExpiryCheckerByCount
        Friend ReminderTimer As Threading.Timer
        Private _options As LicenseChecker.LicenseSettings
        Private _state As LicenseChecker.LicenseData
        Friend UsageCounter As LicenseChecker.RetryCounters
        Private _counted As Boolean
        Private _targetType As Type
        Private _keyMaterial As Byte() = New Byte() {}
        Private _vectorBytes As Byte() = New Byte() {}

        Public Sub ReleaseTimer()
            If ReminderTimer IsNot Nothing Then ReminderTimer.Dispose()
            Instance = Nothing
        End Sub

        ''' <summary>
        ''' Stores the arguments as given. The license data object is updated in place and saved by
        ''' CountUse.
        ''' </summary>
        Public Sub New(ByVal options As LicenseChecker.LicenseSettings, ByVal state As LicenseChecker.LicenseData, ByVal targetType As Type, ByVal keyMaterial As Byte(), ByVal vectorBytes As Byte())
            _options = options
            _state = state
            _targetType = targetType
            _keyMaterial = keyMaterial
            _vectorBytes = vectorBytes
        End Sub

        ''' <summary>
        ''' The count rises on every call, including calls made after the limit has been reached.
        ''' </summary>
        Friend Sub CountUse(ByVal state As Object)
            Dim remaining As Integer
            Dim message As String
            SyncLock LockObject
                ' The increment is passed to the host and saved before the limit test, so the use
                ' that reaches the limit is recorded even if shutdown follows.
                _state.LicenseCount += 1
                ApplicationEvents.GetInstance().SetUsageCount(_state.LicenseCount)
                SaveLicenseData(_state, _targetType, True, Nothing)
                ' With CacheMinutes 10, the tenth call reaches the limit.
                If _state.LicenseCount >= _options.CacheMinutes Then
                    If Not _counted Then
                        UsageCounter.CurrentCount += 1
                        _counted = True
                    End If
                    ' Unlike the other two checkers, this sequence has no surrounding Try, so an
                    ' exception from any step propagates out of CountUse.
                    If _options.AllowRoaming AndAlso UsageCounter.RequiredCount <= UsageCounter.CurrentCount OrElse Not _options.AllowRoaming AndAlso UsageCounter.CurrentCount > 0 Then
                        If _options IsNot Nothing AndAlso _options.Elevated Then
                            ApplicationEvents.GetInstance().Notify(HostAction.ShutdownElevated)
                        Else
                            ApplicationEvents.GetInstance().Notify(HostAction.Shutdown)
                        End If
                        If ApplicationEvents.GetInstance().GetLocation() = HostLocation.HDD Then ApplicationEvents.GetInstance().ReleaseFromDisk(ApplicationEvents.GetInstance().GetPath())
                        If ApplicationEvents.GetInstance().GetLocation() = HostLocation.ExternalAssembly Then ApplicationEvents.GetInstance().ReleaseFromAssembly(ApplicationEvents.GetInstance().GetPath())
                        ReminderTimer.Dispose()
                        If _options.AllowShare Then
                            ' At count 10 with limit 10 this gives 0. Counts above the limit would
                            ' go negative and are clamped to 0.
                            remaining = _options.CacheMinutes - _state.LicenseCount
                            If remaining < 0 Then remaining = 0
                            message = _options.SupportUrl
                            message = message.Replace(LicenseChecker.LicenseConstants.LookupKey25, _state.LicenseCount.ToString())
                            message = message.Replace(LicenseChecker.LicenseConstants.LookupKey26, _options.CacheMinutes.ToString())
                            message = message.Replace(LicenseChecker.LicenseConstants.LookupKey17, remaining.ToString())
                            If _options.AllowOfflineUse Then
                                If _enableKeepAlive Then KeepAliveTimerHost.ShutdownTimer = New Threading.Timer(New TimerCallback(AddressOf New KeepAliveTimerHost().OnShutdownTick), Nothing, _keepAliveInterval, 30000)
                                Try
                                    EnableWindow(Process.GetCurrentProcess().MainWindowHandle, False)
                                Catch
                                End Try
                            End If
                            ShowMessage(message)
                        End If
                        ApplicationEvents.RaiseExpired()
                        ' This is the last step of the method, so no Return is needed after the
                        ' termination attempt.
                        If _options.AllowOfflineUse Then
                            Try
                                TerminateProcess(GetCurrentProcess(), 1)
                            Catch
                            End Try
                        End If
                    End If
                End If
            End SyncLock
        End Sub

    End Class

    ''' <summary>
    ''' The attribute makes LicenseManager use LicenseChecker as the license provider for this
    ''' class.
    ''' </summary>
    <LicenseProviderAttribute(GetType(LicenseChecker))>
    Private Class LicenseValidator

        ''' <summary>
        ''' Resolves a type from a metadata token and asks LicenseManager to validate it. Validate
        ''' throws LicenseException when the provider grants no valid license.
        ''' </summary>
        Private Sub ValidateLicense()
            LicenseManager.Validate(Type.GetTypeFromHandle(Metadata.MetadataResolver.ResolveTypeHandle(33554547)))
        End Sub

    End Class

    ''' <summary>
    ''' A License whose LicenseKey is the text passed to the constructor. The owner and Tag are
    ''' stored but not read by this class.
    ''' </summary>
    Friend Class LicenseEnvelope
        Inherits License

        Private _owner As Object, _keyText As String
        Friend Tag As Object

        Public Sub New(ByVal owner As Object, ByVal keyText As String)
            _owner = owner

            _keyText = keyText
        End Sub

        Public Overrides ReadOnly Property LicenseKey() As String
            Get
                Return _keyText
            End Get
        End Property

        Public Overrides Sub Dispose()

        End Sub

    End Class

    Partial Friend Class XmlRsaAlgorithm
        Inherits RSA
        Private Const KeyFormatOne As Integer = 1
        Private Const KeyFormatTwo As Integer = 2

        Friend Shared SharedKeyBytes As Byte()

        ''' <summary>
        ''' Key length in bytes. The parameterless constructor uses 256, and the other divides a bit
        ''' count by 8 with integer division, so 1024 gives 128 and 1020 gives 127.
        ''' </summary>
        Friend KeySizeBytes As Int32

        ' RSAKey
        Friend Modulus As LicenseChecker.BigNumber
        Friend Exponent As LicenseChecker.BigNumber
        Friend P As LicenseChecker.BigNumber
        Friend Q As LicenseChecker.BigNumber
        Friend DP As LicenseChecker.BigNumber
        Friend DQ As LicenseChecker.BigNumber
        Friend InverseQ As LicenseChecker.BigNumber
        Friend D As LicenseChecker.BigNumber

        Public Sub New()
            KeySizeBytes = 256
        End Sub

        Public Sub New(ByVal keySize As Int32)
            KeySizeBytes = keySize \ 8
        End Sub

        ''' <summary>
        ''' Clears every number first, so an element missing from the XML leaves its field Nothing.
        ''' Each element is offered to ReadNumberElement in turn, and the first True return moves on
        ''' to the next node.
        ''' </summary>
        Public Overrides Sub FromXmlString(ByVal xmlString As String)
            Dim stringReader As New IO.StringReader(xmlString)
            Dim xmlReader As New Xml.XmlTextReader(stringReader)
            ' With no resolver set, the reader fetches no external DTDs or entities.
            xmlReader.XmlResolver = Nothing
            Dim elementName As String
            With Me
                .Modulus = Nothing
                .Exponent = Nothing
                .P = Nothing
                .Q = Nothing
                .DP = Nothing
                .DQ = Nothing
                .InverseQ = Nothing
                .D = Nothing
            End With
            ' MoveToContent skips whitespace, comments and processing instructions, so only
            ' content nodes reach the Select.
            While (xmlReader.MoveToContent() <> Xml.XmlNodeType.None)
                Select Case xmlReader.NodeType
                    Case Xml.XmlNodeType.Element
                        elementName = xmlReader.Name
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(45888), Modulus)) Then
                            Continue While
                        End If
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(45906), Exponent)) Then
                            Continue While
                        End If
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(45926), P)) Then
                            Continue While
                        End If
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(45932), Q)) Then
                            Continue While
                        End If
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(45938), DP)) Then
                            Continue While
                        End If
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(45946), DQ)) Then
                            Continue While
                        End If
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(45954), InverseQ)) Then
                            Continue While
                        End If
                        If (ReadNumberElement(xmlReader, elementName, StringTable.GetString(40824), D)) Then
                            Continue While
                        End If

                        ' An element matching none of the names has its text read and discarded.
                        xmlReader.ReadString()
                    Case Xml.XmlNodeType.EndElement
                        xmlReader.ReadEndElement()
                    ' Text or other content outside the handled cases aborts the load with
                    ' ArgumentException, leaving any numbers read so far in place.
                    Case Else
                        Throw New ArgumentException()
                End Select
            End While
        End Sub

        ''' <summary>
        ''' Modulus and Exponent are always wrapped. The other six become Nothing when their arrays
        ''' are absent, as in a public-only key.
        ''' </summary>
        Public Overrides Sub ImportParameters(ByVal parameters As RSAParameters)
            Modulus = New LicenseChecker.BigNumber(parameters.Modulus)
            Exponent = New LicenseChecker.BigNumber(parameters.Exponent)
            P = If(Not Object.ReferenceEquals(parameters.P, Nothing), New LicenseChecker.BigNumber(parameters.P), Nothing)
            Q = If(Not Object.ReferenceEquals(parameters.Q, Nothing), New LicenseChecker.BigNumber(parameters.Q), Nothing)
            DP = If(Not Object.ReferenceEquals(parameters.DP, Nothing), New LicenseChecker.BigNumber(parameters.DP), Nothing)
            DQ = If(Not Object.ReferenceEquals(parameters.DQ, Nothing), New LicenseChecker.BigNumber(parameters.DQ), Nothing)
            InverseQ = If(Not Object.ReferenceEquals(parameters.InverseQ, Nothing), New LicenseChecker.BigNumber(parameters.InverseQ), Nothing)
            D = If(Not Object.ReferenceEquals(parameters.D, Nothing), New LicenseChecker.BigNumber(parameters.D), Nothing)
        End Sub

        ''' <summary>
        ''' The private branch calls GetBytes on all six private fields, so a key loaded without
        ''' them throws a NullReferenceException when private parameters are requested.
        ''' </summary>
        Public Overrides Function ExportParameters(ByVal includePrivateParameters As Boolean) As RSAParameters
            Dim result As New RSAParameters()
            result.Modulus = Modulus.GetBytes()
            result.Exponent = Exponent.GetBytes()
            If (includePrivateParameters) Then
                result.P = P.GetBytes()
                result.Q = Q.GetBytes()
                result.DP = DP.GetBytes()
                result.DQ = DQ.GetBytes()
                result.InverseQ = InverseQ.GetBytes()
                result.D = D.GetBytes()
            End If
            Return result
        End Function

        ''' <summary>
        ''' Raw modular exponentiation with no padding step. The block must be exactly KeySizeBytes
        ''' long, and the result is passed through AlignToLength with the same length so callers get
        ''' a block of the key size.
        ''' </summary>
        Public Function ApplyPublicExponent(ByVal block As Byte()) As Byte()
            If (block.Length <> KeySizeBytes) Then
                Throw New ArgumentException(StringTable.GetString(45974))
            End If

            If (Object.ReferenceEquals(Modulus, Nothing)) Then
                Throw New ArgumentException(StringTable.GetString(46046))
            End If

            Dim value As New LicenseChecker.BigNumber(block)
            ' The block, read as a number, must be below Modulus. A larger value would be reduced
            ' by the modulus and would not come back unchanged.
            If (value >= Modulus) Then
                Throw New ArgumentException(StringTable.GetString(46072))
            End If

            value = value.ModPow(Exponent, Modulus)
            Dim resultBytes As Byte() = value.GetBytes()
            Return AlignToLength(resultBytes, KeySizeBytes)
        End Function

        ''' <summary>
        ''' Same checks and sizing as ApplyPublicExponent, but it requires D and raises the block to
        ''' D modulo Modulus. P, Q, DP, DQ and InverseQ are not used.
        ''' </summary>
        Public Function ApplyPrivateExponent(ByVal block As Byte()) As Byte()
            If (block.Length <> KeySizeBytes) Then
                Throw New ArgumentException(StringTable.GetString(45974))
            End If

            If (Object.ReferenceEquals(D, Nothing)) Then
                Throw New ArgumentException(StringTable.GetString(46118))
            End If

            Dim value As New LicenseChecker.BigNumber(block)
            If (value >= Modulus) Then
                Throw New ArgumentException(StringTable.GetString(46072))
            End If

            value = value.ModPow(D, Modulus)
            Dim resultBytes As Byte() = value.GetBytes()
            Return AlignToLength(resultBytes, KeySizeBytes)
        End Function

    End Class

End Class
End Namespace
