' Shows a trial reminder dialog filled from the licensing objects, including the days left in the
' trial. It offers three ways on: close and keep trying, open the purchase page in the default
' browser, or open the activation dialog for this executable. TopMost is cleared before the
' browser or activation dialog opens so this form does not stay above them.
Imports DevExpress.XtraEditors

Public Class frmTrialNagScreen
    Inherits DevExpress.XtraEditors.XtraForm

    Public Lic As New Licenser

    Private Sub frmTrialNagScreen_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Me.Icon = LicenseCodes.SoftwareIcon
        ' Removes the title-bar close button so the user leaves through the form's buttons.
        Me.ControlBox = False
        Me.pbLogo.Image = Lic.SoftwareLogo
        Me.lblSoftware.Text = LicenseCodes.GetTheSoftwareName()
        Me.lblVersion.Text = "Version " & Lic.SoftwareVersion

        ' The label's design-time text is the template: {0} receives the title and {1} the
        ' remaining days, e.g. 30 expiration days minus 12 used shows 18.
        Me.lblDesc.Text = String.Format(lblDesc.Text, Lic.SoftwareTitle, ClientShell.FileInstaller.App().ExpirationDays - ClientShell.FileInstaller.App().DaysUsing())

    End Sub

    Private Sub btnTry_Click(sender As Object, e As System.EventArgs) Handles btnTry.Click
        Me.Close()
    End Sub

    Private Sub btnBuy_Click(sender As Object, e As System.EventArgs) Handles btnBuyNow.Click

        ' Any failure to launch the browser is swallowed, leaving this form open.
        Try
            Me.TopMost = False

            ' Define the webpage URL based on the software name and version
            Dim url As String = "http://www.software-vendor.example/software-buy.aspx?app=" & LicenseCodes.GetTheSoftwareName() & "&ver=" & LicenseCodes.SoftwareVersion

            ' Open the webpage in the default browser
            Process.Start(url)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnRegisterNow_Click(sender As Object, e As System.EventArgs) Handles btnRegisterNow.Click

        Me.TopMost = False

        Dim frm As New frmActivate

        Try

            frm.ExeName = Lic.ExecutableName
            ' ExeName must be set before the modal dialog opens, owned by the main form rather
            ' than this one.
            frm.ShowDialog(LicenseCodes.AppMainForm)

        Catch ex As Exception

        End Try


    End Sub

End Class
