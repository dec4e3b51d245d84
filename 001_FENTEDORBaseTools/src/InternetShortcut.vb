Imports System.ComponentModel
Imports Licensing
<System.ComponentModel.LicenseProviderAttribute(GetType(ActivationLicenseProvider))> Public Class InternetShortcut

#Region "Declarations"

''' <summary>
''' Each value is passed unchanged as a CSIDL to SHGetFolderPath; Quick_Launch shares 26 with
''' CSIDL_APPDATA.
''' </summary>
Public Enum PathTo As Integer 
    ''' <summary>"C:\Documents and settings\all users\desktop\" and "C:\Documents and settings\user\Desktop\"</summary>
        Desktop = 0
    ''' <summary>"C:\Documents and settings\user\Start Menu\"</summary>
        Start_Menu = 11
    ''' <summary>"C:\Documents and settings\user\Start Menu\Programs\Startup"</summary>
        Startup = 7
    ''' <summary>"C:\Documents and settings\user\SendTo"</summary>
        SendTo = 9
    ''' <summary>Folder used for Quick Launch icons.</summary>
        Quick_Launch = 26
End Enum


Private Declare Function GetFolderPath Lib "shell32.dll" Alias "SHGetFolderPathA" (ByVal HWnd As Integer, ByVal CSIDL As Integer, ByVal Token As Integer, ByVal Flags As Integer, ByVal Path As String) As Integer
''' <summary>
''' Writes "[InternetShortcut]" followed by "URL=..." into the .url file, creating it if needed.
''' </summary>
Private Declare Unicode Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringW" (ByVal Section As String, ByVal Key As String, ByVal Value As String, ByVal INIfile As String) As Integer
''' <summary>
''' Same entry point with all-zero arguments, which makes Windows flush its cached profile writes
''' for the file.
''' </summary>
Private Declare Unicode Function WritePrivateProfileInt Lib "kernel32.dll" Alias "WritePrivateProfileStringW" (ByVal Section As Integer, ByVal Key As Integer, ByVal Value As Integer, ByVal INIfile As String) As Integer
Private Const CSIDL_DESKTOP As Integer = 0
Private Const CSIDL_STARTMENU As Integer = 11
Private Const CSIDL_STARTUP As Integer = 7
Private Const CSIDL_SENDTO As Integer = 9
Private Const CSIDL_APPDATA As Integer = 26
Private _Filename As String

#End Region

#Region "Constructors"

''' <summary>
''' Licence is checked once, before any shared or instance member runs.
''' </summary>
Shared Sub New()
    LicenseManager.Validate(GetType(InternetShortcut))
End Sub

''' <summary>
''' Private, so instances exist only inside AddUrlShortcut.
''' </summary>
Private Sub New(ByVal Filename As String)
    _Filename = Filename
End Sub

#End Region

#Region "Properties"

Public ReadOnly Property FileName() As String
    Get
        Return _Filename
    End Get
End Property

#End Region

#Region "Shared"

''' <summary>
''' Creates an Internet shortcut (.url) file, e.g. InternetShortcut.AddUrlShortcut("Google", "http://www.google.de", InternetShortcut.Target(InternetShortcut.PathTo.Desktop), "My Web Shortcuts")
''' </summary>
''' <param name="ShortcutName">Name of shortcut that should be created. (Google)</param>
''' <param name="Url">URL behind the shortcut. (http://www.google.com)</param>
''' <param name="DestinationShortcut">Directory where the shortcut is saved. Same-Named Files could be overwritten. Use InternetShortcut.Target(PathTo) to get a Directory Path.</param>
''' <param name="StartMenuSubFolder">Subfolder of the start menu in which the shortcut is saved. Type the name of the subfolder that should be created. (My Web Shortcuts).</param>
Public Shared Function AddUrlShortcut(ShortcutName As String, Url As String,  DestinationShortcut As String,  StartMenuSubFolder As String ) As String
    ' Only the start menu gets its subfolder created; an existing folder is left as is.
    If DestinationShortcut = Target(PathTo.Start_Menu) Then My.Computer.FileSystem.CreateDirectory(Target(PathTo.Start_Menu) & "\" & StartMenuSubFolder)    'Hack to fix error if folder not exist
    ' These folders ignore the subfolder, giving "Desktop\\Name.url". Any other destination keeps
    ' it, and there a Nothing subfolder throws.
    If DestinationShortcut = Target(PathTo.Desktop) Then
        StartMenuSubFolder = ""
    ElseIf DestinationShortcut = Target(PathTo.Quick_Launch) Then
        StartMenuSubFolder = ""
    ElseIf DestinationShortcut = Target(PathTo.SendTo) Then
        StartMenuSubFolder = ""
    ElseIf DestinationShortcut = Target(PathTo.Startup) Then
        StartMenuSubFolder = ""
    End If
    If DestinationShortcut = Target(PathTo.Quick_Launch) Then
        Dim InternetShorcut As New InternetShortcut(DestinationShortcut & "\" & StartMenuSubFolder.ToString & "\" & ShortcutName.ToString & ".url")
        InternetShorcut.WritePrivateProfileString("InternetShortcut", "URL", Url)
    Else
        Dim InternetShorcut As New InternetShortcut(DestinationShortcut & "\" & StartMenuSubFolder.ToString & "\" & ShortcutName.ToString & ".url")
        InternetShorcut.WritePrivateProfileString("InternetShortcut", "URL", Url)
    End If
    ' Always returns an empty string, never the created path.
    Return ""
End Function

Public Shared Function Target(SpecialPath As PathTo) As String
    ' 260 characters matches MAX_PATH, the longest path the ANSI call writes.
    Dim aPath As String = Space(260) 'Reserve Space for buffer
    Dim ret As Integer = GetFolderPath(0, SpecialPath, 0, 0, aPath)

    ' Any nonzero result counts as failure and yields an empty string.
    If ret Then Return ""

    ' Cuts at the first null; without one, the padded 260-character buffer is returned.
    ret = InStr(aPath, Chr(0)) 'Remove Null 
    If ret > 0 Then
        aPath = Left(aPath, ret - 1)
    End If
    If SpecialPath = PathTo.Quick_Launch Then aPath &= "\Microsoft\Internet Explorer\Quick Launch"
    Return aPath

End Function

#End Region

#Region "Methods"

''' <summary>
''' Each write is flushed at once so the file is complete on return.
''' </summary>
Private Sub WritePrivateProfileString(Section As String, Key As String,  Value As String )
    WritePrivateProfileString(Section, Key, Value, _Filename)
    FlushProfile()
End Sub

Private Sub FlushProfile()
    WritePrivateProfileInt(0, 0, 0, _Filename)
End Sub
#End Region

End Class
