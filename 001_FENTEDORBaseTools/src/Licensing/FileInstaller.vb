Imports System.IO

Namespace NotificationAction
    Friend Enum NotificationKind
        Deactivated
        Prob
        TrialApproved
        AlreadyUsed
        ClockGenaration
        DateChanged
        BasicApproved
        Expired
        Empty
        BasicApprovedLegacy
        HighSecurity
        Hacked
        Banned
        Undefined
    End Enum
End Namespace

Namespace LicenseData
    ''' <summary>
    ''' What a licence file holds: the trial's state when there is none, Undefined when it does
    ''' not check out, BasicApproved with its items when it does.
    ''' </summary>
    Friend Class LicenseDetails
        Friend ApproveCode As NotificationAction.NotificationKind = NotificationAction.NotificationKind.Empty
        Friend IsTrial As Boolean
        Friend HasExpiration As Boolean
        Friend ExpirationDays As Integer
        Friend DaysPassedSinceConversion As Integer
        Friend Items As New SortedList
        Friend IsCheckSoftwareKeySecure As Boolean
        Friend IsHardwareBound As Boolean
        Friend HardwareID As String = ""

        Friend ReadOnly Property SortList As SortedList
            Get
                Return Items
            End Get
        End Property

        Friend Function GetDaysSinceFirstUse() As Integer
            Return DaysPassedSinceConversion
        End Function

        Friend Function DaysUsing() As Integer
            Return DaysPassedSinceConversion
        End Function
    End Class
End Namespace

Namespace ClientShell
    ''' <summary>
    ''' Reads licence files and writes the licence file in the program's folder
    ''' (Licensing.ActivationLicenseProvider.LicenseFile), through the provider's own check.
    ''' </summary>
    Friend NotInheritable Class FileInstaller
        Private Shared _details As New LicenseData.LicenseDetails

        Friend Shared Sub LoadFile(path As String)
            _details = New LicenseData.LicenseDetails
            If Not File.Exists(path) Then
                ReadTrial()
                Return
            End If
            Dim settings = Licensing.ActivationLicenseProvider.ReadLicense(File.ReadAllBytes(path))
            If settings Is Nothing Then
                _details.ApproveCode = NotificationAction.NotificationKind.Undefined
            Else
                _details.ApproveCode = NotificationAction.NotificationKind.BasicApproved
                _details.Items = New SortedList(settings.Cache)
            End If
        End Sub

        ''' <summary>
        ''' Without a licence: Empty before the trial's first check, TrialApproved while the trial runs
        ''' (its days and the days used), Expired once it has ended or its record does not read back.
        ''' </summary>
        Private Shared Sub ReadTrial()
            Try
                Dim record = Licensing.ActivationLicenseProvider.ReadTrialRecord()
                If record Is Nothing Then Return
                _details.IsTrial = True
                _details.HasExpiration = True
                _details.ExpirationDays = New Licensing.ActivationLicenseProvider.LicenseSettings().TrialDays
                _details.DaysPassedSinceConversion = CInt(Math.Floor(Date.UtcNow.Subtract(record.IssuedOn).TotalDays))
                _details.ApproveCode = If(Licensing.ActivationLicenseProvider.IsTrialOpen(record, _details.ExpirationDays), NotificationAction.NotificationKind.TrialApproved, NotificationAction.NotificationKind.Expired)
            Catch
                _details.ApproveCode = NotificationAction.NotificationKind.Expired
            End Try
        End Sub

        Friend Shared Sub LoadLicense(path As String)
            LoadFile(path)
        End Sub

        Friend Shared Function GetSettings() As LicenseData.LicenseDetails
            Return _details
        End Function

        Friend Shared Function GetLicenseInfo() As LicenseData.LicenseDetails
            Return _details
        End Function

        Friend Shared Function App() As LicenseData.LicenseDetails
            Return _details
        End Function

        ''' <summary>
        ''' Throws when the data does not check out as a licence.
        ''' </summary>
        Friend Shared Sub VerifyVersion(data() As Byte)
            If Licensing.ActivationLicenseProvider.ReadLicense(data) Is Nothing Then Throw New System.ComponentModel.LicenseException(GetType(FileInstaller))
        End Sub

        Friend Shared Sub VerifyVersion(path As String)
            VerifyVersion(File.ReadAllBytes(path))
        End Sub

        ''' <summary>
        ''' Installs licence data that checks out as the licence file and reads it.
        ''' </summary>
        Friend Shared Sub WriteLicenseData(data() As Byte)
            VerifyVersion(data)
            File.WriteAllBytes(Licensing.ActivationLicenseProvider.LicenseFile, data)
            LoadFile(Licensing.ActivationLicenseProvider.LicenseFile)
        End Sub

        Friend Shared Sub UnblockData(data() As Byte)
            WriteLicenseData(data)
        End Sub

        Friend Shared Sub UnblockFile(path As String)
            WriteLicenseData(File.ReadAllBytes(path))
        End Sub

        Friend Shared Sub ImportLicense(path As String)
            WriteLicenseData(File.ReadAllBytes(path))
        End Sub
    End Class
End Namespace
