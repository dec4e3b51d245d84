Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports DevExpress.XtraEditors
Imports Utilities

Partial Public Class frmActivate
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The engine is read from Security.SecurityObject when the form is constructed. It does the
    ''' request encryption in btnCreateRequest_Click.
    ''' </summary>
    Private _engine As TelvaLinSecurityEngine = Security.SecurityObject
    ''' <summary>
    ''' The serial typed by the user is used as the encryption key for the request file.
    ''' </summary>
    Private _activationCode As String

    ''' <summary>
    ''' The caller must set this before a request is made. If it is left unset, the first line
    ''' starts with " v".
    ''' </summary>
    Public SoftwareName As String

#Region "Handlers"

    Private Sub btnCreateRequest_Click(e As Object, h As EventArgs) Handles btnCreateRequest.Click

        If IsEntriesValid() = False Then Return
        ' The serial is captured after validation. It is both written into the request and used as
        ' its key.
        _activationCode = txt_0_Serial.Text

        Dim sbBuyerInfo As New System.Text.StringBuilder
        Dim pstrInfoFileConctents As String = ""
        sbBuyerInfo.AppendLine(SoftwareName & " v" & My.Application.Info.Version.ToString())
        sbBuyerInfo.AppendLine("Platform: " & txt_1_title.Text)
        sbBuyerInfo.AppendLine("FirstName: " & txt_2_FirstName.Text)
        sbBuyerInfo.AppendLine("LastName: " & txt_3_LastName.Text.Trim)
        sbBuyerInfo.AppendLine("Country: " & txt_4_Country.Text)
        sbBuyerInfo.AppendLine("CompanyName: ")
        sbBuyerInfo.AppendLine("Email: " & txt_5_Email.Text)

        sbBuyerInfo.AppendLine("----------------------------------------")
        sbBuyerInfo.AppendLine("MachineName (ComputerName): " & LicenseHelper.ComposeLicense(True, False, True, True, False, False))
        sbBuyerInfo.AppendLine("SerialNumber (OS IdentificationNumber) : " & txt_0_Serial.Text)
        ' The time is UTC, with the month and weekday names in the current culture.
        sbBuyerInfo.AppendLine("RequestDate: " & Date.UtcNow.ToString("MMMM dddd, yyyy HH:mm:ss"))

        pstrInfoFileConctents = sbBuyerInfo.ToString()
        pstrInfoFileConctents = _engine.EncryptTextU(pstrInfoFileConctents, _activationCode)

        ' An empty encryption result ends the handler quietly, with no file and no message.
        If pstrInfoFileConctents = "" Then
            Return
        End If

        With SaveDialog
            .Filter = "Info File (*.bin)|*.bin"
            ' The default name joins the first name, last name, application title and "_Request".
            ' The .bin filter supplies the extension.
            .FileName = txt_2_FirstName.Text & "_" & txt_3_LastName.Text & "_" & My.Application.Info.Title & "_Request"
            If .ShowDialog(Me) = DialogResult.OK Then
                Try
                    ' Append is False, so an existing file is overwritten.
                    My.Computer.FileSystem.WriteAllText(.FileName, pstrInfoFileConctents, False)
                    MessageBoxMdu.ShowMessage(Me, "Activation Request was successfully created.", "Send it to " & LicenseCodes.Brand.GetSaleEmail() & vbCrLf & vbCrLf & "Please include your Order Number or your" & vbCrLf & "name which you used for the purchase in your email!", MessageBoxButtons.OK)
                Catch ex As Exception
                    ' Both branches show the same text. The first uses a fixed caption and the
                    ' other uses the exception message.
                    If ex.Message.ToLower().Contains("already in use") Then
                        MessageBoxMdu.ShowMessage(Me, "This file is already in use!", "File in use", MessageBoxButtons.OK)
                    Else
                        MessageBoxMdu.ShowMessage(Me, "This file is already in use!", ex.Message, MessageBoxButtons.OK)
                    End If

                End Try
            End If
        End With

    End Sub
    Private Sub btnBrowse_Click(e As Object, h As EventArgs) Handles btnBrowse.Click

        With OpenDialog
            .Filter = String.Format("License File (*.{0})|*.{0}", LicenseCodes.LicenseExtension)
            .Multiselect = False
            ' The open dialog is shown through Invoker, and its result is compared to OK.
            If New Invoker(OpenDialog).Invoke() = DialogResult.OK Then
                Dim F As New frmLicenseDetails
                F.FilePath = .FileName
                If F.ShowDialog() = DialogResult.OK Then
                    ' The form closes with Abort. Success is carried by ActivationResult being
                    ' Activated, not by the DialogResult.
                    Me.DialogResult = DialogResult.Abort
                    ActivationResult = LicenseCodes.ActivationResults.Activated
                    Me.Kill()
                    Me.Close()
                    Return
                End If
            End If
        End With
    End Sub
    Private Sub btnClose_Click(e As Object, h As EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnPaste_Click(e As Object, h As EventArgs) Handles btnPaste.Click
        If Clipboard.ContainsText Then
            Try
                ' Clipboard text that is not valid Base64 throws, and the Catch below reports it
                ' as an invalid key.
                Dim bytes() As Byte = Convert.FromBase64String(Clipboard.GetText)
                If bytes.Length = 0 Then
                    MessageBoxMdu.ShowMessage(Me, "Invalid License key", "Invalid License Key", MessageBoxButtons.OK)
                Else
                    Dim LFile As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "MgLicense.qld")
                    ' The decoded bytes overwrite a fixed file in the application folder. They are
                    ' then also handed to WriteLicenseData.
                    My.Computer.FileSystem.WriteAllBytes(LFile, bytes, False)
                    ClientShell.FileInstaller.WriteLicenseData(bytes)

                    MessageBoxMdu.ShowMessage(Me, "Your License was successfully activated!", "Success", MessageBoxButtons.OK)
                    Me.DialogResult = DialogResult.Abort
                    ActivationResult = LicenseCodes.ActivationResults.Activated
                    Me.Kill()
                    Me.Close()
                    Return
                End If
            Catch ex As Exception
                MessageBoxMdu.ShowMessage(Me, "Invalid License key", "Invalid License Key", MessageBoxButtons.OK)
            End Try
        Else
            ' This path is taken when the clipboard holds no text at all.
            MessageBoxMdu.ShowMessage(Me, "Invalid License key", "Invalid License key format !", MessageBoxButtons.OK)
        End If


    End Sub

    Private Sub btnHelp_Click(e As Object, h As EventArgs) Handles btnHelp.Click
        Try
            ' Starting a file path opens it with its associated program. Any failure, such as a
            ' missing file, is ignored.
            Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "License.htm"))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Application_Deactivate(e As Object, h As EventArgs) Handles Me.Deactivate
        ' TopMost is cleared when the form loses focus, so other windows can come in front of it.
        Me.TopMost = False

    End Sub
    Private Sub frmActivate_FormClosing(e As Object, h As FormClosingEventArgs) Handles Me.FormClosing
        If Me.LicControl IsNot Nothing Then
            ' Closing the form restores the main window, but only when LicControl is set.
            Me.LicControl.MainForm.WindowState = FormWindowState.Normal
        End If
    End Sub
    Private Sub frmActivate_Shown(e As Object, h As EventArgs) Handles Me.Shown
        ' TopMost is turned off, and the form is raised and focused once, when it is first shown.
        Me.TopMost = False
        Me.BringToFront()
        Me.Activate()
    End Sub
#End Region

#Region "Methods"

    <DebuggerStepThrough>
    Public Async Sub GetTheList()
        Control.CheckForIllegalCrossThreadCalls = False
        lstOffers.Items.Clear()
        Dim sw As New Stopwatch
        ' The offer list is requested with a POST and awaited. Because this is an Async Sub,
        ' callers cannot await it or see its exceptions.
        Dim pstrListContent As String = Await Communications.PHP_Async(LicenseCodes.Brand.GetOffersLink(), "POST", "InfoType=GETBASELIST")
        ' A reply containing "mailto" in any case, or "Error 404", is parsed as returned. Anything
        ' else, including an empty reply, is replaced by the built-in BaseOffers.
        If pstrListContent.ToLower.Contains("mailto") Then
            Me._offers.Parse(pstrListContent)
        ElseIf pstrListContent.Contains("Error 404") Then
            Me._offers.Parse(pstrListContent)
        Else
            pstrListContent = CStr(LicenseCodes.Brand.BaseOffers())
            Me._offers.Parse(pstrListContent)
        End If

        ' Offline mode is set and the timer is started on every path, whichever list was parsed.
        Me._isOfflineMode = True
        Me.tmrCheck.Start()
    End Sub
#End Region

End Class
