Imports System.ComponentModel
Imports FENTEDOR.BaseTools
Imports Kind = FENTEDOR.BaseTools.NotificationAction.NotificationKind
Imports Mode = FENTEDOR.BaseTools.Licenser.LicenseModes

' The rules the licence status rests on: the status of each approve code, the trial's
' days and end, and the licence provider's answers.
<Collection("BaseTools windows")>
Public Class LicenseRuleTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test first calls UseTempTrialFile.
    ''' </summary>
    Public Sub New()
        LicensingTests.UseTempTrialFile()
    End Sub

    ''' <summary>
    ''' Each row holds the approve code, the expected IsLicensed value and the expected
    ''' GetLicenseStatus value, passed as integers and cast back. ClockGenaration, DateChanged and
    ''' Expired are the rows where the two differ: Invalid from IsLicensed but Expired as status.
    ''' </summary>
    <Theory>
    <InlineData(CInt(Kind.Deactivated), CInt(Mode.Deactivated), CInt(Mode.Deactivated))>
    <InlineData(CInt(Kind.Prob), CInt(Mode.Expired), CInt(Mode.Expired))>
    <InlineData(CInt(Kind.TrialApproved), CInt(Mode.Trial), CInt(Mode.Trial))>
    <InlineData(CInt(Kind.AlreadyUsed), CInt(Mode.Expired), CInt(Mode.Expired))>
    <InlineData(CInt(Kind.ClockGenaration), CInt(Mode.Invalid), CInt(Mode.Expired))>
    <InlineData(CInt(Kind.DateChanged), CInt(Mode.Invalid), CInt(Mode.Expired))>
    <InlineData(CInt(Kind.BasicApproved), CInt(Mode.Registered), CInt(Mode.Registered))>
    <InlineData(CInt(Kind.Expired), CInt(Mode.Invalid), CInt(Mode.Expired))>
    <InlineData(CInt(Kind.Empty), CInt(Mode.None), CInt(Mode.None))>
    <InlineData(CInt(Kind.BasicApprovedLegacy), CInt(Mode.Registered), CInt(Mode.Registered))>
    <InlineData(CInt(Kind.HighSecurity), CInt(Mode.None), CInt(Mode.None))>
    <InlineData(CInt(Kind.Hacked), CInt(Mode.None), CInt(Mode.None))>
    <InlineData(CInt(Kind.Banned), CInt(Mode.None), CInt(Mode.None))>
    <InlineData(CInt(Kind.Undefined), CInt(Mode.None), CInt(Mode.None))>
    Public Sub EachApproveCodeGivesItsStatus(code As Integer, licensed As Integer, status As Integer)
        Using lic As New Licenser
            ClientShell.FileInstaller.LoadFile(Path.Combine(Path.GetTempPath(), "none.lic"))
            ' The approve code is overwritten after loading, so each result rests on that code
            ' alone.
            ClientShell.FileInstaller.GetSettings().ApproveCode = CType(code, Kind)
            Assert.Equal(CType(licensed, Mode), lic.IsLicensed())
            Assert.Equal(CType(status, Mode), lic.GetLicenseStatus())
        End Using
    End Sub

    <Fact>
    Public Sub ExpirationDaysSplitTrialFromLimitedLicences()
        ' The details object is changed in place between the checks, and lic sees each change.
        Using lic As New Licenser
            ClientShell.FileInstaller.LoadFile(Path.Combine(Path.GetTempPath(), "none.lic"))
            Dim details = ClientShell.FileInstaller.GetSettings()
            details.ApproveCode = Kind.BasicApproved
            details.ExpirationDays = 5
            ' With BasicApproved, 5 expiration days give Trial. With 7 days plus IsTrial,
            ' IsLicensed says RegisteredLimited while the status says Trial, and 28 days turn the
            ' status to RegisteredLimited as well.
            Assert.Equal(Mode.Trial, lic.IsLicensed())
            details.ExpirationDays = 7
            details.IsTrial = True
            Assert.Equal(Mode.RegisteredLimited, lic.IsLicensed())
            Assert.Equal(Mode.Trial, lic.GetLicenseStatus())
            details.ExpirationDays = 28
            Assert.Equal(Mode.RegisteredLimited, lic.GetLicenseStatus())
        End Using
    End Sub

    Private Shared Function GetLicense() As License
        ' The last argument, allowExceptions, is False, so a refusal comes back as Nothing rather
        ' than as a LicenseException.
        Return New Global.Licensing.ActivationLicenseProvider().GetLicense(LicenseManager.CurrentContext, GetType(Offers), Nothing, False)
    End Function

    <Fact>
    Public Sub ANewInstallGetsTheTrial()
        ' On a new install, the first request creates the trial file and stores a trial code with
        ' 28 days, 0 of them passed.
        Assert.NotNull(GetLicense())
        Assert.True(File.Exists(Global.Licensing.ActivationLicenseProvider.TrialFile))
        ClientShell.FileInstaller.LoadFile(Path.Combine(Path.GetTempPath(), "none.lic"))
        Dim details = ClientShell.FileInstaller.GetSettings()
        Assert.Equal(Kind.TrialApproved, details.ApproveCode)
        Assert.Equal(28, details.ExpirationDays)
        Assert.Equal(0, details.DaysPassedSinceConversion)
    End Sub

    <Fact>
    Public Sub TheTrialEndsAfterItsDaysOrWhenTheClockIsSetBack()
        ' The first case sets the first date 28 days back. The second case sets the later date a
        ' day ahead of now, the clock-set-back case in the test's name. Both are refused and leave
        ' an Expired code.
        LicensingTests.WriteTrial(Date.UtcNow.AddDays(-28), Date.UtcNow.AddDays(-1))
        Assert.Null(GetLicense())
        ' With allowExceptions True, the same refusal surfaces as a LicenseException.
        Assert.Throws(Of LicenseException)(Sub() Call New Global.Licensing.ActivationLicenseProvider().GetLicense(LicenseManager.CurrentContext, GetType(Offers), Nothing, True))
        ClientShell.FileInstaller.LoadFile(Path.Combine(Path.GetTempPath(), "none.lic"))
        Assert.Equal(Kind.Expired, ClientShell.FileInstaller.GetSettings().ApproveCode)

        LicensingTests.WriteTrial(Date.UtcNow.AddDays(-2), Date.UtcNow.AddDays(1))
        Assert.Null(GetLicense())
        ClientShell.FileInstaller.LoadFile(Path.Combine(Path.GetTempPath(), "none.lic"))
        Assert.Equal(Kind.Expired, ClientShell.FileInstaller.GetSettings().ApproveCode)
    End Sub

    <Fact>
    Public Sub ALicenceFileThatDoesNotCheckOutIsRefusedEvenInTheTrial()
        ' Both trial dates lie a day back, so the trial alone would still run, and the refusal
        ' comes from the licence file.
        LicensingTests.WriteTrial(Date.UtcNow.AddDays(-1), Date.UtcNow.AddDays(-1))
        ' Twelve bytes that do not make a valid licence file.
        Dim data = BitConverter.GetBytes(4).Concat({1, 2, 3, 4, 5, 6, 7, 8}.Select(Function(b) CByte(b))).ToArray()
        File.WriteAllBytes(Global.Licensing.ActivationLicenseProvider.LicenseFile, data)
        Assert.Null(GetLicense())
        ClientShell.FileInstaller.LoadFile(Global.Licensing.ActivationLicenseProvider.LicenseFile)
        ' Loading the bad file leaves the code Undefined, and importing the same file throws.
        Assert.Equal(Kind.Undefined, ClientShell.FileInstaller.GetSettings().ApproveCode)
        Assert.Throws(Of LicenseException)(Sub() ClientShell.FileInstaller.ImportLicense(Global.Licensing.ActivationLicenseProvider.LicenseFile))
    End Sub

End Class
