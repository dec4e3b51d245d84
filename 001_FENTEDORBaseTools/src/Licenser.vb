Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Threading

<Description("Save default serial number in srl.dll file next to executable file.")>
Partial Public Class Licenser
    Inherits Component

#Region "Components"
    ''' <summary>
    ''' Owns tmrLock; disposing this container in Dispose is what disposes the timer.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Created already enabled in InitializeComponent, so it ticks from construction on, but its
    ''' handler does nothing until Checked sets _Trauth.
    ''' </summary>
    Friend WithEvents tmrLock As System.Windows.Forms.Timer

#End Region
    ''' <summary>
    ''' None is 0 and each following member is one higher, so Trial is 1, RegisteredLimited is 4,
    ''' Registered is 5 and Invalid is 7.
    ''' </summary>
    Enum LicenseModes As Integer
        None = 0
        Trial
        Unregistered
        Deactivated
        RegisteredLimited
        Registered
        Expired
        Invalid
    End Enum

    ''' <summary>
    ''' Raised by tmrLock_Tick with False for Registered or RegisteredLimited and True otherwise,
    ''' and by ShowLicense with True for Registered and False for Trial.
    ''' </summary>
    Public Event CheckingFinalized(isLocked As Boolean)
    ''' <summary>
    ''' Raised once per armed tick, after CheckingFinalized and before ShowLicense runs.
    ''' </summary>
    Public Event LicenseCheckFinished()
    Public Event LicenseFileNotFound()
    Public Event TrialExpired()
    Public Event Activated()
    Public Event LicenseApproved()

    ''' <summary>
    ''' Declared WithEvents so UpdateChecked and ErrorUpdate receive its UpdateChecked and
    ''' NoInternet events.
    ''' </summary>
    Private WithEvents UpdaterControl As UpdateControl
    ''' <summary>
    ''' Runs cControl. It is built unstarted in the constructor, started by the first armed tick,
    ''' and replaced with a new thread by cCheck once it has stopped.
    ''' </summary>
    Public WithEvents _ThControl As Thread
    ''' <summary>
    ''' Runs cCheck. It is started by the armed tick and never replaced in this class.
    ''' </summary>
    Public WithEvents _ThcCheck As Thread
#Region "Fields"
    ''' <summary>
    ''' A single activation form shared by every ShowMessage branch. A form closed after ShowDialog
    ''' is hidden rather than disposed, so the same instance is reused until something disposes it.
    ''' </summary>
    Private frmActive As frmActivate
    Private m_ExecutableName As String
    Private m_LicenseExtension As String
    Private m_SoftwareLogo As Image
    Dim _IconCollection As LicenseCodes.IconCollection
    Private m_ShowActivationForm As Boolean
    Private m_MainForm As Form
    Private m_EndApp As Boolean
    Private m_Edition As LicenseCodes.SoftwareEdition
    Private m_WhatsNew As String
    Private m_Brand As LicenseCodes.Brands
    Private _Threads As List(Of Thread)
    Private _threadProgress As Integer
    ''' <summary>
    ''' Arming flag: set by Checked and cleared by ShowLicense, so tmrLock_Tick runs its full body
    ''' once per Checked call.
    ''' </summary>
    Private _Trauth As Boolean
    Private _AuthTimer As System.Windows.Forms.Timer

    Private _Running As Boolean
#End Region
    ''' <summary>
    ''' Compared with the license HardwareID in cCheck to decide whether the checking loop may stop.
    ''' </summary>
    Protected HDDID As String

    ''' <summary>
    ''' Builds the timer, the activation form, the updater and both worker threads, but starts none
    ''' of the threads; tmrLock_Tick starts them. The STA apartment lets the Windows Forms dialogs
    ''' that ShowMessage opens from these threads run as Windows Forms expects.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        frmActive = New frmActivate
        UpdaterControl = New UpdateControl
        _ThControl = New Thread(AddressOf cControl) With {.IsBackground = True}
        _ThControl.SetApartmentState(ApartmentState.STA)
        _ThcCheck = New Thread(AddressOf cCheck) With {.IsBackground = True}
        _ThcCheck.SetApartmentState(ApartmentState.STA)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first, so the timer, form, updater and threads exist
        ' before the component joins the designer container.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only objects added to components are disposed here, which in this class is tmrLock.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrLock = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLock.Enabled = True
    End Sub

    <Description("Software title will be loaded automatically from the project properties")>
    Public ReadOnly Property SoftwareTitle As String
        Get
            ' Read from the assembly's product attribute on each access; there is no setter and no
            ' stored copy.
            Return Application.ProductName
        End Get
    End Property

    <Description("Software version will be loaded automatically from the project properties")>
    Public ReadOnly Property SoftwareVersion As String
        Get
            Return Application.ProductVersion
        End Get
    End Property

    <Description("Save default serial number in srl.dll file next to executable file." & vbCrLf & "The executable file name to exterminate after activation.")>
    Public Property ExecutableName As String
        Get
            ' Used by Kill as the suffix of the process arguments and as the process name it
            ' searches for, and handed to frmActivate as ExeName.
            Return m_ExecutableName
        End Get
        Set(value As String)
            m_ExecutableName = value
        End Set
    End Property

    <Description("Software license file extension, which will be used to load the offline activation file. The extension format *.ir_license")>
    Public Property LicenseExtension As String
        Get
            Return m_LicenseExtension
        End Get
        Set(value As String)
            ' The shared LicenseCodes value is the one other code reads; the local field only
            ' answers the getter, so the two agree only while all changes go through this setter.
            LicenseCodes.LicenseExtension = value
            m_LicenseExtension = value
        End Set
    End Property

    <Description("Software Logo as PNG file.")>
    Public Property SoftwareLogo As Image
        Get
            Return m_SoftwareLogo
        End Get
        Set(value As Image)
            ' Same write-through as LicenseExtension: LicenseCodes.SoftwareLogo is the shared copy
            ' and m_SoftwareLogo backs only the getter.
            LicenseCodes.SoftwareLogo = value
            m_SoftwareLogo = value
        End Set
    End Property

    ''' <summary>
    ''' Has no backing field and reads and writes LicenseCodes.SoftwareIcon directly, which
    ''' ShowMessage and the update and detail forms assign to their Icon.
    ''' </summary>
    Public Property Icon As Icon
        Get
            Return LicenseCodes.SoftwareIcon
        End Get
        Set(value As Icon)
            LicenseCodes.SoftwareIcon = value
        End Set
    End Property

    Public Property IconSource As LicenseCodes.IconCollection
        Get
            Return _IconCollection
        End Get
        Set(value As LicenseCodes.IconCollection)
            _IconCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Read only in ShowMessage for BasicApproved trial licenses: True opens the activation form,
    ''' while False shows the nag screen when GetLicenseStatus reports Trial.
    ''' </summary>
    Public Property ShowActivate As Boolean
        Get
            Return m_ShowActivationForm
        End Get
        Set(value As Boolean)
            m_ShowActivationForm = value
        End Set
    End Property

    ''' <summary>
    ''' Owner window for the dialogs opened from ShowLicense, cControl and the nag screen; when it
    ''' is Nothing, ShowDialog falls back to the active window as owner.
    ''' </summary>
    Public Property MainForm As Form
        Get
            Return m_MainForm
        End Get
        Set(value As Form)
            m_MainForm = value
        End Set
    End Property

    ''' <summary>
    ''' Read only by cControl, where True makes an Empty approve code (no license loaded) end the
    ''' program through Kill.
    ''' </summary>
    Public Property EndApp As Boolean
        Get
            Return m_EndApp
        End Get
        Set(value As Boolean)
            m_EndApp = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by cControl from the stored edition value.
    ''' </summary>
    Public ReadOnly Property Edition As LicenseCodes.SoftwareEdition
        Get
            Return m_Edition
        End Get
    End Property

    <Editor(GetType(MultilineStringEditor), GetType(UITypeEditor))>
    <Description("Software ChangeLog")>
    Public Property WhatsNew As String
        Get
            Return m_WhatsNew
        End Get
        Set(value As String)
            m_WhatsNew = value
        End Set
    End Property

    Public Property Brand As LicenseCodes.Brands
        Get
            Return m_Brand
        End Get
        Set(value As LicenseCodes.Brands)
            m_Brand = value
            ' LicenseCodes.SelectedBrand is the value other code sees; m_Brand only answers the
            ' getter.
            LicenseCodes.SelectedBrand = value
        End Set
    End Property

    Public Property CopyRightFrom As Integer
        Get
            Return LicenseCodes.CopyRightFrom
        End Get
        Set(value As Integer)
            LicenseCodes.CopyRightFrom = value
        End Set
    End Property

    Public Property CopyRightTo As Integer
        Get
            Return LicenseCodes.CopyRightTo
        End Get
        Set(value As Integer)
            LicenseCodes.CopyRightTo = value
        End Set
    End Property

    ''' <summary>
    ''' Arms tmrLock_Tick. The next tick with flag 888 set performs the full check and start-up
    ''' once, because ShowLicense clears _Trauth again.
    ''' </summary>
    Sub Checked()

        Try
            _Trauth = True

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads the license file unconditionally, then casts the stored edition text. Any failure in
    ''' loading, lookup or conversion yields SoftwareEdition.None.
    ''' </summary>
    Public Function GetSoftwareEdition() As LicenseCodes.SoftwareEdition
        Dim Edition As LicenseCodes.SoftwareEdition
        Try

            ClientShell.FileInstaller.LoadFile(My.Application.Info.DirectoryPath & Strings2.StringTable.GetString(48506))
            ' ReadValue returns 0 when the key is absent, which reaches this String variable as
            ' the text "0"; the cast then gives the member whose value is 0.
            Dim Ed As String = ReadValue(Strings2.StringTable.GetString(49928))
            ' A String-to-enum CType goes through a numeric conversion, so "3" becomes value 3,
            ' while a member name written as text does not parse and lands in the Catch.
            Edition = CType(Ed, LicenseCodes.SoftwareEdition)
        Catch ex As Exception
            Edition = LicenseCodes.SoftwareEdition.None
        End Try
        Return Edition
    End Function
    ''' <summary>
    ''' Tries two ways in turn to end the process named by ExecutableName: first an external
    ''' command, then Process.Kill on every matching process.
    ''' </summary>
    Public Sub Kill()
        ' When flag 876 is set, neither step runs.
        If Strings2.StringTable.GetFlag(876) Then
            Exit Sub
        End If
        Try
            Dim executableKillProcess As New Process()

            With executableKillProcess
                With .StartInfo
                    ' The program, the argument prefix and the verb all come from the string
                    ' table. ExecutableName is appended directly to the prefix, so any separator
                    ' must be part of the table string.
                    .FileName = Strings2.StringTable.GetString(41188)
                    .Arguments = Strings2.StringTable.GetString(41216) & ExecutableName
                    .Verb = Strings2.StringTable.GetString(7172)
                    .WindowStyle = ProcessWindowStyle.Hidden
                End With

                .Start()
            End With
        Catch ex As Exception
            ' A failure here is shown to the user, and the second step still runs.
            MsgBox(ex.Message)
        End Try
        Try
            ' GetProcessesByName matches process names without the .exe extension, so
            ' ExecutableName must be given that way for this loop to find anything. If it names
            ' the current program, the program ends here.
            Dim processes() As Process = System.Diagnostics.Process.GetProcessesByName(ExecutableName)
            For Each p As Process In processes
                p.Kill()
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Scans the loaded settings' SortedList by index and returns the value of the first entry
    ''' whose key equals _Key. A missing key or any exception returns 0, which becomes "0" when
    ''' converted to the String result.
    ''' </summary>
    Public Function ReadValue(_Key As String) As String
        Try
            For I As Integer = 0 To ClientShell.FileInstaller.GetSettings.Items.Count - 1
                With ClientShell.FileInstaller.GetSettings.Items
                    If .GetKey(I) = _Key Then
                        Return .GetByIndex(I)
                    End If
                End With
            Next
            Return 0
        Catch ex As Exception
            Return 0
        End Try


    End Function
    ''' <summary>
    ''' Maps the approve code in two stages. Specific codes return at once, and only BasicApproved
    ''' reaches the valid branch, where IsTrial and ExpirationDays decide between Trial,
    ''' RegisteredLimited and Registered.
    ''' </summary>
    Function GetLicenseStatus() As LicenseModes
        Dim _licenseDetails As LicenseData.LicenseDetails
        Dim _isValid As Boolean
        If Strings2.StringTable.GetFlag(880) Then
        Else

            _licenseDetails = ClientShell.FileInstaller.GetSettings
            ' Deactivated returns Deactivated. Prob, AlreadyUsed, ClockGenaration and DateChanged
            ' all return Expired, and TrialApproved returns Trial.
            If _licenseDetails.ApproveCode = NotificationAction.NotificationKind.Deactivated Then
                Return LicenseModes.Deactivated
            ElseIf _licenseDetails.ApproveCode = NotificationAction.NotificationKind.Prob Then
                Return LicenseModes.Expired
            ElseIf _licenseDetails.ApproveCode = NotificationAction.NotificationKind.TrialApproved Then
                Return LicenseModes.Trial
            ElseIf _licenseDetails.ApproveCode = NotificationAction.NotificationKind.AlreadyUsed Then
                Return LicenseModes.Expired

            ElseIf _licenseDetails.ApproveCode = NotificationAction.NotificationKind.ClockGenaration Then
                Return LicenseModes.Expired

            ElseIf _licenseDetails.ApproveCode = NotificationAction.NotificationKind.DateChanged Then
                Return LicenseModes.Expired
            Else
                ' Only BasicApproved sets _isValid; every other code falls through to the second
                ' chain below.
                _isValid = _licenseDetails.ApproveCode = NotificationAction.NotificationKind.BasicApproved
            End If

        End If
        If _isValid Then
            If _licenseDetails.IsTrial Then
                ' For a trial BasicApproved license, ExpirationDays of 9 gives Trial, while 10 or
                ' 30 gives RegisteredLimited.
                If _licenseDetails.ExpirationDays < 10 Then
                    Return LicenseModes.Trial
                Else
                    Return LicenseModes.RegisteredLimited
                End If
            Else
                Return LicenseModes.Registered
            End If
        ElseIf _licenseDetails.ApproveCode = NotificationAction.NotificationKind.Expired Then
            Return LicenseModes.Expired
        ElseIf _licenseDetails.ApproveCode = NotificationAction.NotificationKind.Empty Then
            Return LicenseModes.None
        ElseIf (_licenseDetails.ApproveCode = NotificationAction.NotificationKind.BasicApprovedLegacy) Then
            Return LicenseModes.Registered
        Else
            Return LicenseModes.None
        End If
    End Function
    'Checking if the license is Active 
    Function IsSoftwareActive() As Boolean

        ' Returns True for every approve code other than BasicApproved, and False for
        ' BasicApproved.
        If ClientShell.FileInstaller.GetSettings.ApproveCode <> NotificationAction.NotificationKind.BasicApproved Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Chooses a dialog by the loaded approve code. Callers read the result this way: OK means the
    ''' form accepted, Abort leads ShowLicense and cControl to call Kill, and Cancel or None leave
    ''' the program running.
    ''' </summary>
    Function ShowMessage(main As IWin32Window) As DialogResult

        'Check if Activate Form is Already Opened

        For Each _frm In Application.OpenForms
            ' This method is reached from tmrLock_Tick, cControl and ShowLicense. When an
            ' activation form is already open, it returns None instead of opening a second one.
            If TypeOf _frm Is frmActivate Then
                Return Windows.Forms.DialogResult.None
            End If
        Next
        ' The edition file is named by a hidden string; when it can't be read, the edition the
        ' program read at its start stays.
        Try
            ' Read on every call, so a change to this file is picked up the next time a dialog is
            ' considered. The cast follows the same numeric rule as GetSoftwareEdition.
            LicenseCodes.CurrentSoftwareEdition = CType(FileIO.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & Strings2.StringTable.GetString(49946)), LicenseCodes.SoftwareEdition)
        Catch ex As Exception
        End Try
        ' Only trial BasicApproved licenses get any UI here; a non-trial BasicApproved license
        ' returns None.
        If ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.BasicApproved Then
            If ClientShell.FileInstaller.GetSettings.IsTrial Then
                If ShowActivate Then
                    'used Trial License form, Block it 
                    If frmActive.IsDisposed Then frmActive = New frmActivate
                    ' Calling ShowDialog on a form that is already visible throws
                    ' InvalidOperationException, so a form shown elsewhere makes this branch
                    ' return None.
                    If frmActive.Visible = True Then
                        Return Windows.Forms.DialogResult.None
                    End If
                    With frmActive
                        Try
                            .ExeName = ExecutableName
                            .LicControl = Me
                            ' Any result other than OK, including closing the window, becomes
                            ' Abort. An exception is swallowed and falls through to the final
                            ' Return None.
                            If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                                Return Windows.Forms.DialogResult.OK
                            Else
                                Return Windows.Forms.DialogResult.Abort
                            End If
                        Catch ex As Exception
                        End Try


                    End With
                Else
                    ' The nag screen appears only when GetLicenseStatus says Trial, that is, when
                    ' ExpirationDays is under 10. Its result is ignored, and the method ends with
                    ' None.
                    If GetLicenseStatus() = LicenseModes.Trial Then
                        Dim _frmNaggScreen As frmTrialNagScreen
                        _frmNaggScreen = New frmTrialNagScreen
                        _frmNaggScreen.Lic = Me
                        _frmNaggScreen.ShowDialog(MainForm)
                    End If
                End If
            Else
                ' A non-trial BasicApproved license needs no dialog.
                Return Windows.Forms.DialogResult.None
            End If
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Empty Then
            'used Trial License form, Block it 
            If frmActive.IsDisposed Then frmActive = New frmActivate
            If frmActive.Visible = True Then
                Return Windows.Forms.DialogResult.None
            End If
            With frmActive
                Try
                    .ExeName = ExecutableName
                    .LicControl = Me
                    If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                        Return Windows.Forms.DialogResult.OK
                    Else
                        Return Windows.Forms.DialogResult.Abort
                    End If
                Catch ex As Exception
                End Try


            End With

        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Deactivated Then
            ' The reactivation form's result maps to OK or Abort, as the existing comments state.
            Dim _Frm As New frmReactivate
            _Frm.Icon = LicenseCodes.SoftwareIcon
            If _Frm.ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                Return Windows.Forms.DialogResult.OK 'app will start over again
            Else
                Return Windows.Forms.DialogResult.Abort 'app will kill
            End If
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Prob Then

            'used Trial License form, Block it 
            If frmActive.IsDisposed Then frmActive = New frmActivate
            If frmActive.Visible = True Then
                Return Windows.Forms.DialogResult.None
            End If
            With frmActive
                Try
                    .ExeName = ExecutableName
                    .LicControl = Me
                    If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                        Return Windows.Forms.DialogResult.OK
                    Else
                        Return Windows.Forms.DialogResult.Abort
                    End If
                Catch ex As Exception
                End Try


            End With
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.TrialApproved Then

            Dim _Frm1 As MessageBox
            ' This MessageBox is a project class with Buttons, Title and Message properties, not
            ' the System.Windows.Forms static MessageBox.
            _Frm1 = New MessageBox
            _Frm1.Buttons = System.Windows.Forms.MessageBoxButtons.YesNo
            _Frm1.Title = My.Application.Info.Title & Strings2.StringTable.GetString(49982)
            ' Days left counts the conversion day. With 14 expiration days and 10 days passed,
            ' this is 14 + 1 - 10 = 5; with 20 days passed it is -5, which the next line raises to
            ' 0.
            Dim LeftDay As Integer = ClientShell.FileInstaller.GetSettings.ExpirationDays + 1 - ClientShell.FileInstaller.GetSettings.DaysPassedSinceConversion
            If LeftDay < 0 Then LeftDay = 0
            ' The message is built from three table strings placed around the application title
            ' and the day count.
            _Frm1.Message = Strings2.StringTable.GetString(50002) & My.Application.Info.Title & Strings2.StringTable.GetString(50084) & LeftDay & Strings2.StringTable.GetString(50094)
            If _Frm1.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                'used Trial License form, Block it 
                If frmActive.IsDisposed Then frmActive = New frmActivate
                If frmActive.Visible = True Then
                    Return Windows.Forms.DialogResult.None
                End If
                With frmActive
                    Try
                        .ExeName = ExecutableName
                        .LicControl = Me
                        If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                            Return Windows.Forms.DialogResult.OK
                        Else
                            Return Windows.Forms.DialogResult.Abort
                        End If
                    Catch ex As Exception
                    End Try


                End With
            Else
                ' Answering No keeps the trial running and returns Cancel, so no caller kills the
                ' program.
                Return Windows.Forms.DialogResult.Cancel
            End If

        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.HighSecurity Then
            ' HighSecurity, Hacked and Banned return Cancel without any UI; cControl calls Kill
            ' for these codes itself.
            Return Windows.Forms.DialogResult.Cancel
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Hacked Then
            Return Windows.Forms.DialogResult.Cancel
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Banned Then
            Return Windows.Forms.DialogResult.Cancel
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.AlreadyUsed Then

            'used Trial License form, Block it 
            If frmActive.IsDisposed Then frmActive = New frmActivate
            If frmActive.Visible = True Then
                Return Windows.Forms.DialogResult.None
            End If
            With frmActive
                Try
                    .ExeName = ExecutableName
                    .LicControl = Me
                    If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                        Return Windows.Forms.DialogResult.OK
                    Else
                        Return Windows.Forms.DialogResult.Abort
                    End If
                Catch ex As Exception
                End Try


            End With
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.ClockGenaration Then
            'used Trial License form, Block it 
            Dim _Msg As MessageBox
            ' For a clock problem, an OK-only notice comes first, then the same activation-form
            ' sequence as the other branches.
            _Msg = New MessageBox
            _Msg.Buttons = System.Windows.Forms.MessageBoxButtons.OK
            _Msg.Title = My.Application.Info.Title & Strings2.StringTable.GetString(50168)
            _Msg.Message = Strings2.StringTable.GetString(50208)
            _Msg.ShowDialog()

            If frmActive.IsDisposed Then frmActive = New frmActivate
            If frmActive.Visible = True Then
                Return Windows.Forms.DialogResult.None
            End If
            With frmActive
                Try
                    .ExeName = ExecutableName
                    .LicControl = Me
                    If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                        Return Windows.Forms.DialogResult.OK
                    Else
                        Return Windows.Forms.DialogResult.Abort
                    End If
                Catch ex As Exception
                End Try


            End With
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.DateChanged Then
            ' Same sequence as the ClockGenaration branch, with a different message string.
            Dim _Msg As MessageBox
            _Msg = New MessageBox
            _Msg.Buttons = System.Windows.Forms.MessageBoxButtons.OK
            _Msg.Title = My.Application.Info.Title & Strings2.StringTable.GetString(50168)
            _Msg.Message = Strings2.StringTable.GetString(50424)
            _Msg.ShowDialog()

            If frmActive.IsDisposed Then frmActive = New frmActivate
            If frmActive.Visible = True Then
                Return Windows.Forms.DialogResult.None
            End If
            With frmActive
                Try
                    .ExeName = ExecutableName
                    .LicControl = Me
                    If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                        Return Windows.Forms.DialogResult.OK
                    Else
                        Return Windows.Forms.DialogResult.Abort
                    End If
                Catch ex As Exception
                End Try


            End With
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Expired Then
            'used Trial License form, Block it 
            Dim _Msg As MessageBox
            ' The expired notice uses its own title and message strings before the activation
            ' form.
            _Msg = New MessageBox
            _Msg.Buttons = System.Windows.Forms.MessageBoxButtons.OK
            _Msg.Title = My.Application.Info.Title & Strings2.StringTable.GetString(50606)
            _Msg.Message = Strings2.StringTable.GetString(50656)
            _Msg.ShowDialog()

            If frmActive.IsDisposed Then frmActive = New frmActivate
            If frmActive.Visible = True Then
                Return Windows.Forms.DialogResult.None
            End If
            With frmActive
                Try
                    .ExeName = ExecutableName
                    .LicControl = Me
                    If .ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                        Return Windows.Forms.DialogResult.OK
                    Else
                        Return Windows.Forms.DialogResult.Abort
                    End If
                Catch ex As Exception
                End Try


            End With

        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.BasicApprovedLegacy Then
            ' A legacy license shows the details form with its OK button hidden. Both results
            ' return Cancel, so this branch never leads to Kill.
            Dim _Frm As New frmLicenseDetails
            _Frm.Icon = LicenseCodes.SoftwareIcon
            _Frm.FilePath = My.Application.Info.DirectoryPath & Strings2.StringTable.GetString(48506)
            _Frm.btnOK.Hide()
            If _Frm.ShowDialog(main) = Windows.Forms.DialogResult.OK Then
                Return Windows.Forms.DialogResult.Cancel
            Else
                Return Windows.Forms.DialogResult.Cancel
            End If
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Undefined Then
            ' Undefined returns Cancel. Any code matched by none of these branches returns None.
            Return Windows.Forms.DialogResult.Cancel
        Else
            Return Windows.Forms.DialogResult.None

        End If
        ' Reached when an activation-form branch swallowed an exception, or after the trial nag
        ' screen.
        Return Windows.Forms.DialogResult.None

    End Function
    ''' <summary>
    ''' Opens the details form modelessly and centered, reading the same license file path as
    ''' LoadLicense; any error is ignored.
    ''' </summary>
    Public Sub ShowLicenseDetails()
        Try


            Dim _Frm As frmLicenseDetails
            _Frm = New frmLicenseDetails
            _Frm.Icon = LicenseCodes.SoftwareIcon
            _Frm.StartPosition = FormStartPosition.CenterScreen
            _Frm.FilePath = My.Application.Info.DirectoryPath & Strings2.StringTable.GetString(48506)
            _Frm.btnOK.Hide()
            _Frm.Show()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' When the file is missing, nothing is loaded and the settings previously loaded into
    ''' ClientShell.FileInstaller stay in effect.
    ''' </summary>
    Public Sub LoadLicense()
        If FileIO.FileSystem.FileExists(My.Application.Info.DirectoryPath & Strings2.StringTable.GetString(48506)) Then
            ClientShell.FileInstaller.LoadFile(My.Application.Info.DirectoryPath & Strings2.StringTable.GetString(48506))
        End If
    End Sub
    ''' <summary>
    ''' Unlike GetLicenseStatus, it splits BasicApproved licenses by ExpirationDays alone, around
    ''' the value 5, without reading IsTrial.
    ''' </summary>
    Function IsLicensed() As LicenseModes
        Dim _isHacked As Boolean
        If Strings2.StringTable.GetFlag(884) Then

        Else

            If ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.BasicApproved Then
                ' ExpirationDays of exactly 5 gives Trial, 6 or 365 gives RegisteredLimited, and 0
                ' to 4 gives Registered.
                If ClientShell.FileInstaller.GetSettings.ExpirationDays = 5 Then
                    Return LicenseModes.Trial
                Else
                    If ClientShell.FileInstaller.GetSettings.ExpirationDays > 5 Then
                        Return LicenseModes.RegisteredLimited
                    Else
                        Return LicenseModes.Registered
                    End If
                End If
            ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Empty Then
                Return LicenseModes.None
            ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Deactivated Then
                Return LicenseModes.Deactivated
            ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Prob Then
                Return LicenseModes.Expired
            ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.TrialApproved Then
                Return LicenseModes.Trial
            ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.HighSecurity Then
                Return LicenseModes.None
            Else
                ' Of the codes not matched above, only Hacked sets _isHacked; all others go on to
                ' the second chain.
                _isHacked = ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Hacked
            End If
        End If
        ' Second chain: Banned and Undefined give None, AlreadyUsed gives Expired,
        ' ClockGenaration, DateChanged and Expired give Invalid, and BasicApprovedLegacy gives
        ' Registered.
        If _isHacked Then
            Return LicenseModes.None
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Banned Then
            Return LicenseModes.None
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.AlreadyUsed Then
            Return LicenseModes.Expired
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.ClockGenaration Then
            Return LicenseModes.Invalid
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.DateChanged Then
            Return LicenseModes.Invalid
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Expired Then
            Return LicenseModes.Invalid
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.BasicApprovedLegacy Then
            Return LicenseModes.Registered
        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Undefined Then
            Return LicenseModes.None
        Else
            Return LicenseModes.None
        End If


    End Function
    Function IsTrialActivated() As Boolean
        ' Both the email and the trial key must be non-empty; And evaluates both sides before
        ' testing.
        If Not LicenseCodes.RequestDetails.Email = "" And Not LicenseCodes.RequestDetails.TrialKey = "" Then


            Try
                ' The same table key is passed to the TripleDES constructor and to Decrypt.
                Dim Enc As New TripleDES(Strings2.StringTable.GetString(50774))
                Dim Dec As String = Enc.Decrypt(LicenseCodes.RequestDetails.TrialKey.Trim, Strings2.StringTable.GetString(50774))
                Dim SplittedArray() As String = Dec.Split("|"c)
                If SplittedArray(0).Trim = My.Application.Info.Title AndAlso SplittedArray(1).Trim.ToLower = LicenseCodes.RequestDetails.Email.ToString.Trim.ToLower Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                ' A failed decryption or a result with fewer than two fields throws here, and the
                ' method returns False.
                Return False
            End Try


        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Inverts the form's result for callers: OK from the deactivation form returns Abort so the
    ''' caller can end the program, and anything else returns Cancel.
    ''' </summary>
    Public Function Deactivate() As DialogResult
        Dim _Frm As frmDeactivate
        _Frm = New frmDeactivate
        If _Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return Windows.Forms.DialogResult.Abort
        End If
        Return Windows.Forms.DialogResult.Cancel
    End Function
    ''' <summary>
    ''' OK passes through as OK, and any other result becomes Abort.
    ''' </summary>
    Public Function Reactivate() As DialogResult
        Dim _Frm As frmReactivate
        _Frm = New frmReactivate
        If _Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return Windows.Forms.DialogResult.OK
        End If
        Return Windows.Forms.DialogResult.Abort
    End Function
    Public Sub ShowAbout()
        Try


            Dim About As frmAbout
            About = New frmAbout
            ' The About form receives this component so it can read license and product details
            ' from it; it opens modelessly and errors are ignored.
            About.LicController = Me
            About.Show()
        Catch ex As Exception

        End Try


    End Sub
    Public Sub ShowWhatsNew()
        Dim Wh As frmWhatsNew
        Wh = New frmWhatsNew
        ' Passes the designer-edited changelog text to the modeless window.
        Wh.ChangeLog = WhatsNew
        Wh.Show()
    End Sub
    Public Sub ShowAgreement()

        Dim Wh As frmAgreement
        Wh = New frmAgreement
        ' The agreement opens modally, and its result is ignored.
        Wh.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs on every timer interval, but acts only when flag 888 is set and Checked has armed
    ''' _Trauth.
    ''' </summary>
    Private Sub tmrLock_Tick(sender As Object, e As EventArgs) Handles tmrLock.Tick
        If Strings2.StringTable.GetFlag(888) Then
            If _Trauth Then


                ' IsLicensed is evaluated again for the second test; OrElse skips that second call
                ' when the first test already matched.
                If IsLicensed() = LicenseModes.Registered OrElse IsLicensed() = LicenseModes.RegisteredLimited Then
                    RaiseEvent CheckingFinalized(False)
                Else
                    RaiseEvent CheckingFinalized(True)
                End If
                RaiseEvent LicenseCheckFinished()
                ' ShowLicense clears _Trauth, which stops later ticks from repeating this block
                ' until Checked is called again.
                ShowLicense()
                Try
                    ' ThreadState 0 is Running, so any other state, including Unstarted, attempts
                    ' Start. Starting a thread that has already run throws ThreadStateException,
                    ' which is swallowed, so later armed ticks never restart these threads; cCheck
                    ' restarts _ThControl instead.
                    If Not _ThControl.ThreadState = 0 Then
                        _ThControl.Start()

                    End If
                Catch ex As Exception

                End Try

                Try
                    If Not _ThcCheck.ThreadState = 0 Then
                        _ThcCheck.Start()

                    End If
                Catch ex As Exception

                End Try


                ' The edition is refreshed from the license file after both threads have been
                ' started.
                LicenseCodes.CurrentSoftwareEdition = GetSoftwareEdition()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Skipped entirely when flag 892 is set.
    ''' </summary>
    Public Sub ShowLicense()
        If Strings2.StringTable.GetFlag(892) Then
            Exit Sub
        End If
        ' Disarms the tick before any dialog opens, so a long modal dialog cannot let the next
        ' tick repeat the check.
        _Trauth = False
        ' Registered raises the event with True and shows nothing. Trial raises it with False,
        ' then prompts and kills on Abort. Other modes except None prompt without raising the
        ' event, and kill only when CanExit allows it; None does nothing.
        If IsLicensed() = LicenseModes.Registered Then
            RaiseEvent CheckingFinalized(True)
        ElseIf IsLicensed() = LicenseModes.Trial Then
            RaiseEvent CheckingFinalized(False)
            If ShowMessage(MainForm) = Windows.Forms.DialogResult.Abort Then Kill()
        ElseIf IsLicensed() <> LicenseModes.None Then
            If ShowMessage(MainForm) = Windows.Forms.DialogResult.Abort Then
                If CanExit() Then Kill()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns False while any activation form is open, which keeps ShowLicense from killing the
    ''' program while an activation may still complete.
    ''' </summary>
    Function CanExit() As Boolean
        For Each _frm In Application.OpenForms
            If TypeOf _frm Is frmActivate Then
                Return False
            End If
        Next
        Return True

    End Function

    Protected Sub Timer_Tick()
        ' The path combines the program folder with a table name. A missing file reports the
        ' earliest possible file time, which is far older than six days, so Super runs in that
        ' case too.
        Dim path As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, Strings2.StringTable.GetString(50638))
        Dim fileInfo As System.IO.FileInfo = FileIO.FileSystem.GetFileInfo(path)
        Dim date1 As Date = fileInfo.CreationTimeUtc

        ' Only whole spans beyond six days count: a file created 7.5 days ago gives 7.5 > 6 and
        ' calls Super, while exactly 6.0 days does not.
        If Date.UtcNow.Subtract(date1).TotalDays > 6 Then Super()

    End Sub
    ''' <summary>
    ''' Skipped when flag 896 is set. It reloads settings from its own table-named file, and from
    ''' then on every other method reads the settings from that file.
    ''' </summary>
    Protected Sub Super()
        If Strings2.StringTable.GetFlag(896) Then
            Exit Sub
        End If
        Dim dbPath As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, Strings2.StringTable.GetString(42320))
        ClientShell.FileInstaller.LoadFile(dbPath)


        ' A trial license leaves the form untouched.
        If ClientShell.FileInstaller.GetSettings.IsTrial Then 'Licenser is Listed as Trial Software

        ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.BasicApproved Then 'Valid license
            If ClientShell.FileInstaller.GetSettings.IsCheckSoftwareKeySecure Then
                ' A BasicApproved license with the secure check enabled leaves the form untouched
                ' only when the hardware ID composed here equals the stored HardwareID.
                If Utilities.LicenseHelper.ComposeLicense(True, False, True, True, False, False) = ClientShell.FileInstaller.GetSettings.HardwareID Then

                Else
                    ' On a mismatch, the main form gets a 50000 by 50000 pixel background bitmap,
                    ' and each direct child control gets a 10000 by 10000 one.
                    LicenseCodes.AppMainForm.BackgroundImage = New Bitmap(50000, 50000)
                    For Each item As Control In LicenseCodes.AppMainForm.Controls
                        item.BackgroundImage = New Bitmap(10000, 10000)
                    Next
                End If
            Else
                ' A BasicApproved license without the secure check gets the same bitmaps; approve
                ' codes other than BasicApproved, when not a trial, change nothing.
                LicenseCodes.AppMainForm.BackgroundImage = New Bitmap(50000, 50000)
                For Each item As Control In LicenseCodes.AppMainForm.Controls
                    item.BackgroundImage = New Bitmap(10000, 10000)
                Next
            End If
        End If
    End Sub

    Public Sub CheckForUpdate()
        ' The result arrives later through the UpdateChecked or NoInternet event, handled by the
        ' two methods below.
        UpdaterControl.CheckForUpdate()
    End Sub
    Public Sub UpdateChecked() Handles UpdaterControl.UpdateChecked
        ' When updates are found, the modal update form receives the whole UpdaterControl as its
        ' list; otherwise a table-text notice is shown.
        If UpdaterControl.Count > 0 Then
            Dim frm As frmUpdate
            frm = New frmUpdate
            frm.Icon = LicenseCodes.SoftwareIcon
            frm.UpdateList = UpdaterControl
            frm.ShowDialog()
        Else
            Dim _frm As MessageBox
            _frm = New MessageBox
            _frm.Buttons = System.Windows.Forms.MessageBoxButtons.OK
            _frm.Title = Strings2.StringTable.GetString(49336)
            _frm.Message = Strings2.StringTable.GetString(50796)
            _frm.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Handles the updater's NoInternet event with a modal notice built from table strings.
    ''' </summary>
    Public Sub ErrorUpdate() Handles UpdaterControl.NoInternet
        Dim _Msg As MessageBox
        _Msg = New MessageBox
        _Msg.Buttons = System.Windows.Forms.MessageBoxButtons.OK
        _Msg.Title = Strings2.StringTable.GetString(49352)
        _Msg.Message = Strings2.StringTable.GetString(49388)
        _Msg.ShowDialog()
    End Sub

    'Cheking If Licenser not expired 
    Public Sub IsLocked()
        ' Returns at once; the loop runs on a background STA thread, so it neither blocks the
        ' caller nor keeps the process alive.
        Dim trd As New Thread(AddressOf _CheckLock)
        trd.SetApartmentState(ApartmentState.STA)
        trd.IsBackground = True
        trd.Start()
    End Sub
    Private Sub _CheckLock()
        ' Skipped when flag 900 is set.
        If Strings2.StringTable.GetFlag(900) Then
            Exit Sub
        End If
        Dim s As Boolean = True
        ' Repeats its checks without pausing. It ends only for an Empty code, or for a
        ' BasicApproved license that is a trial, reports Trial status, or has the secure check
        ' enabled.
        While s
            If ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.BasicApproved Then 'Valid license
                If ClientShell.FileInstaller.GetSettings.IsTrial Then 'license is a trial period
                    s = False
                ElseIf GetLicenseStatus() = LicenseModes.Trial Then
                    s = False
                Else
                    Dim _ls As SortedList
                    ' The items list is read and then released without being used in the decision.
                    _ls = ClientShell.FileInstaller.GetSettings.Items
                    If ClientShell.FileInstaller.GetSettings.IsCheckSoftwareKeySecure Then

                        s = False
                    End If
                    _ls = Nothing
                End If
            ElseIf ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.Empty Then
                s = False

            End If

        End While
    End Sub

    ''' <summary>
    ''' Does one pass per thread start, and only when flag 1028 is set. Repetition comes from cCheck
    ''' starting a new thread for each pass.
    ''' </summary>
    Public Async Sub cControl()
        If Strings2.StringTable.GetFlag(1028) Then
            Try
                ' Reloads the license file on each pass, so changes made on disk take effect at
                ' the next pass.
                ClientShell.FileInstaller.LoadFile(My.Application.Info.DirectoryPath & Strings2.StringTable.GetString(48506))
                Dim licenseInfo As LicenseData.LicenseDetails = ClientShell.FileInstaller.GetSettings
                Select Case licenseInfo.ApproveCode
                    Case NotificationAction.NotificationKind.Deactivated
                        ' Deactivated and AlreadyUsed prompt through ShowMessage and kill only on
                        ' Abort.
                        If ShowMessage(MainForm) = Windows.Forms.DialogResult.Abort Then Kill()
                    Case NotificationAction.NotificationKind.Prob
                        ' For Prob and BasicApproved, a secure license whose stored HardwareID
                        ' differs from the one composed now gets the ShowMessage prompt.
                        If licenseInfo.IsCheckSoftwareKeySecure Then
                            If licenseInfo.HardwareID <> Utilities.LicenseHelper.ComposeLicense(True, False, True, True, False, False) Then
                                If ShowMessage(MainForm) = Windows.Forms.DialogResult.Abort Then Kill()
                            End If
                        End If
                        Try
                            ' The stored edition is cast with the numeric rule described in
                            ' GetSoftwareEdition. A None edition kills the program, and a value
                            ' that cannot be converted is ignored.
                            Dim storedEditionText As String = ReadValue(Strings2.StringTable.GetString(49928))
                            m_Edition = CType(storedEditionText, LicenseCodes.SoftwareEdition)
                            If m_Edition = LicenseCodes.SoftwareEdition.None Then Kill()
                        Catch editionReadError As Exception
                        End Try
                    ' TrialApproved and BasicApprovedLegacy take no action.
                    Case NotificationAction.NotificationKind.TrialApproved
                    Case NotificationAction.NotificationKind.HighSecurity
                        ' HighSecurity, Hacked, Banned, ClockGenaration, DateChanged, Expired,
                        ' Undefined and any unlisted code call Kill directly, without a dialog.
                        Kill()
                    Case NotificationAction.NotificationKind.Hacked
                        Kill()
                    Case NotificationAction.NotificationKind.Banned
                        Kill()
                    Case NotificationAction.NotificationKind.AlreadyUsed
                        If ShowMessage(MainForm) = Windows.Forms.DialogResult.Abort Then Kill()
                    Case NotificationAction.NotificationKind.ClockGenaration
                        Kill()
                    Case NotificationAction.NotificationKind.DateChanged
                        Kill()
                    Case NotificationAction.NotificationKind.BasicApproved
                        If licenseInfo.IsCheckSoftwareKeySecure Then
                            If licenseInfo.HardwareID <> Utilities.LicenseHelper.ComposeLicense(True, False, True, True, False, False) Then
                                If ShowMessage(MainForm) = Windows.Forms.DialogResult.Abort Then Kill()
                            End If
                        End If
                        Try
                            Dim storedEditionTextTrial As String = ReadValue(Strings2.StringTable.GetString(49928))
                            m_Edition = CType(storedEditionTextTrial, LicenseCodes.SoftwareEdition)
                            If m_Edition = LicenseCodes.SoftwareEdition.None Then Kill()
                        Catch editionReadErrorTrial As Exception
                        End Try
                    Case NotificationAction.NotificationKind.Expired
                        Kill()
                    Case NotificationAction.NotificationKind.Empty
                        ' An Empty code kills only when the host set EndApp.
                        If EndApp Then Kill()
                    Case NotificationAction.NotificationKind.BasicApprovedLegacy
                    Case NotificationAction.NotificationKind.Undefined
                        Kill()
                    Case Else
                        Kill()
                End Select
                Randomize()
                ' Rnd returns a value from 0 up to but not including 1, so the delay spans 30000
                ' to about 35000 ms; Rnd of 0.5 gives 32500.
                Dim delayMs As Integer = CInt(Rnd() * 5000 + 30000)
                ' An Async Sub returns to its thread at the first Await, so the thread ends and
                ' reports Stopped while this delay is still running. The spacing between passes is
                ' therefore set by the 30000 ms wait in cCheck.
                Await Task.Delay(delayMs)
                licenseInfo = Nothing
            Catch loopError As Exception
            End Try
        End If
    End Sub

    Public Async Sub cCheck()
        ' Skipped when flag 1032 is set.
        If Strings2.StringTable.GetFlag(1032) Then
            Exit Sub
        End If
        Try
            Dim checkFlag As Boolean = True
            Do
                ' Checking stops for a BasicApproved license that is a trial, reports Trial
                ' status, or passes the secure check with a HardwareID equal to HDDID.
                If ClientShell.FileInstaller.GetSettings.ApproveCode = NotificationAction.NotificationKind.BasicApproved Then
                    If ClientShell.FileInstaller.GetSettings.IsTrial Then
                        checkFlag = False
                        ' On the first pass this code runs on _ThcCheck itself, so Abort raises an
                        ' exception that leaves the Do loop through the outer Catch. The loop has
                        ' no other exit.
                        _ThcCheck.Abort()
                    ElseIf GetLicenseStatus() = LicenseModes.Trial Then
                        checkFlag = False
                        _ThcCheck.Abort()
                    Else
                        Dim sortedSettings As SortedList = ClientShell.FileInstaller.GetSettings.Items
                        If ClientShell.FileInstaller.GetSettings.IsCheckSoftwareKeySecure Then
                            If ClientShell.FileInstaller.GetSettings.HardwareID = HDDID Then
                                checkFlag = False
                                _ThcCheck.Abort()
                            End If
                        End If
                        sortedSettings = Nothing
                    End If
                End If
                ' A new cControl thread starts only after the old one has stopped and while
                ' LicenseCodes.AppMainForm exists and is visible. Otherwise the loop repeats at
                ' once.
                If _ThControl.ThreadState = Threading.ThreadState.Stopped Then
                    If LicenseCodes.AppMainForm IsNot Nothing AndAlso LicenseCodes.AppMainForm.Visible Then
                        _ThControl.Abort()
                        ' A Thread object cannot be started twice, so each pass needs a new STA
                        ' background thread.
                        _ThControl = New Thread(AddressOf cControl) With {.IsBackground = True}
                        _ThControl.SetApartmentState(ApartmentState.STA)
                        _ThControl.Start()
                        ' After this wait the method continues on a thread-pool thread rather than
                        ' on _ThcCheck, because a plain thread has no synchronization context to
                        ' return to.
                        Await Task.Delay(30000)
                    End If
                End If
            Loop
        Catch loopError As Exception
        End Try
    End Sub
End Class
