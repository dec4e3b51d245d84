' Shows the details of the license file named by FilePath and lets the user take it over into the
' application directory. On load, the form has ClientShell.FileInstaller load the file, then
' builds a text summary from the loaded license's key list through GetValueByKey, adding the
' remaining days and a hardware check. OK imports the license and copies the file next to the
' program. Cancel closes with DialogResult.Cancel. FilePath must be set before the form is shown,
' because Load reads it.
Imports DevExpress.XtraEditors

Public Class frmLicenseDetails
    ''' <summary>
    ''' Starts as an empty string, so the StartsWith and "" checks in Load do not run on Nothing
    ''' when the caller never sets FilePath.
    ''' </summary>
    Private _filePath As String = ""
    Public Property FilePath As String
        Get
            Return _filePath
        End Get
        Set(value As String)
            _filePath = value
        End Set
    End Property

    Private Sub frmLicenseDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = LicenseCodes.SoftwareIcon

        ' liegt die Datei bereits im Programmverzeichnis, wird die Übernahme ausgeblendet
        If _filePath.StartsWith(My.Application.Info.DirectoryPath) Then
            LayoutControlItem3.ContentVisible = False
        Else
            LayoutControlItem3.ContentVisible = True
        End If

        ' Lade die Datei 
        If FilePath <> "" Then
            Try
                ' lade die Datei 
                ClientShell.FileInstaller.LoadLicense(FilePath)
                Dim licenseInfo = ClientShell.FileInstaller.GetLicenseInfo
                Try

                    ' lade die Datei 
                    ClientShell.FileInstaller.LoadLicense(FilePath)

                    ' Hole Informationen und Anzeigen
                    Dim details As New System.Text.StringBuilder

                    ' A field with no matching key comes back as "", so a license without customer
                    ' data shows "Lizenznehmer: ; ; ".
                    details.AppendLine($"Lizenznehmer: {GetValueByKey("Licensee")}; {GetValueByKey("Customer")}; {GetValueByKey("Customer_Name")}")
                    details.AppendLine($"Lizenzpaket: {GetValueByKey("Package_ID")}")
                    details.AppendLine($"Lizenzcode: {GetValueByKey("LicenseCode")}")
                    details.AppendLine($"Geräte-ID: {GetValueByKey("HardwareID")}")
                    details.AppendLine($"Kurzinfo: {GetValueByKey("Key_Info")}")

                    ' Restlaufzeit nur bei Lizenzen mit Ablauf anzeigen
                    If ClientShell.FileInstaller.GetLicenseInfo.HasExpiration Then
                        ' Remaining days are the allowed days minus the days already used, for
                        ' example 30 - 12 = 18.
                        Dim daysLeft As Integer = ClientShell.FileInstaller.GetLicenseInfo.ExpirationDays - ClientShell.FileInstaller.GetLicenseInfo.GetDaysSinceFirstUse
                        ' A license past its term, for example 30 - 45 = -15, is shown as 0 days
                        ' instead of a negative number.
                        daysLeft = Math.Max(0, daysLeft)
                        details.AppendLine("Gültig noch: " & daysLeft & " Tage")
                    End If

                    ' Hardware-ID überprüfen
                    If Utilities.LicenseHelper.ComposeLicense(True, False, True, True, False, False) <> ClientShell.FileInstaller.GetLicenseInfo.HardwareID Then
                        If Not ClientShell.FileInstaller.GetLicenseInfo.IsHardwareBound Then
                            details.AppendLine("ℹ️ Hinweis: Lizenz ist nicht an eine Hardware gebunden.")
                            ' Either branch of a mismatch disables OK, so the license can only be
                            ' taken over when the IDs agree.
                            btnOK.Enabled = False
                        Else
                            details.AppendLine("❌ Lizenz ist für diesen PC nicht gültig.")
                            btnOK.Enabled = False      ' Lizenz soll nicht aktiviert werden können
                        End If
                    End If

                    txtDetails.Text = details.ToString

                    ' Keeps the text from appearing selected when it is shown.
                    txtDetails.SelectionLength = 0

                Catch ex As Exception
                    txtDetails.Text = ""
                    ' Any error while reading the details clears the text and shows msgInvalid
                    ' modally, owned by this form.
                    msgInvalid.ShowDialog(Me)
                End Try
                licenseInfo = Nothing
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Walks the sorted keys in order and returns the value of the first key that contains _Key,
    ''' case-sensitively. For example, "Customer" matches a key "Customer_Name" if no key "Customer"
    ''' sorts before it. Returns "" when nothing matches.
    ''' </summary>
    Public Function GetValueByKey(_Key As String) As String
        Dim sortedList As System.Collections.SortedList = ClientShell.FileInstaller.GetLicenseInfo.SortList
        For x As Integer = 0 To sortedList.Count - 1
            If sortedList.Keys(x).ToString.Contains(_Key) Then
                Return sortedList.Values(x).ToString
            End If

        Next
        sortedList = Nothing
        Return ""
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ok ausführen = Die Lizenzdatei prüfen und in das Programmverzeichnis kopieren
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Datai an den Speicherort kopieren 
        Try

            ' lade die Datei 
            ClientShell.FileInstaller.ImportLicense(FilePath.Trim)

            ' Create directory 
            If Not FileIO.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "") Then
                FileIO.FileSystem.CreateDirectory(My.Application.Info.DirectoryPath & "")
            End If

            ' Copy file 
            FileIO.FileSystem.CopyFile(FilePath.Trim, My.Application.Info.DirectoryPath & "license.lic", True)

            ' Reached only after both the import and the copy returned without an exception;
            ' otherwise the dialog stays open with no result set.
            MessageBoxMdu.ShowMessage(Me, "Datei erfolgreich kopiert", "Hinweis", System.Windows.Forms.MessageBoxButtons.OK)
            ' Tells the caller that the license was installed.
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub
End Class
