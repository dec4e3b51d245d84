' Handles license checking for the component: it builds file paths next to the assembly, decrypts
' or fetches license responses, and reacts when a license is refused or broken. A local or remote
' request carries a random 8-byte nonce. The reply is accepted only if it echoes that nonce, and
' it then becomes a session with a periodic timer. Denied replies go to HandleNonFatalError and
' broken or failed ones to HandleFatalError, unless noShow is set. The instance methods form a
' four-word XorShift generator whose state the caller must first set with SeedState.
' LoadLicenseState fills the shared key strings and starts a clock monitor once.
Imports FENTEDOR.ImageResize
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ServiceModel
Imports System.Runtime.InteropServices
Imports StringResources

Namespace Global.Licensing
Partial Friend Class LicenseChecker
	Inherits LicenseProvider
    'Fields
    Private Const ExpectedStatusCode As Integer = 1718264361
    ''' <summary>
    ''' Equals 1/2^31, so a 31-bit value times this lies in [0, 1).
    ''' </summary>
    Private Const IntToUnitFactor As Double = 4.656612873077393E-10
    ''' <summary>
    ''' Equals 1/2^32, used to scale a full 32-bit state word into [0, 1).
    ''' </summary>
    Private Const RangeScaleFactor As Double = 2.3283064365386963E-10
    ''' <summary>
    ''' Fixed starting values for the second to fourth generator state words; only the first word
    ''' comes from the SeedState argument.
    ''' </summary>
    Private Const SeedA As UInteger = 842502087UI
    Private Const SeedB As UInteger = 3579807591UI
    Private Const SeedC As UInteger = 273326509UI
    ''' <summary>
    ''' The four XorShift state words. Each generator call shifts them down one place and writes a
    ''' new last word, which is also that call's output.
    ''' </summary>
    Private _stateA As UInteger
    Private _stateB As UInteger
    Private _stateC As UInteger
    Private _stateD As UInteger

    ''' <summary>
    ''' The top bit of a 32-bit word. NextBool starts its bit mask here after drawing a fresh word.
    ''' </summary>
    Private Const HighBitMask As UInteger = 2147483648UI

    ''' <summary>
    ''' The word NextBool takes bits from, and the single-bit mask marking the bit it tested last.
    ''' </summary>
    Private _cachedWord As UInteger
    Private _remainingBits As UInteger

    ''' <summary>
    ''' Time of the previous OnTimerElapsed call, used to measure the gap between ticks.
    ''' </summary>
    Private Shared _lastTickTime As DateTime
    Private Shared _exitHandlerAdded As Boolean
    ''' <summary>
    ''' Three key strings and a license text filled by LoadLicenseState, either from stored data or
    ''' from the fallback values.
    ''' </summary>
    Private Shared FirstKey As String
    Private Shared SecondKey As String
    Private Shared ThirdKey As String
    Private Shared LicenseKeyText As String
    Private Shared _initialized As Boolean
    Private Shared _timerStarted As Boolean
    Private Shared _syncLock As Object
    Private Shared _handlerDetached As Boolean
    ''' <summary>
    ''' When set, the failure handlers also start a KeepAliveTimerHost shutdown timer. Its first
    ''' tick comes after _keepAliveInterval ms and it then repeats every 30 s.
    ''' </summary>
    Friend Shared _enableKeepAlive As Boolean
    Friend Shared _keepAliveInterval As Integer
    Private Shared FallbackKeyA As String
    Private Shared FallbackKeyB As String
    Private Shared FallbackKeyC As String

    ''' <summary>
    ''' Formats a string-table template with the license directory and "&lt;assembly
    ''' name&gt;&lt;separator&gt;&lt;b&gt;". ComposeAlternatePath uses a second template, and
    ''' ComposeTempPath uses the user temp folder instead.
    ''' </summary>
    Friend Shared Function ComposeContextPath(ByVal b As String) As String
        Dim baseDir As String = GetLicenseDirectory(LicenseManager.CurrentContext)
        Return String.Format(StringTable.WoDsE2nMhH(36856), baseDir, GetType(LicenseChecker).Assembly.GetName().Name & StringTable.WoDsE2nMhH(3242) & b)
    End Function
    Friend Shared Function ComposeAlternatePath(ByVal b As String) As String
        Dim baseDir As String = GetLicenseDirectory(LicenseManager.CurrentContext)
        Return String.Format(StringTable.WoDsE2nMhH(36882), baseDir, GetType(LicenseChecker).Assembly.GetName().Name & StringTable.WoDsE2nMhH(3242) & b)
    End Function
    Friend Shared Function ComposeTempPath(ByVal b As String) As String
        Return String.Format(StringTable.WoDsE2nMhH(36856), Path.GetTempPath(), GetType(LicenseChecker).Assembly.GetName().Name & StringTable.WoDsE2nMhH(3242) & b)
    End Function

    ''' <summary>
    ''' Returns String.Empty for null or empty input. Otherwise it encodes with the system default
    ''' code page, passes the bytes through StringTable.V5pspZ50M0, and renders the result as hex.
    ''' BitConverter.ToString output has its string-table separator removed.
    ''' </summary>
    Friend Shared Function HashToHexString(ByVal b As String) As String
        If b Is Nothing OrElse b.Length = 0 Then Return String.Empty
        Dim data As Byte() = Encoding.Default.GetBytes(b)
        Dim b0() As Byte = StringTable.V5pspZ50M0(data)
        Dim hexText As String = BitConverter.ToString(b0)
        Return hexText.Replace(StringTable.WoDsE2nMhH(21308), "")
    End Function

	''' <summary>
	''' Prefers the assembly path reported by a design-time ITypeResolutionService from the license
	''' context. Without one, it falls back to the assembly CodeBase with a string-table prefix
	''' stripped. If that prefix is absent, it uses the module's file name. Either way it returns
	''' only the directory part.
	''' </summary>
	Friend Shared Function GetLicenseDirectory(baseDir As LicenseContext) As String
        Dim berelativeto As String = Nothing
        If Not baseDir Is Nothing Then
            Dim resolutionService As ITypeResolutionService = DirectCast(baseDir.GetService(GetType(ITypeResolutionService)), ITypeResolutionService)
            If Not resolutionService Is Nothing Then berelativeto = Path.GetDirectoryName(resolutionService.GetPathOfAssembly(GetType(LicenseChecker).Assembly.GetName()))
        End If
        If Not berelativeto Is Nothing Then Return berelativeto

        berelativeto = GetType(LicenseChecker).Assembly.CodeBase
        If berelativeto.StartsWith(StringTable.WoDsE2nMhH(36910)) Then berelativeto = berelativeto.Replace(StringTable.WoDsE2nMhH(36910), "") Else berelativeto = GetType(LicenseChecker).Module.FullyQualifiedName
        Return Path.GetDirectoryName(berelativeto)
    End Function

    ''' <summary>
    ''' Reinterprets b as unsigned by masking through Long, so -1 becomes 4294967295 without an
    ''' overflow error. The other three words reset to the fixed seeds, so equal arguments give
    ''' equal sequences.
    ''' </summary>
    Friend Sub SeedState(ByVal b As Integer)
		_stateA = CUInt(CLng(b) And &HFFFFFFFFL)
		_stateB = SeedA
		_stateC = SeedB
		_stateD = SeedC
	End Sub

	''' <summary>
	''' Yields a value from 0 to 2^31-2.
	''' </summary>
	Friend Function NextRandomInt() As Integer
		' Use Marsaglia's XORShift method to generate a new number.
		Dim t As UInteger = _stateA Xor (_stateA << 11)
		_stateA = _stateB
		_stateB = _stateC
		_stateC = _stateD

		_stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))

		' discard the sign bit of w
		Dim r As UInteger = _stateD And 2147483647UI

		' 2^31-1 is rejected by drawing again, so the result can never equal Integer.MaxValue.
		If (r = 2147483647UI) Then
			' if the result is all ones, return a new number
			Return NextRandomInt()
		Else
			Return CInt(r)
		End If
	End Function
    ''' <summary>
    ''' Scales a 31-bit draw into [0, b) by multiplying by 1/2^31 and b, then truncating. For
    ''' example, b=10 with a draw of 2^30 gives Fix(0.5*10)=5. A negative b throws.
    ''' </summary>
    Friend Function NextScaledInt(ByVal b As Integer) As Integer
        If (b < 0) Then Throw New Exception(StringTable.WoDsE2nMhH(36930) & b.ToString() & StringTable.WoDsE2nMhH(36956))

        Dim t As UInteger = _stateA Xor (_stateA << 11)
        _stateA = _stateB
        _stateB = _stateC
        _stateC = _stateD

        _stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))
        Return CInt(Fix(IntToUnitFactor * CInt(_stateD And 2147483647UI) * b))
    End Function
    ''' <summary>
    ''' A result outside [b, e] is replaced by e, so callers always get a value within the bounds.
    ''' </summary>
    Friend Function NextIntInRange(ByVal b As Integer, ByVal e As Integer) As Integer
        Dim newV As Integer = NextRangeInternal(b, e)
        If newV < b OrElse newV > e Then Return e Else Return newV
    End Function
    ''' <summary>
    ''' Throws if b &gt; e. In the normal branch it maps a 31-bit draw onto the span e-b and adds b.
    ''' For example, b=5, e=15 and a draw of 2^30 give 5+Fix(0.5*10)=10.
    ''' </summary>
    Private Function NextRangeInternal(ByVal b As Integer, ByVal e As Integer) As Integer
        If (b > e) Then Throw New Exception(StringTable.WoDsE2nMhH(37008))

        Dim t As UInteger = _stateA Xor (_stateA << 11)
        _stateA = _stateB
        _stateB = _stateC
        _stateC = _stateD

        Dim range As Integer = e - b

        ' A negative difference means e-b did not fit an Integer. This branch widens to Long and
        ' scales the full 32-bit word by 1/2^32 instead.
        If (range < 0) Then
            _stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))
            Return CInt(CLng(b) + CLng(Fix(RangeScaleFactor * _stateD * (CLng(e) - CLng(b)))))
        Else
            _stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))
            Return b + CInt(Fix(IntToUnitFactor * CInt(_stateD And 2147483647UI) * range))
        End If
    End Function

    ''' <summary>
    ''' Returns a value in [0, 1) built from the low 31 bits of the new state word.
    ''' </summary>
    Friend Function NextDouble() As Double
        Dim t As UInteger = _stateA Xor (_stateA << 11)
        _stateA = _stateB
        _stateB = _stateC
        _stateC = _stateD
        _stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))
        Return IntToUnitFactor * CInt(_stateD And 2147483647UI)
    End Function

    ''' <summary>
    ''' Works on local copies of the state and stores them back at the end. Each generated word
    ''' fills four bytes, low byte first.
    ''' </summary>
    Friend Sub FillRandomBytes(ByVal b As Byte())
        Dim j2 As UInteger = _stateA
        Dim j3 As UInteger = _stateB
        Dim j4 As UInteger = _stateC
        Dim w As UInteger = _stateD

        Dim i As Integer = 0

        Dim t As UInteger
        ' The loop runs only while four whole bytes remain. For a 10-byte array, bound is 7, so
        ' words fill bytes 0-3 and 4-7 and the tail code fills 8-9. An empty array leaves both the
        ' bytes and the state unchanged.
        Dim bound As Integer = b.Length - 3
        While i < bound
            t = j2 Xor (j2 << 11)
            j2 = j3
            j3 = j4
            j4 = w
            w = w Xor (w >> 19) Xor (t Xor (t >> 8))

            b(i) = CByte(w And &HFFUI)
            i = i + 1
            b(i) = CByte((w >> 8) And &HFFUI)
            i = i + 1
            b(i) = CByte((w >> 16) And &HFFUI)
            i = i + 1
            b(i) = CByte(w >> 24)
            i = i + 1
        End While
        ' One extra word supplies the last one to three bytes. Its unused high bytes are dropped,
        ' but the state still advances.
        If i < b.Length Then
            t = j2 Xor (j2 << 11)
            j2 = j3
            j3 = j4
            j4 = w
            w = w Xor (w >> 19) Xor (t Xor (t >> 8))
            b(i) = CByte(w And &HFFUI)
            i = i + 1
            If i < b.Length Then
                b(i) = CByte((w >> 8) And &HFFUI)
                i = i + 1
                If i < b.Length Then
                    b(i) = CByte((w >> 16) And &HFFUI)
                    i = i + 1
                    If i < b.Length Then b(i) = CByte(w >> 24)
                End If
            End If
        End If

        _stateA = j2
        _stateB = j3
        _stateC = j4
        _stateD = w
    End Sub

    ''' <summary>
    ''' Returns the whole new state word, all 32 bits.
    ''' </summary>
    Friend Function NextUInt() As UInteger
        Dim t As UInteger = _stateA Xor (_stateA << 11)
        _stateA = _stateB
        _stateB = _stateC
        _stateC = _stateD
        _stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))
        Return _stateD
    End Function

    ''' <summary>
    ''' Clears the sign bit, giving 0 to Integer.MaxValue. Unlike NextRandomInt, it does not redraw
    ''' on MaxValue.
    ''' </summary>
    Friend Function NextNonNegativeInt() As Integer
        Dim t As UInteger = _stateA Xor (_stateA << 11)
        _stateA = _stateB
        _stateB = _stateC
        _stateC = _stateD
        _stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))
        Return CInt(_stateD And 2147483647UI)
    End Function
    ''' <summary>
    ''' Serves 32 booleans per generated word. The mask moves one bit lower per call, and when it
    ''' reaches bit 0 a new word is drawn and the mask restarts at the top bit. The result is True
    ''' when the tested bit is clear.
    ''' </summary>
    Friend Function NextBool() As Boolean
        If _remainingBits = 1UI Then
            Dim t As UInteger = _stateA Xor (_stateA << 11)
            _stateA = _stateB
            _stateB = _stateC
            _stateC = _stateD
            _stateD = _stateD Xor (_stateD >> 19) Xor (t Xor (t >> 8))
            _cachedWord = _stateD
            _remainingBits = HighBitMask
            Return ((_cachedWord And _remainingBits) = 0UI)
        End If
        _remainingBits = _remainingBits >> 1
        Return ((_cachedWord And _remainingBits) = 0UI)
    End Function

    Private Sub Noop()

    End Sub


    ''' <summary>
    ''' File time counts in 100 ns units, so 10,000,000 is one second. Two ticks closer than a
    ''' second apart end the process with exit code 1, and the time is then recorded for the next
    ''' comparison.
    ''' </summary>
    Private Shared Sub OnTimerElapsed(ByVal b As Object, ByVal e As System.Timers.ElapsedEventArgs)
        If Math.Abs(Date.Now.ToFileTimeUtc - _lastTickTime.ToFileTimeUtc) < 10000000L Then TerminateProcess(GetCurrentProcess(), 1)
        _lastTickTime = Date.Now
    End Sub
	''' <summary>
	''' Compares clen bytes of baaabA from ibaaA with baaabB from ibaaB. It returns False, instead
	''' of throwing, when either range would run past its array end.
	''' </summary>
	Private Shared Function BytesMatchAt(ByVal baaabA As Byte(), ByVal baaabB As Byte(), ByVal ibaaA As Int32, ByVal ibaaB As Int32, ByVal clen As Int32) As Boolean
		If ibaaA + clen > baaabA.Length OrElse ibaaB + clen > baaabB.Length Then Return False
		Dim i As Int32
		For i = 0 To clen - 1
			If baaabA(ibaaA + i) <> baaabB(ibaaB + i) Then Return False
		Next

		Return True
	End Function

	''' <summary>
	''' Shown when a reply is missing, undecryptable or does not echo the nonce. It differs from
	''' HandleNonFatalError only in the flag that gates the message and in the message source.
	''' </summary>
	Private Shared Sub HandleFatalError(ByVal objCVMsg As LicenseSettings)
        If objCVMsg.ogp6Pasddn Then
            Dim psv As String = objCVMsg.ProxyPassword
            ' With AllowOfflineUse, it may arm the keep-alive timer and tries to disable the main
            ' window before the message box. PXVLoKilph runs whether or not a message was shown,
            ' and the process is then killed.
            If objCVMsg.AllowOfflineUse Then
                If _enableKeepAlive Then
                    Dim timerHost As New KeepAliveTimerHost()
                    ' The timer is stored in a shared field so it stays referenced after this
                    ' method returns.
                    KeepAliveTimerHost.ShutdownTimer = New System.Threading.Timer(AddressOf timerHost.OnShutdownTick, Nothing, _keepAliveInterval, 30000)
                End If
                Try
                    EnableWindow(Process.GetCurrentProcess().MainWindowHandle, False)
                Catch
                End Try
            End If
            ShowMessage(psv)
        End If
        HostEnvironment.ApplicationEvents.PXVLoKilph()

        If objCVMsg.AllowOfflineUse Then
            Try
                TerminateProcess(GetCurrentProcess(), 1)
            Catch
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Used for explicit denials. The message is taken from CertificateSubject and gated by
    ''' AllowRehost.
    ''' </summary>
    Private Shared Sub HandleNonFatalError(ByVal objCVMsg As LicenseSettings)
        If objCVMsg.AllowRehost Then
            Dim psv As String = objCVMsg.CertificateSubject
            If objCVMsg.AllowOfflineUse Then
                If _enableKeepAlive Then
                    Dim timerHost As New KeepAliveTimerHost()
                    KeepAliveTimerHost.ShutdownTimer = New System.Threading.Timer(AddressOf timerHost.OnShutdownTick, Nothing, _keepAliveInterval, 30000)
                End If
                Try
                    EnableWindow(Process.GetCurrentProcess().MainWindowHandle, False)
                Catch

                End Try
            End If
            ShowMessage(psv)
        End If
        HostEnvironment.ApplicationEvents.PXVLoKilph()
        If objCVMsg.AllowOfflineUse Then
            Try
                TerminateProcess(GetCurrentProcess(), 1)
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sends the encrypted license blob to a LicenseDecryptor and decrypts its reply with the
    ''' caller's key and IV. It returns True only after installing a new LicenseSession. Every
    ''' failure, including any exception, sets errorCode and returns False. The error handler runs
    ''' only when noShow is False.
    ''' </summary>
    Friend Shared Function TryDecryptLicense(ByVal baaabSVKE As Byte(), ByVal baaabIV As Byte(), ByVal baaabEnc As Byte(), ByVal objSVKeyInfo As LicenseSettings, ByVal objCVMsg As LicenseSettings, ByRef errorCode As HostOperations.HostAction, ByVal noShow As Boolean) As Boolean
        Try
            Dim rnd As RandomNumberGenerator = RandomNumberGenerator.Create()
            Dim baaabGUID As Byte() = New Byte(7) {}
            rnd.GetBytes(baaabGUID)
            Dim longGUID As ULong = BitConverter.ToUInt64(baaabGUID, 0)

            Dim baaabName As Byte()
            ' The requester name is the UTF-16 output of qFoBSDbdAW. KeEBiKRYxu overrides it when
            ' it returns a non-empty value other than the table string.
            baaabName = Encoding.Unicode.GetBytes(qFoBSDbdAW(True, True, True, True, True, True, True))

            Dim coName As String = KeEBiKRYxu()
            If Not coName Is Nothing AndAlso coName.Length > 0 AndAlso coName <> StringTable.WoDsE2nMhH(37074) Then baaabName = Encoding.Unicode.GetBytes(coName)
            Dim baaabLen As Byte() = BitConverter.GetBytes(baaabEnc.Length)

            ' Request layout: byte 0 = 0, bytes 1-8 = nonce, byte 9 = name length, bytes 10-13 =
            ' blob length, then name, then blob. A 10-byte name and a 32-byte blob give 56 bytes.
            ' A name over 255 bytes makes Convert.ToByte throw, which ends as Failed.
            Dim c() As Byte = New Byte(14 + baaabName.Length + baaabEnc.Length - 1) {}
            c(0) = 0
            Array.Copy(baaabGUID, 0, c, 1, 8)
            c(9) = Convert.ToByte(baaabName.Length)
            Array.Copy(baaabLen, 0, c, 10, 4)
            Array.Copy(baaabName, 0, c, 14, baaabName.Length)
            Array.Copy(baaabEnc, 0, c, 14 + baaabName.Length, baaabEnc.Length)

            Dim baaabPrivateKey As Byte() = Nothing
			Dim strEndPoint As String = objSVKeyInfo.ProductName
			' ProductName holds several ';'-separated endpoints when the table marker appears
			' after position 0. The first endpoint returning a non-empty reply wins and is
			' remembered for the session.
			If objSVKeyInfo.ProductName.IndexOf(StringTable.WoDsE2nMhH(37128)) > 0 Then
				Dim apattr() As String = objSVKeyInfo.ProductName.Split(New Char() {";"c})
				Dim randomExc As Exception = Nothing
				For Each r As String In apattr
					Try
						Dim enPt As String = r.Trim
						Dim objClient As New LicenseDecryptor(enPt)
						baaabPrivateKey = objClient.Mfe6IdrfrB(c)
						If Not baaabPrivateKey Is Nothing AndAlso baaabPrivateKey.Length > 0 Then
							strEndPoint = enPt
							Exit For
						End If
					Catch ex As Exception
						randomExc = ex
					End Try
				Next
				' If no endpoint answered and at least one threw, the last exception is rethrown
				' and the outer Catch turns it into Failed.
				If baaabPrivateKey Is Nothing OrElse baaabPrivateKey.Length = 0 Then
					If Not randomExc Is Nothing Then Throw randomExc
				End If
			Else
				Dim objClientTmp As New LicenseDecryptor(objSVKeyInfo.ProductName)
				baaabPrivateKey = objClientTmp.Mfe6IdrfrB(c)
			End If
			' A reply starting with 1 is an explicit refusal (Denied). An empty or missing reply
			' is Failed. Anything else is treated as ciphertext.
			If Not baaabPrivateKey Is Nothing AndAlso baaabPrivateKey.Length > 0 AndAlso baaabPrivateKey(0) = 1 Then
				errorCode = HostOperations.HostAction.Denied
				If Not noShow Then
                    HandleNonFatalError(objCVMsg)
                End If
                Return False
            ElseIf baaabPrivateKey Is Nothing OrElse baaabPrivateKey.Length = 0 Then
                errorCode = HostOperations.HostAction.Failed
                If Not noShow Then
                    HandleFatalError(objCVMsg)
                End If
                Return False
            End If

            Dim originalBaaab As Byte() = New Byte(-1) {}
            ' The reply is decrypted in CBC mode with the algorithm from StringTable.JUK3z0Xdgl.
            ' FlushFinalBlock must run before ToArray so the last padded block is included.
            Dim tripleDES As SymmetricAlgorithm = StringTable.JUK3z0Xdgl()
            tripleDES.Mode = CipherMode.CBC
            Dim ct As ICryptoTransform = tripleDES.CreateDecryptor(baaabSVKE, baaabIV)

            Dim ms As MemoryStream = New MemoryStream
            Dim cs As CryptoStream = New CryptoStream(ms, ct, CryptoStreamMode.Write)
            cs.Write(baaabPrivateKey, 0, baaabPrivateKey.Length)
            cs.FlushFinalBlock()
            originalBaaab = ms.ToArray
            ms.Close()
            cs.Close()

            ' The decrypted data holds an Int32 length, that many bytes, then the payload audi.
            ' Payload byte 0 must be 0 and bytes 1-8 must equal the nonce sent. Bytes 9-24 hold a
            ' Guid, and the Int32 values at 25 and 29 hold l and z. A payload shorter than 33
            ' bytes throws and ends as Failed.
            If objCVMsg.IsValid(originalBaaab) Then
                Dim x11 As MemoryStream = New MemoryStream(originalBaaab)
                Dim r As BinaryReader = New BinaryReader(x11)
                x11.Position = 0
                Dim length As Int32 = r.ReadInt32()
                Dim tt As Byte() = r.ReadBytes(length)
                Dim audi As Byte() = r.ReadBytes(CInt(x11.Length - 4 - tt.Length))
                r.Close()

                If audi.Length > 0 AndAlso audi(0) = 0 Then
                    If BytesMatchAt(baaabGUID, audi, 0, 1, 8) Then
                        Dim bm(15) As Byte
                        Array.Copy(audi, 9, bm, 0, 16)
                        Dim m As New Guid(bm)
                        Dim l As Int32 = BitConverter.ToInt32(audi, 25)
                        Dim z As Int32 = BitConverter.ToInt32(audi, 29)
                        ' Any existing session gets CPLFytiow4 before it is replaced, so only one
                        ' LicenseSession is current.
                        If Not LicenseSession.Current Is Nothing Then
							LicenseSession.Current.CPLFytiow4()
						End If
                        LicenseSession.Current = New LicenseSession(longGUID, baaabName, m, l, strEndPoint, z, objCVMsg)
                        ' z is a period in seconds. For example, z=60 makes CheckExpiry run first
                        ' after 60,000 ms and then every 60,000 ms.
                        LicenseSession.Current.RetryTimer = New System.Threading.Timer(AddressOf LicenseSession.Current.CheckExpiry, Nothing, z * 1000, z * 1000)

                        Return True
                    Else
                        errorCode = HostOperations.HostAction.Failed
                        If Not noShow Then
                            HandleFatalError(objCVMsg)
                        End If
                        Return False
                    End If
                Else
                    errorCode = HostOperations.HostAction.Denied
                    If Not noShow Then
                        HandleNonFatalError(objCVMsg)
                    End If
                    Return False
                End If
            Else
                errorCode = HostOperations.HostAction.Failed
                If Not noShow Then
                    HandleFatalError(objCVMsg)
                End If
                Return False
            End If
        Catch
            errorCode = HostOperations.HostAction.Failed
            If Not noShow Then
                HandleFatalError(objCVMsg)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pings every registered remote session with True on process exit. Errors are swallowed so
    ''' shutdown continues.
    ''' </summary>
    Private Shared Sub OnProcessExit(ByVal s As Object, ByVal e As EventArgs)
        Try
            RemoteLicenseSession.PingAll(True)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The remote variant calls an ILicenseService over net.tcp at the ProductVersion URI. The
    ''' reply is not decrypted here but checked with LicenseSettings.zkZbA7aLKW. On success it
    ''' registers a RemoteLicenseSession and returns its token in scableGUID, which stays empty on
    ''' every failure.
    ''' </summary>
    Friend Shared Function TryRemoteLicense(ByVal baaabSVKE As Byte(), ByVal baaabIV As Byte(), ByVal objSVKeyInfo As LicenseSettings, ByVal objCVMsg As LicenseSettings, ByRef errorCode As HostOperations.HostAction, ByVal noShow As Boolean, ByVal registerEvent As Boolean, <Out> ByRef scableGUID As String, ByVal mode As SecurityMode, ByVal cred As NetworkCredential) As Boolean
        scableGUID = ""
        Try
            ' Attaches the exit ping only once per process, however many remote licenses are
            ' requested.
            If Not _exitHandlerAdded Then
                _exitHandlerAdded = True
                AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf OnProcessExit
            End If

            Dim rnd As RandomNumberGenerator = RandomNumberGenerator.Create()
            Dim baaabGUID As Byte() = New Byte(7) {}
            rnd.GetBytes(baaabGUID)
            Dim longGUID As ULong = BitConverter.ToUInt64(baaabGUID, 0)

            Dim baaabName As Byte()
            baaabName = Encoding.Unicode.GetBytes(qFoBSDbdAW(True, True, True, True, True, True, True))

            Dim coName As String = KeEBiKRYxu()
            If Not coName Is Nothing AndAlso coName.Length > 0 AndAlso coName <> StringTable.WoDsE2nMhH(37074) Then baaabName = Encoding.Unicode.GetBytes(coName)

            Dim baaabComputerName As Byte() = Encoding.Unicode.GetBytes(Environment.MachineName)

            ' Layout: byte 0 = 0, nonce in 1-8, name length at 9, the name, a machine-name length
            ' byte, then the machine name, for a total of 11 + both lengths. An 8-byte name and a
            ' 12-byte machine name give 31 bytes. Either length over 255 throws and ends as
            ' Failed.
            Dim c() As Byte = New Byte(10 + baaabName.Length + baaabComputerName.Length) {}
            c(0) = 0
            Array.Copy(baaabGUID, 0, c, 1, 8)
            c(9) = Convert.ToByte(baaabName.Length)
            Array.Copy(baaabName, 0, c, 10, baaabName.Length)
            c(10 + baaabName.Length) = Convert.ToByte(baaabComputerName.Length)
            Array.Copy(baaabComputerName, 0, c, 11 + baaabName.Length, baaabComputerName.Length)

            Dim baaabPrivateKey As Byte() = Nothing
            Dim eptAddr As New EndpointAddress(New Uri(objSVKeyInfo.ProductVersion), New System.ServiceModel.Channels.AddressHeader() {})
            Dim bind As New NetTcpBinding(mode)
            bind.MaxConnections = 4500
            Dim factory As New ChannelFactory(Of ILicenseService)(bind, eptAddr)
            If Not cred Is Nothing Then
                factory.Credentials.Windows.ClientCredential = cred
            End If
            Dim objClient As ILicenseService = factory.CreateChannel()
            Dim rrvZ As Byte() = objClient.EIGwTGOrLkVIf0FnPhJw9iR(c)
            If Not rrvZ Is Nothing AndAlso rrvZ.Length > 0 AndAlso rrvZ(0) = 1 Then
                errorCode = HostOperations.HostAction.Denied
                If Not noShow Then
                    HandleNonFatalError(objCVMsg)
                End If
                Return False
            End If
            If rrvZ Is Nothing OrElse rrvZ.Length = 0 Then
                errorCode = HostOperations.HostAction.Failed
                If Not noShow Then
                    HandleFatalError(objCVMsg)
                End If
                Return False
            End If
            baaabPrivateKey = rrvZ

            If LicenseSettings.zkZbA7aLKW(baaabPrivateKey) Then
                Dim x11 As MemoryStream = New MemoryStream(baaabPrivateKey)
                Dim r As BinaryReader = New BinaryReader(x11)
                x11.Position = 0
                Dim length As Int32 = r.ReadInt32()
                Dim tt As Byte() = r.ReadBytes(length)
                Dim audi As Byte() = r.ReadBytes(CInt(x11.Length - 4 - tt.Length))
                r.Close()

                ' Same payload rules as TryDecryptLicense: first byte 0, nonce echoed, then a Guid
                ' and the values l and z.
                If audi.Length > 0 AndAlso audi(0) = 0 Then
                    If BytesMatchAt(baaabGUID, audi, 0, 1, 8) Then
                        Dim bm(15) As Byte
                        Array.Copy(audi, 9, bm, 0, 16)
                        Dim m As New Guid(bm)
                        Dim l As Int32 = BitConverter.ToInt32(audi, 25)
                        Dim z As Int32 = BitConverter.ToInt32(audi, 29)
                        ' With registerEvent, existing remote sessions are refreshed before the
                        ' new one is added.
                        If registerEvent Then
                            RemoteLicenseSession.RefreshAll()
                        End If

                        ' The session keeps the open channel and factory, plus the address, a
                        ' fresh binding and the credentials so it can reconnect later. It is
                        ' stored under its SessionToken and pinged every z seconds.
                        Dim objAgent As New RemoteLicenseSession(longGUID, baaabName, m, l, objSVKeyInfo.ProductVersion, z, objCVMsg, objClient, factory)
                        objAgent.Address = objSVKeyInfo.ProductVersion
                        objAgent.TcpBinding = New NetTcpBinding(mode)
                        objAgent.TcpBinding.MaxConnections = 4500
                        objAgent.Credentials = cred
                        RemoteLicenseSession.Register(objAgent.SessionToken, objAgent)
                        objAgent.CheckTimer = New System.Threading.Timer(AddressOf objAgent.SendPing, Nothing, z * 1000, z * 1000)

                        scableGUID = objAgent.SessionToken
                        Return True
                    Else
                        errorCode = HostOperations.HostAction.Failed
                        If Not noShow Then
                            HandleFatalError(objCVMsg)
                        End If
                        Return False
                    End If
                Else
                    errorCode = HostOperations.HostAction.Denied
                    If Not noShow Then
                        HandleNonFatalError(objCVMsg)
                    End If

                    Return False
                End If
            Else
                errorCode = HostOperations.HostAction.Failed
                If Not noShow Then
                    HandleFatalError(objCVMsg)
                End If
                Return False
            End If
        Catch

            errorCode = HostOperations.HostAction.Failed
            If Not noShow Then
                HandleFatalError(objCVMsg)
            End If
            Return False
        End Try
    End Function


	''' <summary>
	''' Background work always reloads, because passing True bypasses the _initialized check.
	''' </summary>
	Private Shared Sub OnBackgroundWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
		LoadLicenseState(True)
	End Sub
	''' <summary>
	''' Runs once unless fromUpd is True. It reads stored license data and, on a first load, splits
	''' its Template into the three keys. Any failure or a short Template is swallowed and leaves
	''' cntrl False.
	''' </summary>
	Friend Shared Sub LoadLicenseState(ByVal fromUpd As Boolean)
		If Not _initialized OrElse fromUpd Then
			_initialized = True
			Dim strCurIP As String = ""
			Dim cntrl As Boolean = False
			Dim explorer As LicenseData = Nothing

			Try
				strCurIP = aE1BaLwhnq(False)

				Y1nBYxKZIw(explorer, Nothing, strCurIP)

				n9eBO3X4Gf(explorer, Type.GetTypeFromHandle(Metadata.MetadataResolver.ResolveTypeHandle(33554547)), strCurIP)

				gQ8BhVyEKJ(explorer, Nothing, strCurIP)

				If Not fromUpd Then
					If Not explorer Is Nothing AndAlso Not explorer.Template Is Nothing AndAlso explorer.Template.Length > 0 Then
						' The split is on backslash with empty parts removed, so fewer than three
						' parts throw into the empty Catch.
						Dim apttr() As String = explorer.Template.Split(New Char() {ChrW(92)}, StringSplitOptions.RemoveEmptyEntries)
						FirstKey = apttr(0).Trim()
						SecondKey = apttr(1).Trim()
						ThirdKey = apttr(2).Trim()
						' Notes holds the license text as Base64 of UTF-16 bytes, the same form
						' written back below.
						LicenseKeyText = Encoding.Unicode.GetString(Convert.FromBase64String(explorer.Notes))
						cntrl = True
					End If
				End If
            Catch
            End Try
			' A status of ExpectedStatusCode forces the fallback path even when stored data
			' loaded.
			If cRcsHwmnTT() = ExpectedStatusCode Then cntrl = False
			' The fallback regenerates the keys and takes the license text from FallbackKeyB, then
			' C, then A, using the first that is non-empty. It writes the result back in the same
			' Template/Notes form that is read above.
			If Not cntrl Then
                FirstKey = gwiBoXfoot(True, True, True, True, True, True, False)
				SecondKey = XxbB14yvf4(True, True, True, True, True, True, False)
                ThirdKey = qFoBSDbdAW(True, True, True, True, True, True, False)

                If Not FallbackKeyB Is Nothing AndAlso FallbackKeyB.Length > 0 Then
                    LicenseKeyText = FallbackKeyB
                ElseIf Not FallbackKeyC Is Nothing AndAlso FallbackKeyC.Length > 0 Then
                    LicenseKeyText = FallbackKeyC
                ElseIf Not FallbackKeyA Is Nothing AndAlso FallbackKeyA.Length > 0 Then
                    LicenseKeyText = FallbackKeyA
                End If

                If explorer Is Nothing Then explorer = New LicenseData
                explorer.Template = FirstKey & StringTable.WoDsE2nMhH(37134) & SecondKey & StringTable.WoDsE2nMhH(37134) & ThirdKey
                explorer.Notes = Convert.ToBase64String(Encoding.Unicode.GetBytes(LicenseKeyText))
                pf3BTDV9RR(explorer, Type.GetTypeFromHandle(Metadata.MetadataResolver.ResolveTypeHandle(33554547)), False, strCurIP)
            End If

            ' The lock and _timerStarted ensure the 500 ms ClockMonitor timer and the event
            ' handler are set up at most once, and only after a first load that read stored data.
            SyncLock _syncLock
                If Not fromUpd Then
					If cntrl Then
						If Not _timerStarted Then
							_timerStarted = True
							ClockMonitor.ExpiryTimer = New System.Threading.Timer(AddressOf ClockMonitor.RunCheck, Nothing, 500, 500)
							AddHandler HostEnvironment.ApplicationEvents.NY8LgBYJ2Q, AddressOf OnApplicationEvent
						End If
					End If
				End If
			End SyncLock
		End If
	End Sub

	''' <summary>
	''' Detaches itself on its first call, so the event reaches this handler only once. Removal
	''' errors are ignored.
	''' </summary>
	Private Shared Sub OnApplicationEvent()
		If Not _handlerDetached Then
			_handlerDetached = True

			Try
                RemoveHandler HostEnvironment.ApplicationEvents.NY8LgBYJ2Q, AddressOf OnApplicationEvent
            Catch
            End Try
		End If
	End Sub

End Class
End Namespace
