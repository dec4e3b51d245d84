' Creates and edits Windows .lnk shortcut files through the shell's COM link object. The shared
' AddLnkShortcut works out the target folder, builds an AppShortcut for the final .lnk path, sets
' every property and calls Save inside a Using block so the COM object is released. Each instance
' owns one IShellLinkA object, loaded from the .lnk when that file already exists. Every property
' reads or writes that object directly, so values live in the COM object rather than in fields
' until Save persists them through IPersistFile. The nested COM interfaces, find-data structures
' and P/Invoke class supply the native signatures these calls need.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms

' Class used to maniplutate shortcuts (.lnk files)
Partial Public Class AppShortcut
    Implements IDisposable

    Private Sub New(ByVal linkPath As String) ' Create shortcut class from .lnk file.
        Dim clsid As New Guid("")
        Dim shellLinkType As Type = Type.GetTypeFromCLSID(clsid)
        ' The link object is held only through IShellLinkA, so every string sent to or read from
        ' it is marshalled as ANSI; the same object is cast to IPersistFile for loading and
        ' saving.
        m_shellLinkOBJ = CType(Activator.CreateInstance(shellLinkType), IShellLinkA)
        m_linkPath = linkPath
        ' An existing .lnk is loaded so its current settings become the starting values; for a new
        ' path the object starts empty and nothing is written until Save runs. Load mode 0 is
        ' STGM_READ.
        If File.Exists(linkPath) Then
            CType(m_shellLinkOBJ, IPersistFile).Load(linkPath, 0)
        End If
    End Sub

    ''' <summary>
    ''' Builds the .lnk path from DestinationShortcut, StartMenuSubFolder and ShortcutName, then
    ''' writes every setting in one pass and saves; if the file already exists, its loaded settings
    ''' are overwritten. The return value is the same on every path, so failures show up only as
    ''' exceptions from the COM calls, from Save or from an invalid Run.
    ''' </summary>
    Shared Function AddLnkShortcut(ByVal ShortcutName As String, ByVal AppTarget As String, ByVal StartIn As String, ByVal Argument As String, ByVal Comment As String, ByVal nIcon As String, ByVal nIconindex As Integer, ByVal Run As ProcessWindowStyle, ByVal DestinationShortcut As String, ByVal StartMenuSubFolder As String) As String
        ' Only the Start Menu destination gets its subfolder created here; Save later creates any
        ' missing parent folder for the other destinations as well.
        If DestinationShortcut = InternetShortcut.Target(InternetShortcut.PathTo.Start_Menu) Then
            My.Computer.FileSystem.CreateDirectory(InternetShortcut.Target(InternetShortcut.PathTo.Start_Menu) & "\" & StartMenuSubFolder)
        End If

        ' These four destinations take the shortcut directly in the folder, so any subfolder
        ' passed in is dropped; every other destination keeps it.
        If DestinationShortcut = InternetShortcut.Target(InternetShortcut.PathTo.Desktop) Then
            StartMenuSubFolder = ""
        ElseIf DestinationShortcut = InternetShortcut.Target(InternetShortcut.PathTo.Quick_Launch) Then
            StartMenuSubFolder = ""
        ElseIf DestinationShortcut = InternetShortcut.Target(InternetShortcut.PathTo.SendTo) Then
            StartMenuSubFolder = ""
        ElseIf DestinationShortcut = InternetShortcut.Target(InternetShortcut.PathTo.Startup) Then
            StartMenuSubFolder = ""
        End If


        'this code is used to creat shortcut in Quick LAUNCH
        If DestinationShortcut = InternetShortcut.Target(InternetShortcut.PathTo.Quick_Launch) Then
            ' Using disposes the link object, which releases the COM reference even when a setter
            ' or Save throws.
            Using sc As New AppShortcut(DestinationShortcut & "\" & StartMenuSubFolder & "\" & ShortcutName & ".lnk")
            With sc
                .Path = AppTarget
                .WorkingDirectory = StartIn
                .Arguments = Argument
                .Description = Comment
                ' IconLocation is set before IconIndex because each of those setters writes both
                ' values, reading the other one back from the link object; in this order both
                ' nIcon and nIconindex end up stored.
                .IconLocation = nIcon
                .IconIndex = nIconindex
                ' ProcessWindowStyle.Hidden makes this setter throw before Save, so no file is
                ' written in that case.
                .ShowCommand = Run
                .Save()
            End With
            End Using
        Else
            ' Path.Combine skips the empty subfolder, so a Desktop folder C:\Users\A\Desktop with
            ' name App gives C:\Users\A\Desktop\App.lnk; it throws ArgumentNullException if
            ' StartMenuSubFolder is Nothing.
            Using sc As New AppShortcut(System.IO.Path.Combine(DestinationShortcut, StartMenuSubFolder, ShortcutName & ".lnk"))
            With sc
                .Path = AppTarget
                .WorkingDirectory = StartIn
                .Arguments = Argument
                .Description = Comment
                .IconLocation = nIcon
                .IconIndex = nIconindex
                .ShowCommand = Run
                .Save()
            End With
            End Using
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Sequential copy of the Win32 find-data record that GetPath fills. With the default ANSI
    ''' character set, each fixed-size name field is a buffer of that many bytes (260 and 14), so
    ''' field order and sizes must match the native layout.
    ''' </summary>
    <Obsolete()> _
    Private Structure FindDataAnsi
        Private dwFileAttributes As Int32
        Private ftCreationTime As FILETIME
        Private ftLastAccessTime As FILETIME
        Private ftLastWriteTime As FILETIME
        Private nFileSizeHigh As Int32
        Private nFileSizeLow As Int32
        Private dwReserved0 As Int32
        Private dwReserved1 As Int32
        <MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Private cFileName As String
        <MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=14)> Private cAlternateFileName As String
        Private Const MAX_PATH As Integer = 260
    End Structure

    ''' <summary>
    ''' Same layout with CharSet.Unicode, so the name fields are 260 and 14 wide characters; this is
    ''' the shape IShellLinkW.GetPath expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    <Obsolete()> _
    Private Structure FindDataUnicode
        Private dwFileAttributes As Int32
        Private ftCreationTime As FILETIME
        Private ftLastAccessTime As FILETIME
        Private ftLastWriteTime As FILETIME
        Private nFileSizeHigh As Int32
        Private nFileSizeLow As Int32
        Private dwReserved0 As Int32
        Private dwReserved1 As Int32
        <MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Private cFileName As String
        <MarshalAsAttribute(UnmanagedType.ByValTStr, SizeConst:=14)> Private cAlternateFileName As String
        Private Const MAX_PATH As Integer = 260
    End Structure

    ''' <summary>
    ''' COM binds these members by vtable slot, not by name, so they must keep this exact order
    ''' after IUnknown; removing or reordering one would call a different native method.
    ''' </summary>
    <ComImport(), _
     GuidAttribute("0000010B-0000-0000-C000-000000000046"), _
     InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)> _
    Private Interface IPersistFile
        Sub GetClassID(<Out()> ByRef pClassID As Guid)
        ''' <summary>
        ''' PreserveSig returns the HRESULT as an Integer instead of raising an exception; the other
        ''' members here throw a COMException when the native call fails.
        ''' </summary>
        <PreserveSig()> _
        Function IsDirty() As Integer
        Sub Load(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFileName As String, ByVal dwMode As Integer)
        Sub Save(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFileName As String, _
                 <MarshalAs(UnmanagedType.Bool)> ByVal fRemember As Boolean)
        Sub SaveCompleted(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFileName As String)
        Sub GetCurFile(ByRef ppszFileName As IntPtr)
    End Interface

    ' we dont need alot of the imports in the shelllink, but must list them all since we reference the class before its fully defined
    <GuidAttribute("000214EE-0000-0000-C000-000000000046"), _
     InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown), ComImport()> _
    Private Interface IShellLinkA
        ''' <summary>
        ''' Slot order must match the native IShellLinkA exactly, as with IPersistFile. LPStr
        ''' parameters are converted to and from the ANSI code page, and each Get method fills a
        ''' caller-sized StringBuilder whose capacity is passed as the length.
        ''' </summary>
        <Obsolete()> _
        Sub GetPath(<Out(), MarshalAs(UnmanagedType.LPStr)> ByVal pszFile As System.Text.StringBuilder, _
                    ByVal cchMaxPath As Integer, <Out()> ByRef pfd As FindDataAnsi, _
                    ByVal fFlags As ShellLinkGetPathFlags)
        Sub GetIDList(ByRef ppidl As IntPtr)
        Sub SetIDList(ByVal pidl As IntPtr)
        Sub GetDescription(<Out(), MarshalAs(UnmanagedType.LPStr)> ByVal pszName As System.Text.StringBuilder, _
                           ByVal cchMaxName As Integer)
        Sub SetDescription(<MarshalAs(UnmanagedType.LPStr)> ByVal pszName As String)
        Sub GetWorkingDirectory(<Out(), MarshalAs(UnmanagedType.LPStr)> ByVal pszDir As System.Text.StringBuilder, _
                                ByVal cchMaxPath As Integer)
        Sub SetWorkingDirectory(<MarshalAs(UnmanagedType.LPStr)> ByVal pszDir As String)
        Sub GetArguments(<Out(), MarshalAs(UnmanagedType.LPStr)> ByVal pszArgs As System.Text.StringBuilder, _
                         ByVal cchMaxPath As Integer)
        Sub SetArguments(<MarshalAs(UnmanagedType.LPStr)> ByVal pszArgs As String)
        Sub GetHotkey(ByRef pwHotkey As Short)
        Sub SetHotkey(ByVal wHotkey As Short)
        Sub GetShowCmd(ByRef piShowCmd As Integer)
        Sub SetShowCmd(ByVal iShowCmd As Integer)
        Sub GetIconLocation(<Out(), MarshalAs(UnmanagedType.LPStr)> ByVal pszIconPath As System.Text.StringBuilder, _
                            ByVal cchIconPath As Integer, ByRef piIcon As Integer)
        Sub SetIconLocation(<MarshalAs(UnmanagedType.LPStr)> ByVal pszIconPath As String, ByVal iIcon As Integer)
        Sub SetRelativePath(<MarshalAs(UnmanagedType.LPStr)> ByVal pszPathRel As String, ByVal dwReserved As Integer)
        Sub Resolve(ByVal hwnd As IntPtr, ByVal fFlags As ShellLinkResolveFlags)
        Sub SetPath(<MarshalAs(UnmanagedType.LPStr)> ByVal pszFile As String)
    End Interface

    ' we dont need alot of the imports in the shelllink, but must list them all since we reference the class before its fully defined
    <GuidAttribute("000214F9-0000-0000-C000-000000000046"), _
     InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown), ComImport()> _
    Private Interface IShellLinkW
        ''' <summary>
        ''' Wide-character twin of IShellLinkA with the same slot order; its strings marshal as
        ''' LPWStr, and GetPath takes the Unicode find-data record.
        ''' </summary>
        <Obsolete()> _
        Sub GetPath(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszFile As System.Text.StringBuilder, _
                    ByVal cchMaxPath As Integer, <Out()> ByRef pfd As FindDataUnicode, _
                    ByVal fFlags As ShellLinkGetPathFlags)
        Sub GetIDList(ByRef ppidl As IntPtr)
        Sub SetIDList(ByVal pidl As IntPtr)
        Sub GetDescription(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszName As System.Text.StringBuilder, _
                           ByVal cchMaxName As Integer)
        Sub SetDescription(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszName As String)
        Sub GetWorkingDirectory(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszDir As System.Text.StringBuilder, _
                                ByVal cchMaxPath As Integer)
        Sub SetWorkingDirectory(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszDir As String)
        Sub GetArguments(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszArgs As System.Text.StringBuilder, _
                         ByVal cchMaxPath As Integer)
        Sub SetArguments(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszArgs As String)
        Sub GetHotkey(ByRef pwHotkey As Short)
        Sub SetHotkey(ByVal wHotkey As Short)
        Sub GetShowCmd(ByRef piShowCmd As Integer)
        Sub SetShowCmd(ByVal iShowCmd As Integer)
        Sub GetIconLocation(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszIconPath As System.Text.StringBuilder, _
                            ByVal cchIconPath As Integer, ByRef piIcon As Integer)
        Sub SetIconLocation(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszIconPath As String, ByVal iIcon As Integer)
        Sub SetRelativePath(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszPathRel As String, ByVal dwReserved As Integer)
        Sub Resolve(ByVal hwnd As IntPtr, ByVal fFlags As ShellLinkResolveFlags)
        Sub SetPath(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFile As String)
    End Interface

    Private Property Path() As String
        <Obsolete()> _
        Get
            Dim res As String
            Dim fd As FindDataAnsi
            Dim sb As New StringBuilder(WIN32_MAX_PATH)
            ' The target is read into a 260-character buffer with SLGP_UNCPRIORITY, so a network
            ' target comes back in UNC form when one is known; the find-data record is filled but
            ' discarded.
            m_shellLinkOBJ.GetPath(sb, sb.Capacity, fd, ShellLinkGetPathFlags.SLGP_UNCPRIORITY)
            res = sb.ToString()
            Return res
        End Get

        Set(ByVal Value As String)
            m_shellLinkOBJ.SetPath(Value)
        End Set
    End Property

    Private Property Arguments() As String
        Get
            Dim res As String
            ' Arguments and Description use the 1024-character MAX_PATH buffer, unlike the
            ' 260-character buffer of the path properties.
            Dim sb As New StringBuilder(MAX_PATH)
            m_shellLinkOBJ.GetArguments(sb, sb.Capacity)
            res = sb.ToString()
            Return res
        End Get
        Set(ByVal Value As String)
            m_shellLinkOBJ.SetArguments(Value)
        End Set
    End Property

    Private Property Description() As String
        Get
            Dim res As String
            Dim sb As New StringBuilder(MAX_PATH)
            m_shellLinkOBJ.GetDescription(sb, sb.Capacity)
            res = sb.ToString()
            Return res
        End Get
        Set(ByVal Value As String)
            m_shellLinkOBJ.SetDescription(Value)
        End Set
    End Property

    Private Property WorkingDirectory() As String
        Get
            Dim res As String
            Dim sb As New StringBuilder(WIN32_MAX_PATH)
            m_shellLinkOBJ.GetWorkingDirectory(sb, sb.Capacity)
            res = sb.ToString()
            Return res
        End Get
        Set(ByVal Value As String)
            m_shellLinkOBJ.SetWorkingDirectory(Value)
        End Set
    End Property

    Private Property IconLocation() As String
        Get
            Dim res As String
            Dim sb As New StringBuilder(WIN32_MAX_PATH)
            Dim II As Integer
            m_shellLinkOBJ.GetIconLocation(sb, sb.Capacity, II)
            res = sb.ToString()
            Return res
        End Get
        Set(ByVal Value As String)
            ' The current IconIndex is read back from the link object and passed along, so
            ' changing the icon file keeps the existing index.
            m_shellLinkOBJ.SetIconLocation(Value, IconIndex)
        End Set
    End Property

    ' Icon index in IconLocation
    Private Property IconIndex() As Integer
        Get
            Dim II As Integer
            Dim sb As New StringBuilder(WIN32_MAX_PATH)
            m_shellLinkOBJ.GetIconLocation(sb, sb.Capacity, II)
            Return II
        End Get
        Set(ByVal Value As Integer)
            ' IconLocation is re-read first so only the index changes; for example, setting 3 on a
            ' link pointing at app.exe with index 0 leaves app.exe with index 3.
            m_shellLinkOBJ.SetIconLocation(IconLocation, Value)
        End Set
    End Property

    Private ReadOnly Property Icon() As System.Drawing.Icon
        Get
            Dim iconIdx As Integer
            Dim sb As New StringBuilder(WIN32_MAX_PATH)
            m_shellLinkOBJ.GetIconLocation(sb, sb.Capacity, iconIdx)
            Dim extractIconResult As IntPtr = IconNativeMethods.ExtractIcon(System.Runtime.InteropServices.Marshal.GetHINSTANCE(Me.GetType.Module), sb.ToString, iconIdx)
            ' A zero handle means nothing was extracted, and the property then yields Nothing.
            If (extractIconResult.ToInt32 = 0) Then
                Return Nothing
            End If

            Dim smallIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(extractIconResult)
            ' The caller gets the clone; the FromHandle wrapper and the handle from ExtractIcon
            ' are released here, so the caller owns only the returned icon and must dispose it.
            Dim managedIcon As System.Drawing.Icon = CType(smallIcon.Clone, System.Drawing.Icon)
            smallIcon.Dispose()
            IconNativeMethods.DestroyIcon(extractIconResult)

            Return managedIcon
        End Get
    End Property

    ' How the program dispays when it runs
    Private Property ShowCommand() As ProcessWindowStyle
        Get
            Dim sc As Integer
            m_shellLinkOBJ.GetShowCmd(sc)

            ' Stored values map as 1 to Normal, 2 or 7 to Minimized and 3 to Maximized; any other
            ' stored value, such as 0, reads back as Normal.
            Select Case sc
                Case SW_SHOWNORMAL
                    Return ProcessWindowStyle.Normal
                Case SW_SHOWMINIMIZED, SW_SHOWMINNOACTIVE
                    Return ProcessWindowStyle.Minimized
                Case SW_SHOWMAXIMIZED
                    Return ProcessWindowStyle.Maximized
                Case Else
                    Return ProcessWindowStyle.Normal
            End Select
        End Get
        Set(ByVal WI As ProcessWindowStyle)
            Dim II As Integer
            ' Minimized is written as 7 (minimized without activation), which the getter maps back
            ' to Minimized; Hidden and every other value throw before the link is touched.
            Select Case WI
                Case ProcessWindowStyle.Normal
                    II = SW_SHOWNORMAL
                Case ProcessWindowStyle.Minimized
                    II = SW_SHOWMINNOACTIVE
                Case ProcessWindowStyle.Maximized
                    II = SW_SHOWMAXIMIZED
                Case Else
                    Throw New ArgumentException("Invalid ProcessWindowStyle")
            End Select
            m_shellLinkOBJ.SetShowCmd(II)
        End Set
    End Property

    Private Property Hotkey() As Keys
        Get
            Dim hk As Short
            m_shellLinkOBJ.GetHotkey(hk)
            ' The link keeps modifiers in the high byte and the key code in the low byte, while
            ' Keys keeps modifiers from bit 16; multiplying the high byte by &H100 moves it there.
            ' Example: stored &H274 becomes &H20000 Or &H74, which is Keys.Control Or Keys.F5.
            Dim hkr As Integer = ((hk And &HFF00) * &H100) Or (hk And &HFF)
            Return CType(hkr, Keys)
        End Get
        Set(ByVal HK As Keys)
            ' A key with no Shift, Control or Alt is rejected. The conversion below is the inverse
            ' of the getter: Control Or F5, which is &H20074, becomes (&H20000 \ &H100) Or &H74 =
            ' &H274.
            If (HK And System.Windows.Forms.Keys.Modifiers) = 0 Then
                Throw New ArgumentException("Missing modifier in keys")
            End If
            Dim hk1 As Short
            hk1 = CType((CType(HK, Int32) And &HFFFF0000) \ &H100, Short) Or CType(CType(HK, Int32) And &HFFFF, Short)
            m_shellLinkOBJ.SetHotkey(hk1)
        End Set
    End Property

    Private Sub Save()
        Dim ppf As IPersistFile = CType(m_shellLinkOBJ, IPersistFile)
        ' The parent folder is created when missing so a shortcut can go into a new subfolder;
        ' Save with fRemember True then writes m_linkPath and makes it the object's current file.
        If Not FileSystem.DirectoryExists(FileSystem.GetParentPath(m_linkPath)) Then
            FileSystem.CreateDirectory(FileSystem.GetParentPath(m_linkPath))
        End If
        ppf.Save(m_linkPath, True)
    End Sub

    ''' <summary>
    ''' Exposes the raw COM object, which is Nothing after Dispose.
    ''' </summary>
    Private ReadOnly Property ShellLinkObject() As Object
        Get
            Return m_shellLinkOBJ
        End Get
    End Property

    Private Sub Dispose() Implements IDisposable.Dispose
        ' The object is released once and the field cleared, so a second Dispose does nothing; any
        ' property used afterwards fails because the field is Nothing.
        If m_shellLinkOBJ IsNot Nothing Then
            Marshal.ReleaseComObject(m_shellLinkOBJ)
            m_shellLinkOBJ = Nothing
        End If
    End Sub

#Region "PinvokeInstances"
    Private Class IconNativeMethods
        ''' <summary>
        ''' CharSet.Auto selects the wide ExtractIcon on Unicode Windows; the returned handle has to
        ''' be freed with DestroyIcon, as the Icon property does.
        ''' </summary>
        <DllImport("shell32.dll", EntryPoint:="ExtractIcon", CharSet:=CharSet.Auto)> _
        Public Shared Function ExtractIcon(ByVal hInst As IntPtr, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As IntPtr
        End Function

        <DllImport("user32.dll", EntryPoint:="DestroyIcon")> _
        Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
        End Function
    End Class
#End Region

#Region "Flags"
    ' Flag values of IShellLinkA/W.GetPath and Resolve.
    <Flags()> Private Enum ShellLinkGetPathFlags
        SLGP_SHORTPATH = &H1
        SLGP_UNCPRIORITY = &H2
        SLGP_RAWPATH = &H4
    End Enum

    <Flags()> Private Enum ShellLinkResolveFlags
        ''' <summary>
        ''' Tells Resolve not to show any dialog while it looks for a link target.
        ''' </summary>
        SLR_NO_UI = &H1
    End Enum
#End Region

#Region "Vars"
    ''' <summary>
    ''' 1024 sizes the Arguments and Description buffers, and 260 sizes the path, working directory
    ''' and icon buffers; each find-data structure declares its own 260-wide MAX_PATH, which shadows
    ''' this one inside it.
    ''' </summary>
    Private Const MAX_PATH As Integer = 1024
    Private Const WIN32_MAX_PATH As Integer = 260
    ''' <summary>
    ''' Show-window codes as read by GetShowCmd and written by SetShowCmd.
    ''' </summary>
    Private Const SW_SHOWNORMAL As Integer = 1
    Private Const SW_SHOWMINIMIZED As Integer = 2
    Private Const SW_SHOWMAXIMIZED As Integer = 3
    Private Const SW_SHOWMINNOACTIVE As Integer = 7

    ''' <summary>
    ''' Owned by this instance from construction until Dispose; every property goes through it.
    ''' </summary>
    Private m_shellLinkOBJ As IShellLinkA
    ''' <summary>
    ''' Set once in the constructor; the file loaded there is also the one Save writes.
    ''' </summary>
    Private m_linkPath As String

#End Region

End Class
