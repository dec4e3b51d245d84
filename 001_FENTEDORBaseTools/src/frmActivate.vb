' Collects the user's activation details (serial, title, names, country, email) and hands them to
' Submit only after IsEntriesValid passes. Every field edit is written into
' LicenseCodes.RequestDetails and saved at once, and the Load handler reads those saved details
' back (plus an optional Serial.txt beside the program) to refill the form. The offers list is
' built by SetListItems, which renders each offer as an image whose position matches the offer's
' index. Two timers drive background work: tmrCheck rebuilds the list while the offline flag is
' set, and tmrAuto advances a progress bar and calls StartActivation on each tick.
Imports System.IO
Imports System.Net.Mail

Partial Public Class frmActivate
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem26 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents tmrCheck As System.Windows.Forms.Timer
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents tmrAuto As System.Windows.Forms.Timer
    Friend WithEvents SaveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnPaste As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem27 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnHelp As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem28 As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' Kill uses this value twice: as the command line given to cmd /C, and as the process name
    ''' whose running instances are ended.
    ''' </summary>
    Public ExeName As String = ""
    ''' <summary>
    ''' Composed once, when the form is constructed, from six Boolean flags passed to
    ''' Utilities.LicenseHelper.ComposeLicense.
    ''' </summary>
    Private _serialNumber As String = Utilities.LicenseHelper.ComposeLicense(True, False, True, True, False, False)
    ''' <summary>
    ''' Mail domains IsFreeMailServer refuses.
    ''' </summary>
    Private _serialParts As New List(Of String)
    Private _offers As New Offers
    ''' <summary>
    ''' While True, each tmrCheck tick calls SetListItems, which resets it to False and stops the
    ''' timer, so the list is rebuilt once per time the flag is raised.
    ''' </summary>
    Private _isOfflineMode As Boolean
    Private _licenser As Licenser

    ''' <summary>
    ''' Appended after ResultsMessage.CritCurrentSerial, with a space between them, whenever pasted
    ''' serial text is rejected.
    ''' </summary>
    Private Const SerialNotRightFormated As String = "is not in the right format."

    Private Class ResultsMessage
        Public Const CritCurrentSerial As String = "The serial number in the clipboard"
        Public Const Warning As String = "Warning"
    End Class

    ''' <summary>
    ''' The entries IsEntriesValid lists after "Please".
    ''' </summary>
    Private Class InvalidEntryContatainsAssistent
        ''' <summary>
        ''' Each text starts with a space because IsEntriesValid joins them after "Please" with bare
        ''' commas; a missing serial and a missing country produce "Please enter your serial number,
        ''' choose your country".
        ''' </summary>
        Public Const NoSerial As String = " enter your serial number"
        Public Const NoSerialProperLenght As String = " enter the whole serial number"
        Public Const NoTitle As String = " choose your title"
        Public Const NoSirname As String = " enter your first name"
        Public Const NoName As String = " enter your last name"
        Public Const NoCountry As String = " choose your country"
        Public Const NoEMail As String = " enter your email address"
        Public Const NoValidMail As String = " enter a valid email address"
        Public Const NoSpecialMail As String = " use an email address of your own domain"
    End Class

    Public Property ActivationResult() As LicenseCodes.ActivationResults

    Public Property LicControl() As Licenser
        Get
            Return _licenser
        End Get
        Set(value As Licenser)
            _licenser = value
        End Set
    End Property

#Region "Form"
    Private Sub CheckTimerTick(sender As Object,
                               e As EventArgs) Handles tmrCheck.Tick
        If _isOfflineMode Then


            SetListItems()
        End If
    End Sub
#End Region
#Region "List"
    ''' <summary>
    ''' Works only because SetListItems adds exactly one list item per offer, in offer order, so the
    ''' selected index is also the offer index; any exception from Process.Start is swallowed.
    ''' </summary>
    Private Sub Lst_DoubleClick(sender As Object,
                                e As EventArgs) Handles lstOffers.DoubleClick
        If lstOffers.SelectedIndex > -1 Then
            Try
                Process.Start(_offers.Item(lstOffers.SelectedIndex).Link)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The offline flag is cleared and tmrCheck stopped before the loop, so a tick arriving during
    ''' the rebuild does not start a second one.
    ''' </summary>
    Public Sub SetListItems()
        _isOfflineMode = False
        tmrCheck.Stop()


        For iRecord As Integer = 0 To _offers.Count - 1
            Try
                Dim offer As OfferItem = _offers.Item(iRecord)
                ' The background colour cycles through four colours by index, so offer 5 gives 5
                ' Mod 4 = 1 and gets the second colour, the same colour as offer 1.
                Select Case iRecord Mod 4
                    Case 0
                        ImageCollection1.Images.Add(offer.ToImage(340, 90, ForeColor, Color.FromArgb(106, 163, 208)))
                    Case 1
                        ImageCollection1.Images.Add(offer.ToImage(340, 90, ForeColor, Color.FromArgb(203, 76, 51)))
                    Case 2
                        ImageCollection1.Images.Add(offer.ToImage(340, 90, ForeColor, Color.FromArgb(234, 183, 101)))
                    Case 3
                        ImageCollection1.Images.Add(offer.ToImage(340, 90, ForeColor, Color.FromArgb(78, 158, 126)))
                End Select
                ' The record index is passed as both arguments, tying this item to the image added
                ' just above at the same position.
                lstOffers.Items.Add(iRecord, iRecord)
                offer = Nothing
            Catch ex As Exception
                ' When rendering fails, a blank 340x90 bitmap and an item are added only if they
                ' are still missing, so image N and item N keep lining up with offer N for the
                ' later offers.
                If ImageCollection1.Images.Count <= iRecord Then ImageCollection1.Images.Add(New Bitmap(340, 90))
                If lstOffers.Items.Count <= iRecord Then lstOffers.Items.Add(iRecord, iRecord)
            End Try
        Next
    End Sub


#End Region
#Region "Activation"
    ''' <summary>
    ''' The form is forced on top, and the licenser's main form is minimized while activation is
    ''' shown.
    ''' </summary>
    Private Sub AtictionLoad(sender As Object,
                             e As EventArgs) Handles MyBase.Load
        TopMost = True

        If LicenseCodes.CurrentSoftwareEdition = LicenseCodes.SoftwareEdition.Default Then
            Close()
        Else
            ' Removes the edition name from the full software name only where it has a space on
            ' each side, then trims the result.
            SoftwareName = LicenseCodes.GetTheSoftwareName.Replace(" " + LicenseCodes.CurrentSoftwareEdition.ToString() + " ", "").Trim()
        End If

        lblSoftware.Text = SoftwareName

        lblVersion.Text = "v" + LicenseCodes.SoftwareVersion.ToString

        pbLogo.Image = LicenseCodes.SoftwareLogo

        Icon = LicenseCodes.SoftwareIcon

        If Not LicControl Is Nothing Then
            LicControl.MainForm.WindowState = FormWindowState.Minimized
        End If

        ' Saved details must be loaded before the fields are filled. Assigning a field fires its
        ' change handler, which writes the value back into RequestDetails and saves it.
        LicenseCodes.RequestDetails.LoadDetails()
        ' A non-blank Serial.txt next to the program supplies the serial and locks the field. A
        ' blank file, or no file at all, leaves the field editable.
        If FileIO.FileSystem.FileExists(Path.Combine(My.Application.Info.DirectoryPath, "Serial.txt")) Then

            txt_0_Serial.Text = FileIO.FileSystem.ReadAllText(Path.Combine(My.Application.Info.DirectoryPath, "Serial.txt")).Trim

            If txt_0_Serial.Text.Trim <> "" Then
                txt_0_Serial.Enabled = False
            Else
                txt_0_Serial.Enabled = True
            End If

        Else
            txt_0_Serial.Enabled = True
        End If

        ' Only non-empty saved values overwrite the fields, so any blank saved entry leaves that
        ' control as it was.
        With LicenseCodes.RequestDetails
            If .Company <> "" Then


            End If
            If .Country <> "" Then
                txt_4_Country.Text = .Country
            End If
            If .Email <> "" Then

                txt_5_Email.Text = .Email
            End If

            If .FirstName <> "" Then

                txt_2_FirstName.Text = .FirstName
            End If
            If .Gender <> "" Then

                txt_1_title.Text = .Gender
            End If
            If .LastName <> "" Then

                txt_3_LastName.Text = .LastName
            End If
            ' Runs after the Serial.txt step, so a non-empty saved serial replaces the text read
            ' from the file.
            If .SerialNumber <> "" Then
                txt_0_Serial.Text = .SerialNumber
            End If

            ' Setting both radio buttons raises OnlineCheckChanged, which shows the navigation
            ' page for the chosen mode.
            rbOnline.Checked = .OnlineMode
            rbOffline.Checked = Not .OnlineMode

        End With
        btnBrowse.Text = String.Format("Browse for {0} file", LicenseCodes.LicenseExtension)

        ' Called directly, with no sender, so both action buttons start in step with the agreement
        ' checkbox's initial state.
        AgreementCheckedChanged(Nothing, Nothing)
        GetTheList()
    End Sub
#End Region

    ''' <summary>
    ''' Page 1 is shown in offline mode and page 0 in online mode.
    ''' </summary>
    Private Sub OnlineCheckChanged(sender As Object,
                                   e As EventArgs) Handles rbOffline.CheckedChanged, rbOnline.CheckedChanged
        If rbOffline.Checked Then
            NavigationFrame1.SelectedPageIndex = 1
        ElseIf rbOnline.Checked Then
            NavigationFrame1.SelectedPageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Clipboard text is accepted only if it contains "-BAS-" and splits into at least four
    ''' dash-separated parts. "A-BAS-C-D" (4 parts) is pasted, while "A-BAS-C" (3 parts) or a
    ''' clipboard with no text shows the format failure. Unlike IsEntriesValid, no upper limit of
    ''' five parts is applied here. Exceptions are swallowed.
    ''' </summary>
    Private Sub btnPaste_Click(sender As Object,
                               e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txt_0_Serial.ButtonClick
        Try

            If Clipboard.ContainsText Then
                Dim tString As String = Clipboard.GetText
                If tString.Contains("-BAS-") AndAlso tString.Split("-"c).Length >= 4 Then
                    txt_0_Serial.Text = tString
                Else
                    MessageBoxMdu.ShowMessage(Me,
                                              ResultsMessage.CritCurrentSerial + " " + SerialNotRightFormated, "Failure",
                                              MessageBoxButtons.OK)
                End If
            Else
                MessageBoxMdu.ShowMessage(Me,
                                          ResultsMessage.CritCurrentSerial + " " + SerialNotRightFormated, "Failure",
                                          MessageBoxButtons.OK)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Activate and Create Request stay usable only while the agreement box is checked.
    ''' </summary>
    Private Sub AgreementCheckedChanged(sender As Object,
                                        e As EventArgs) Handles chkAgreement.CheckedChanged
        btnActivate.Enabled = chkAgreement.Checked
        btnCreateRequest.Enabled = chkAgreement.Checked
    End Sub

    Private Sub btnAgreement_Click(sender As Object,
                                   e As EventArgs) Handles btnAgreement.Click
        MessageBoxMdu.ShowMessage(Me, "MG_+ Base",
                                  "License agreement",
                         MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' This and the following field handlers assign the value first and then save, so every
    ''' keystroke is saved and partial input is still there when the form is reopened.
    ''' </summary>
    Private Sub txt_SerialNumber_EditValueChanged(sender As Object,
                                                  e As EventArgs) Handles txt_0_Serial.EditValueChanged
        LicenseCodes.RequestDetails.SerialNumber = txt_0_Serial.Text
        LicenseCodes.RequestDetails.SaveDetails()
    End Sub

    Private Sub txtGenger__EditValueChanged(sender As Object, e As EventArgs) Handles txt_1_title.TextChanged

        LicenseCodes.RequestDetails.Gender = txt_1_title.Text
        LicenseCodes.RequestDetails.SaveDetails()

    End Sub

    Private Sub txt_FirstName_EditValueChanged(sender As Object, e As EventArgs) Handles txt_2_FirstName.EditValueChanged

        LicenseCodes.RequestDetails.FirstName = txt_2_FirstName.Text
        LicenseCodes.RequestDetails.SaveDetails()
    End Sub

    Private Sub txt_LastName_EditValueChanged(sender As Object, e As EventArgs) Handles txt_3_LastName.EditValueChanged

        LicenseCodes.RequestDetails.LastName = txt_3_LastName.Text
        LicenseCodes.RequestDetails.SaveDetails()
    End Sub

    Private Sub txt_Country_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txt_4_Country.SelectedIndexChanged

        LicenseCodes.RequestDetails.Country = txt_4_Country.Text
        LicenseCodes.RequestDetails.SaveDetails()

    End Sub

    Private Sub txt_Email_EditValueChanged(sender As Object, e As EventArgs) Handles txt_5_Email.EditValueChanged

        LicenseCodes.RequestDetails.Email = txt_5_Email.Text
        LicenseCodes.RequestDetails.SaveDetails()

    End Sub

#Region "Verify"
    ''' <summary>
    ''' Collects every problem before reporting any, shows them in a single warning, and returns
    ''' True only when none were found. The serial part count uses the untrimmed text and must be 4
    ''' or 5, so "AAAA-BBBB-CCCC" (3 parts) is rejected. The title is not trimmed, so whitespace
    ''' alone passes. The free-mail check runs only for an address that passed IsValidEmailFormat.
    ''' </summary>
    Public Function IsEntriesValid() As Boolean

        Dim eList As New List(Of String)()
        eList.Capacity = 0


        If txt_0_Serial.Text.Trim = "" Then
            eList.Add(InvalidEntryContatainsAssistent.NoSerial)
        ElseIf txt_0_Serial.Text.Split("-"c).Length < 4 OrElse
                txt_0_Serial.Text.Split("-"c).Length > 5 Then
            eList.Add(InvalidEntryContatainsAssistent.NoSerialProperLenght)
        End If

        If txt_1_title.Text.ToString = "" Then
            eList.Add(InvalidEntryContatainsAssistent.NoTitle)
        End If

        If txt_2_FirstName.Text.ToString.Trim = "" Then
            eList.Add(InvalidEntryContatainsAssistent.NoSirname)
        End If

        If txt_3_LastName.Text.ToString.Trim = "" Then
            eList.Add(InvalidEntryContatainsAssistent.NoName)
        End If
        Dim bRes As Boolean = txt_4_Country.Text.ToString.Trim = ""
        If bRes Then
            eList.Add(InvalidEntryContatainsAssistent.NoCountry)
        End If

        If txt_5_Email.Text.ToString.Trim = "" Then
            eList.Add(InvalidEntryContatainsAssistent.NoEMail)
        Else
            If Not IsValidEmailFormat(txt_5_Email.Text) Then
                eList.Add(InvalidEntryContatainsAssistent.NoValidMail)
            ElseIf IsFreeMailServer(txt_5_Email.Text) Then
                eList.Add(InvalidEntryContatainsAssistent.NoSpecialMail)
            End If
        End If


        If eList.Count > 0 Then
            MessageBoxMdu.ShowMessage(Me, ResultsMessage.Warning,
                                      "Please" +
                                      Join(eList.ToArray,
                                           ","),
                             MessageBoxButtons.OK)
            Return False
        Else
            Return True
        End If
    End Function

    Public Function IsValidEmailFormat(
        s As String
    ) As Boolean

        Try
            s = s.ToLower()
            Dim email = New MailAddress(s)
            If s.Contains("@") Then
                If s.ToLower.Contains(".yahoo") OrElse s.ToLower.Contains(".aol") Then
                    Return False
                Else
                    Dim right = s.Split("@"c)
                    If right(0).Trim.Length <= 2 AndAlso
                            right(0).Trim <> "df" Then
                        Return False
                    ElseIf right(0).Trim = "df" Then
                        Return False
                    ElseIf right(1).Trim.Length < 5 Then
                        Return False
                    ElseIf right(1).Trim.Contains(".") Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

#End Region
    ''' <summary>
    ''' The command runs hidden with the "runas" verb; a failure is shown in a message box and the
    ''' process-ending step still runs. GetProcessesByName matches names without the ".exe"
    ''' extension.
    ''' </summary>
    Public Sub Kill()
        Try
            Dim start As New Process
            With start
                With .StartInfo
                    .FileName = "cmd.exe"
                    .Arguments = " /C " + ExeName
                    .Verb = "runas"
                    .WindowStyle = ProcessWindowStyle.Hidden
                End With

                .Start()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            Dim list As Process() = Process.GetProcessesByName(ExeName)

            For Each p As Process In list
                p.Kill()
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' True means the address is refused. Only an address with exactly one "@" and a non-blank
    ''' domain can return False: the result is whether the trimmed domain appears in _serialParts.
    ''' List Contains is case-sensitive, and this text is not lower-cased. "a@b@c" or "user@"
    ''' returns True.
    ''' </summary>
    Public Function IsFreeMailServer(ByVal s As String) As Boolean

        Dim listingOfSpecialMail = s.Split("@"c)
        If listingOfSpecialMail.Length = 2 Then
            If listingOfSpecialMail(1).Trim = "" Then
            Else
                Return _serialParts.Contains(listingOfSpecialMail(1).Trim)
            End If

            Return True
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Attached to btnActivate; Submit is reached only when every entry passes validation.
    ''' </summary>
    Private Sub CreateRequest(sender As Object,
                              e As EventArgs) Handles btnActivate.Click
            If IsEntriesValid() = True Then
                Submit()
            End If

    End Sub

    ''' <summary>
    ''' Repeats the same validate-then-submit path as the Activate button.
    ''' </summary>
    Private Sub RetryActivation(sender As Object, e As EventArgs)
        CreateRequest(sender, e)
    End Sub

    ''' <summary>
    ''' Counts tmrAuto ticks and drives the progress bar.
    ''' </summary>
    Dim _retryCount As Integer
    Private Sub AutoTimerTick(sender As Object,
                              e As EventArgs) Handles tmrAuto.Tick
        Try
            _retryCount += 1
            ' The VB "/" operator divides as Double, so tick 30 gives 50 and tick 45 gives 75;
            ' from tick 60 on the position stays at 100.
            prgProgress.Position = Math.Min((_retryCount / 60) * 100, 100)
            ' Lets pending window messages, including the progress bar repaint, run before the
            ' activation call below.
            Application.DoEvents()
        Catch ex As Exception
        End Try

        ' These run outside the Try, so the input group and the Activate button are disabled on
        ' every tick even if the progress update fails.
        LayoutControlGroup3.Enabled = False
        btnActivate.Enabled = False
        Call StartActivation()
    End Sub

End Class
