Imports System.ComponentModel
Imports System.Reflection
Imports System.Security.Cryptography
Imports FENTEDOR.BaseTools
Imports FENTEDOR.Stubs

' The licence component's actions from mgir's About page, against the stand-in server
' (stubs/LicenseServer) on a free loopback port, with the trial record in a temp file.
<Collection("BaseTools windows")>
Public Class LicensingTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets its own server and an empty Requests
    ''' log.
    ''' </summary>
    Private ReadOnly _server As New LicenseServer()
    ''' <summary>
    ''' Captions of the message boxes Drive clicked through, in order; steps check its count to know
    ''' the previous box was answered.
    ''' </summary>
    Private ReadOnly _texts As New List(Of String)

    Public Sub New()
        ' Set before any Licenser exists; the Requests asserts rely on the licence code posting to
        ' this URL.
        Environment.SetEnvironmentVariable("FENTEDOR_SERVER", _server.Url)
        ' Fresh paths per test, so no trial record or licence file carries over between tests.
        UseTempTrialFile()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("FENTEDOR_SERVER", Nothing)
        _server.Dispose()
    End Sub

    ''' <summary>Points the trial record and the licence file at fresh temp paths.</summary>
    Friend Shared Sub UseTempTrialFile()
        ' A new GUID gives an unused name on each call; no file is created here, so none exists
        ' until WriteTrial writes one.
        Global.Licensing.ActivationLicenseProvider.TrialFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".trial")
        Global.Licensing.ActivationLicenseProvider.LicenseFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".lic")
    End Sub

    ''' <summary>Writes the trial record as the provider does (its own cipher, reached by reflection).</summary>
    Friend Shared Sub WriteTrial(issuedOn As Date, checkedOn As Date)
        ' TrialCipher is private and shared, so it is fetched by name and invoked without an
        ' instance; a rename makes GetMethod return Nothing and this line throw.
        Dim cipher = CType(GetType(Global.Licensing.ActivationLicenseProvider).GetMethod("TrialCipher", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing), SymmetricAlgorithm)
        ' 16 bytes: issuedOn's ticks, then checkedOn's, 8 bytes each in the machine's byte order.
        Dim data = BitConverter.GetBytes(issuedOn.Ticks).Concat(BitConverter.GetBytes(checkedOn.Ticks)).ToArray()
        File.WriteAllBytes(Global.Licensing.ActivationLicenseProvider.TrialFile, cipher.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
    End Sub

    ''' <summary>
    ''' Gives up quietly after 20 seconds, leaving the caller's asserts to report the failure.
    ''' </summary>
    Friend Shared Sub PumpUntil(done As Func(Of Boolean))
        Dim watch = Diagnostics.Stopwatch.StartNew()
        While Not done() AndAlso watch.Elapsed.TotalSeconds < 20
            ' DoEvents runs Drive's ticks and the posted clicks on this thread while the test
            ' waits.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Each tick: notes an open message box's caption and clicks its button, else runs the next step
    ''' (a step posts its clicks, so the dialogs they open run outside the tick).
    ''' </summary>
    Private Function Drive(ParamArray steps() As Func(Of Boolean)) As Timer
        ' A step leaves the queue only when it returns True; one returning False is tried again on
        ' a later tick.
        Dim queue As New Queue(Of Func(Of Boolean))(steps)
        Dim driver As New Timer With {.Interval = 150}
        AddHandler driver.Tick, Sub()
                                    ' Message boxes are matched by type name and take priority: a
                                    ' step runs only on a tick with none open.
                                    Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                    If box IsNot Nothing Then
                                        _texts.Add(box.Text)
                                        ' Clicks the first visible button, whatever its text;
                                        ' First throws if there is none.
                                        MessageBoxTests.AllControls(box).OfType(Of Button)().First(Function(b) b.Visible).PerformClick()
                                    ElseIf queue.Count > 0 AndAlso queue.Peek()() Then
                                        queue.Dequeue()
                                    End If
                                End Sub
        driver.Start()
        Return driver
    End Function

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>
    ''' A short serial is refused with a box, the full entries draw the server's refusal in a second
    ''' box, then Close ends the dialog.
    ''' </summary>
    <Fact>
    Public Sub ActivateRefusesAMalformedSerialAndTheServerRefusesAWellFormedOne()
        Using main As New Form, lic As New Licenser With {.MainForm = main, .ShowActivate = True}
            File.Delete(Global.Licensing.ActivationLicenseProvider.TrialFile)
            ClientShell.FileInstaller.LoadFile(Path.Combine(Path.GetTempPath(), "none.lic"))
            Dim result As DialogResult
            Using driver = Drive(Function()
                                     Dim frm = OpenForm(Of frmActivate)()
                                     If frm Is Nothing OrElse Not frm.Visible Then Return False
                                     frm.chkAgreement.Checked = True
                                     frm.txt_0_Serial.Text = "ABCD-1234"
                                     ' Posted, so the step returns True and is dequeued before the
                                     ' click and its message box run.
                                     frm.BeginInvoke(New Action(AddressOf frm.btnActivate.PerformClick))
                                     Return True
                                 End Function,
                                 Function()
                                     If _texts.Count < 1 Then Return False
                                     Dim frm = OpenForm(Of frmActivate)()
                                     FillEntries(frm)
                                     frm.BeginInvoke(New Action(AddressOf frm.btnActivate.PerformClick))
                                     Return True
                                 End Function,
                                 Function()
                                     If _texts.Count < 2 Then Return False
                                     Dim frm = OpenForm(Of frmActivate)()
                                     frm.BeginInvoke(New Action(AddressOf frm.btnClose.PerformClick))
                                     Return True
                                 End Function)
                ' Drive was started first because its ticks run inside the dialog loop this call
                ' stays in until btnClose ends it.
                result = lic.ShowMessage(Nothing)
            End Using
            Assert.Equal(DialogResult.Abort, result)
            Assert.Contains("enter the whole serial number", _texts(0))
            Assert.Equal("Attention", _texts(1))
            Assert.Equal(2, _server.Requests.Where(Function(r) r.Contains("/AcError.php")).Count())
            Assert.Contains(_server.Requests, Function(r) r.Contains("Serial=ABCD-BAS-1234-5678"))
        End Using
    End Sub

    <Fact>
    Public Sub LicenseDetailsShowsTheDaysLeftOfTheTrial()
        ' Issued 10 days and 1 hour ago and last checked 1 day ago, both in UTC; this must leave
        ' 18 days.
        WriteTrial(Date.UtcNow.AddDays(-10).AddHours(-1), Date.UtcNow.AddDays(-1))
        Using lic As New Licenser
            ' Returns with the details window still open, so the test finds it in OpenForms and
            ' closes it.
            lic.ShowLicenseDetails()
            Dim details = OpenForm(Of frmLicenseDetails)()
            Assert.Contains("Gültig noch: 18 Tage", details.txtDetails.Text)
            details.Close()
            Assert.Equal(Licenser.LicenseModes.Trial, lic.IsLicensed())
        End Using
    End Sub

    <Fact>
    Public Sub CheckForUpdateOffersANewerVersionSaysWhenThereIsNoneAndWhenTheServerIsDown()
        Dim offered As String = Nothing
        _server.LatestVersion = "999.0.0.0"
        Using lic As New Licenser, driver = Drive(Function()
                                                      Dim frm = OpenForm(Of frmUpdate)()
                                                      If frm Is Nothing OrElse Not frm.Visible Then Return False
                                                      ' Joined with commas, so the assert holds only if
                                                      ' exactly this one version is listed.
                                                      offered = String.Join(",", frm.lstUpdates.Items.Cast(Of Object)())
                                                      frm.btnCancel.PerformClick()
                                                      Return True
                                                  End Function)
            lic.CheckForUpdate()
            PumpUntil(Function() offered IsNot Nothing)
        End Using
        Assert.Equal("999.0.0.0", offered)
        Assert.Contains(_server.Requests, Function(r) r.StartsWith("POST /checks2.php checkupdate"))

        _server.LatestVersion = "0.0.0.1"
        Using lic As New Licenser, driver = Drive()
            lic.CheckForUpdate()
            PumpUntil(Function() _texts.Count = 1)
        End Using
        ' With the server gone, the third check cannot connect and shows a second box.
        _server.Dispose()
        Using lic As New Licenser, driver = Drive()
            lic.CheckForUpdate()
            PumpUntil(Function() _texts.Count = 2)
        End Using
        Assert.Equal({"49336", "49352"}, _texts)
    End Sub

    ''' <summary>A well-formed serial and the customer's entries.</summary>
    Private Shared Sub FillEntries(frm As frmActivate)
            frm.txt_0_Serial.Text = "ABCD-BAS-1234-5678"
            frm.txt_1_title.Text = "Ms"
            frm.txt_2_FirstName.Text = "Jane"
            frm.txt_3_LastName.Text = "Doe"
            frm.txt_4_Country.Text = "Germany"
            frm.txt_5_Email.Text = "jane.doe@example-company.com"
    End Sub

    <Fact>
    Public Sub ActivateListsTheOffersOfTheServer()
        ' The offers list fills after Show returns, so the count is awaited before it is checked.
        Using frm As New frmActivate
            frm.Show()
            PumpUntil(Function() frm.lstOffers.Items.Count > 0)
            Assert.Equal(2, frm.lstOffers.Items.Count)
        End Using
        Assert.Contains("POST /downloads/baseoffers.pdf InfoType=GETBASELIST", _server.Requests)
    End Sub

    ''' <summary>
    ''' Offline: the save dialog is found by a ComboBox whose text ends in _Request, given the temp
    ''' path, and saved.
    ''' </summary>
    <Fact>
    Public Sub CreateRequestWritesTheRequestEncryptedWithTheSerial()
        Dim request = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bin")
        Using frm As New frmActivate
            frm.Show()
            frm.rbOffline.Checked = True
            frm.chkAgreement.Checked = True
            FillEntries(frm)
            Using driver = Drive(Function()
                                     ' OpenForms is copied, so forms opening or closing during the
                                     ' scan do not break the loop.
                                     For Each dialog In Application.OpenForms.Cast(Of Form)().ToList()
                                         Dim name = MessageBoxTests.AllControls(dialog).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Text.EndsWith("_Request"))
                                         If name Is Nothing Then Continue For
                                         name.Text = request
                                         dialog.BeginInvoke(New Action(AddressOf MessageBoxTests.AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text.Contains("Save")).PerformClick))
                                         Return True
                                     Next
                                     Return False
                                 End Function)
                frm.btnCreateRequest.PerformClick()
            End Using
        End Using
        Assert.DoesNotContain("Jane", File.ReadAllText(request))
        ' The file is ciphertext: the plain name is absent, and decrypting with the serial gives
        ' the FirstName line back.
        Assert.Contains("FirstName: Jane", Security.Decrypt(File.ReadAllText(request), "ABCD-BAS-1234-5678"))
    End Sub

End Class
