Imports FENTEDOR.BaseTools
Namespace Global.Licensing
    Partial Friend Class ActivationLicenseProvider
        Inherits System.ComponentModel.LicenseProvider

        Partial Friend Class LicenseSettings
            ''' <summary>
            ''' Fills these settings from licence bytes laid out as an Int32 length n, then n bytes
            ''' that are skipped here, then UTF-16 text of '|'-separated key/value pairs. It returns
            ''' False when any step throws or when no counted key is present. Properties set before
            ''' that point stay set, so callers such as ReadLicense must drop the object on False.
            ''' </summary>
            Friend Function TryLoadLicense(ByVal e As System.Byte()) As Boolean
                Try
                    Dim ofs As New System.IO.MemoryStream(e)
                    Dim br As New System.IO.BinaryReader(ofs)
                    ofs.Position = 0
                    Dim ref2() As System.Byte
                    Dim hash() As System.Byte
                    Dim ref As String

                    ' ReadInt32 takes the first four bytes as n. ReadBytes returns fewer bytes
                    ' when the array is shorter, and a negative n throws, which the Catch turns
                    ' into False.
                    ref2 = br.ReadBytes(br.ReadInt32())
                    ' Everything after the length and the skipped block is text; for example, a
                    ' 100-byte array starting with n = 64 leaves 100 - 4 - 64 = 32 bytes, or 16
                    ' UTF-16 characters.
                    hash = br.ReadBytes(CInt(ofs.Length - 4 - ref2.Length))
                    br.Close()

                    ' Encoding.Unicode is UTF-16 little-endian, so the text part must be written
                    ' in that encoding; an odd byte count leaves a replacement character at the
                    ' end.
                    ref = System.Text.Encoding.Unicode.GetString(hash, 0, hash.Length)

                    'Read license details.
                    Me.FeatureList.Clear()
                    ' Cache is emptied first so pairs from an earlier load do not survive. Other
                    ' properties are not reset, so a key missing from this licence keeps whatever
                    ' value the object already had.
                    Me.Cache.Clear()

                    Dim key() As String
                    ' Becomes True once any key of the counted kind is seen. Cases that assign
                    ' without setting it, such as AllowPrint, AllowSave, ShowBanner, ShowWatermark
                    ' and the URL and e-mail cases, cannot make the licence load by themselves.
                    Dim value1 As Boolean = False
                    Dim i As Integer

                    Dim indexs() As String
                    Dim rs As String
                    Dim j As Integer
                    ' The split gives key, value, key, value and so on; "a|1|b|0|c" has five
                    ' parts, so 5 \ 2 = 2 pairs are read and the trailing "c" is ignored.
                    key = ref.Split(New Char() {"|"c})

                    For i = 0 To (key.Length \ 2) - 1
                        ' Each key is compared as a whole string with table entries. An unknown
                        ' key matches no case and is skipped, and a repeated key is applied again,
                        ' so its last occurrence wins.
                        Select Case key(i * 2)
                            Case Strings2.StringTable.GetString(65906)
                                ' Each value goes through ParseFlag, ParseInt, DecodeText or
                                ' ParseExpiryDate according to the property's type. A parse error
                                ' in any one value throws to the Catch and fails the whole
                                ' licence, not only that key.
                                ShowSplash = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(65950)
                                AllowEdit = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(65984)
                                LicenseText = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66026)
                                SupportUrl = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66054)
                                AllowExport = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66074)
                                ShowNag = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66096)
                                AllowTrial = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66118)
                                AllowOffline = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66144)
                                AllowImport = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66172)
                                AllowPrint = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(66182)
                                AllowSave = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(66192)
                                ShowBanner = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(66204)
                                ShowWatermark = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(66212)
                                AllowUpdates = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66236)
                                AllowPlugins = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66262)
                                ContactName = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66288)
                                AllowShare = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(66298)
                                ShowAbout = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66320)
                                AllowReports = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66348)
                                AllowScripting = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66368)
                                DisplayFormat = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66398)
                                ShowTimer = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66432)
                                TrialDays = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66466)
                                DefaultEdition = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66490)
                                MaxUsers = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66534)
                                MaxSessions = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66566)
                                AllowNetwork = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66604)
                                AllowLogging = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66636)
                                GraceDays = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66680)
                                ShowExpiry = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66712)
                                ' Because ParseExpiryDate reads fixed positions, a value shorter
                                ' than 8 characters, or one of 9 to 11 characters, throws and
                                ' fails the load.
                                NextCheck = Me.ParseExpiryDate(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66756)
                                AllowRenew = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66780)
                                RetryCount = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66816)
                                AllowRestore = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66834)
                                WarnDays = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66864)
                                AllowBackup = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66888)
                                CheckInterval = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66924)
                                AllowSync = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66946)
                                Level = Me.ParseInt(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66980)
                                AllowExtend = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(66996)
                                AllowAuto = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67044)
                                AllowRemote = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67098)
                                AllowDebug = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67124)
                                AllowTelemetry = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67158)
                                AllowHelp = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67206)
                                AllowCustomize = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(67232)
                                AllowLocalize = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(67258)
                                AllowHistory = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True

                                value1 = True
                            Case Strings2.StringTable.GetString(67296)
                                AllowTheme = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67342)
                                AllowTemplates = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67378)
                                AllowMacros = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67408)
                                AllowAccessibility = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67432)
                                AllowWizard = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67472)
                                AllowFeedback = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67512)
                                AllowTour = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67556)
                                AllowFavorites = Me.ParseFlag(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67588)
                                BuyUrl = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67626)
                                RenewUrl = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67664)
                                ActivateUrl = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(67714)
                                DeactivateUrl = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(67772)
                                ValidateUrl = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(67820)
                                PurchaseUrl = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(67862)
                                SalesEmail = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(67898)
                                WebsiteUrl = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(67950)
                                ForumUrl = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(68006)
                                DocsUrl = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(68058)
                                SupportEmail = Me.DecodeText(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(68102)
                                AllowOffer = Me.ParseFlag(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(68132)
                                RenewDays = Me.ParseInt(key(i * 2 + 1))
                            Case Strings2.StringTable.GetString(68176)
                                ErrorMessage = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(68220)
                                HelpText = Me.DecodeText(key(i * 2 + 1))
                                value1 = True
                            Case Strings2.StringTable.GetString(68246)
                                value1 = True
                                ' This value holds a second '|'-separated pair list encoded as
                                ' base64 UTF-16. It cannot sit raw in the outer text, because the
                                ' outer split on '|' would cut it apart.
                                rs = Me.DecodeText(key(i * 2 + 1))
                                indexs = rs.Split(New Char() {"|"c})

                                ' Pairs are read as in the outer loop, and an odd trailing element
                                ' is ignored; in each key and value one table string is replaced
                                ' by another before the Add.
                                For j = 0 To (indexs.Length \ 2) - 1
                                    Me.Cache.Add(indexs(j * 2).Replace(Strings2.StringTable.GetString(68276), Strings2.StringTable.GetString(7118)) _
                                                     , indexs(j * 2 + 1).Replace(Strings2.StringTable.GetString(68276), Strings2.StringTable.GetString(7118)))
                                Next j
                        End Select
                    Next i

                    ' Reached only when every value parsed; data that read cleanly but held no
                    ' counted key is still refused.
                    If Not value1 Then
                        Return False
                    End If

                    ' Runs after the loop, so if any of these six flags is set, AllowExtend ends
                    ' up False whatever the licence said for it and wherever its key appeared.
                    If Me.AllowLogging Or Me.ShowExpiry Or Me.AllowRenew Or Me.AllowRestore _
                   Or Me.AllowBackup Or Me.AllowSync Then
                        Me.AllowExtend = False
                    End If

                    If Me.AllowExport Then
                        Me.LicenseText = Me.SupportUrl
                    End If

                Catch ' Badly formed license file.
                    ' Any exception from reading, decoding or parsing ends here as False.
                    Return False
                End Try

                ' True only when the bytes parsed and at least one counted key was found.
                Return True
            End Function

            ''' <summary>
            ''' True only for an exact match with one table string; any other text reads as False,
            ''' so a malformed flag never fails the load.
            ''' </summary>
            Friend Function ParseFlag(ByVal e As String) As Boolean
                If e = Strings2.StringTable.GetString(10300) Then
                    Return True
                End If

                Return False
            End Function

            ''' <summary>
            ''' Convert.ToInt32 accepts an optional sign and surrounding white space. It throws
            ''' FormatException for other text and OverflowException for values out of range, such
            ''' as "2147483648", and either exception fails the licence.
            ''' </summary>
            Friend Function ParseInt(ByVal e As String) As Integer
                Return System.Convert.ToInt32(e)
            End Function

            ''' <summary>
            ''' Free-text values are stored as base64 of UTF-16 bytes, so they may contain '|'
            ''' without breaking the pair split. The decoded text is trimmed of surrounding white
            ''' space.
            ''' </summary>
            Friend Function DecodeText(ByVal e As String) As String
                If e.Length = 0 Then Return ""
                ' Invalid base64 throws FormatException, which fails TryLoadLicense.
                Dim s() As Byte = System.Convert.FromBase64String(e)
                Dim str As String = System.Text.Encoding.Unicode.GetString(s, 0, s.Length)
                Return str.Trim()
            End Function

            ''' <summary>
            ''' Reads a fixed-position stamp: characters 0-3 are the year, 4-5 the month and 6-7 the
            ''' day, then optionally 8-9 the hour and 10-11 the minute. Seconds are always 0. Text
            ''' longer than 8 characters must reach 12, because Substring(10, 2) needs it.
            ''' </summary>
            Friend Function ParseExpiryDate(ByVal e As String) As DateTime
                Dim u As String = e.Substring(0, 4)
                Dim m As String = e.Substring(4, 2)
                Dim v As String = e.Substring(6, 2)

                ' The hour and minute used when only the date is given come from two table
                ' strings; s ends up in the minute argument.
                Dim h As String = Strings2.StringTable.GetString(5450)
                Dim s As String = Strings2.StringTable.GetString(10300)

                If e.Length > 8 Then
                    h = e.Substring(8, 2)
                    s = e.Substring(10, 2)
                End If

                ' Text ending in one table marker is taken as UTC and converted to this machine's
                ' local time. The marker comes after the digits, since only fixed positions are
                ' read.
                If e.EndsWith(Strings2.StringTable.GetString(63284)) Then ' Utc time.

                    ' An impossible month, day, hour or minute makes the DateTime constructor
                    ' throw ArgumentOutOfRangeException, which fails the load.
                    Return (New DateTime(System.Convert.ToInt32(u), System.Convert.ToInt32(m), System.Convert.ToInt32(v) _
                                       , System.Convert.ToInt32(h), System.Convert.ToInt32(s), 0, System.DateTimeKind.Utc)).ToLocalTime()
                Else ' Local time.

                    ' Without the marker the result has Kind Unspecified and is used as local time
                    ' as it stands.
                    Return (New DateTime(System.Convert.ToInt32(u), System.Convert.ToInt32(m), System.Convert.ToInt32(v) _
                                       , System.Convert.ToInt32(h), System.Convert.ToInt32(s), 0))
                End If

            End Function

            ''' <summary>
            ''' Fixed results; they read no settings.
            ''' </summary>
            Friend Shared Function IsTrue() As Boolean
                Return True
            End Function

            Friend Shared Function IsFalse() As Boolean
                Return False
            End Function
        End Class

        ''' <summary>
        ''' Sends activation request bytes to a web service at one URL and hands back its reply
        ''' bytes, using ActivationSoapClient for the transport.
        ''' </summary>
        Friend Class LicenseActivator

            Private _client As ActivationSoapClient

            Public Sub New(ByVal webRequestURL As String)
                MyBase.New()
                _client = New ActivationSoapClient(webRequestURL)
            End Sub

            ''' <summary>
            ''' Synchronous: it blocks until the service replies, and network or SOAP faults come
            ''' out as exceptions from Invoke rather than as a return value.
            ''' </summary>
            Public Function ActivateLicense(ByVal requestData() As Byte) As Byte()

                Return _client.Activate(requestData)

            End Function
        End Class

        ''' <summary>
        ''' A SOAP proxy: each call posts a document/literal message to Url and reads back one
        ''' base64Binary element. DebuggerStepThrough makes the debugger step over its members.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough(), _
         System.ComponentModel.DesignerCategory("code"), _
         System.CodeDom.Compiler.GeneratedCode("wsdl", "2.0.50727.42"), _
         System.Web.Services.WebServiceBinding(Name:="ActivationServiceSoap", [Namespace]:="http://tempuri.org/")> _
        Friend Class ActivationSoapClient
            Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

            ''' <summary>
            ''' Created on the first ActivateAsync and then reused, so every asynchronous call
            ''' reports through OnActivateCompleted.
            ''' </summary>
            Private _activateCompletedCallback As System.Threading.SendOrPostCallback

            Public Sub New(ByVal url As String)
                MyBase.New()
                ' Every call goes to this endpoint; the inherited Url property can change it
                ' later.
                Me.Url = url
            End Sub

            ''' <summary>
            ''' Raised only when an ActivateAsync call completes; Activate and
            ''' BeginActivate/EndActivate never raise it.
            ''' </summary>
            Public Event ActivateCompleted As ActivateCompletedEventHandler

            ''' <summary>
            ''' The SOAP action and namespaces must match the service's contract; the byte array
            ''' travels as base64 text inside the XML.
            ''' </summary>
            <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Activate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
            Public Function Activate(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal license As Byte()) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
                ' Invoke takes the proxy method name it looks up for the SOAP mapping, and all
                ' three call styles use the same table entry; results(0) is the service's return
                ' value.
                Dim results() As Object = Me.Invoke(Strings2.StringTable.GetString(22238), New Object() {license})
                Return CType(results(0), Byte())
            End Function

            ''' <summary>
            ''' Starts the call without blocking. EndActivate must get this IAsyncResult, and it
            ''' then blocks until the reply and rethrows any failure.
            ''' </summary>
            Public Function BeginActivate(ByVal license() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
                Return Me.BeginInvoke(Strings2.StringTable.GetString(22238), New Object() {license}, callback, asyncState)
            End Function

            Public Function EndActivate(ByVal asyncResult As System.IAsyncResult) As Byte()
                Dim results() As Object = Me.EndInvoke(asyncResult)
                Return CType(results(0), Byte())
            End Function

            Public Overloads Sub ActivateAsync(ByVal license() As Byte)
                ' Passes Nothing as the user state.
                Me.ActivateAsync(license, Nothing)
            End Sub

            Public Overloads Sub ActivateAsync(ByVal license() As Byte, ByVal userState As Object)
                ' The delegate is built once so repeated asynchronous calls share it.
                If (Me._activateCompletedCallback Is Nothing) Then
                    Me._activateCompletedCallback = AddressOf Me.OnActivateCompleted
                End If
                ' InvokeAsync runs the call in the background and posts completion through the
                ' caller's synchronization context, which for a WinForms caller is its UI thread.
                Me.InvokeAsync(Strings2.StringTable.GetString(22238), New Object() {license}, Me._activateCompletedCallback, userState)
            End Sub

            Private Sub OnActivateCompleted(ByVal arg As Object)
                ' Raised only when a handler is attached. ActivateCompletedEventArgs keeps the
                ' error, cancellation flag and user state but not the results, so handlers get no
                ' reply bytes.
                If (Not (Me.ActivateCompletedEvent) Is Nothing) Then
                    Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                    RaiseEvent ActivateCompleted(Me, New ActivateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End Sub

            Public Sub CancelActivate(ByVal userState As Object)
                ' Cancels the pending ActivateAsync call that was started with this same
                ' user-state object.
                Me.CancelAsync(userState)
            End Sub
        End Class

    End Class
End Namespace
