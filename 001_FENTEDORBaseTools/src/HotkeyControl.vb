' Registers and unregisters system-wide hotkeys for a form through the user32 RegisterHotKey and
' UnregisterHotKey functions. RegisterKey and Unregister act on the form held in MainForm and do
' nothing until it is set, while the ByRef methods take the form explicitly. A hotkey is
' identified by its ID, so the same ID must be used when unregistering.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Threading.Thread
Imports System.Security.Cryptography.X509Certificates
''' <summary>
''' Summary of HotkeyControl.
''' </summary>
<System.ComponentModel.LicenseProvider(GetType(Global.Licensing.ActivationLicenseProvider))> <System.Drawing.ToolboxBitmap(GetType(HotkeyControl), "Return_16x.png")> Public Class HotkeyControl
    Inherits Component

    Private _MainForm As Form

    Shared Sub New()
        LicenseManager.Validate(GetType(HotkeyControl))
    End Sub

    Public Property MainForm As Form
        Get
            Return _MainForm
        End Get
        Set(value As Form)
            _MainForm = value
        End Set
    End Property

    ' ===== P/Invoke API =====
    Public Const WM_HOTKEY = 786
    Private Declare Function RegisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal potkeyModifier As Integer, ByVal Key As Integer) As Integer
    Private Declare Function UnregisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer
    ' ===== Public API =====
    Public Sub RegisterHotKey(ByRef sourceForm As Form, ByVal triggerKey As String, ByVal modifier As Enumerations.KeyModifier, ByVal id As Integer)
        ' With an IntPtr first argument this call binds to the user32 declaration, not this Form
        ' method. Asc reads only the first character of the upper-cased string, e.g. "a" gives 65,
        ' the virtual-key code for A.
        RegisterHotKey(sourceForm.Handle, id, CType(modifier, Integer), Asc(triggerKey.ToUpper))
        ' We sleep for a small period to avoid conflicts between messages
        Sleep(50)
    End Sub

    Public Sub UnregisterHotkeys(ByRef sourceForm As Form, ByVal id As Integer)
        UnregisterHotKey(sourceForm.Handle, id)
    End Sub

    Public Sub RegisterKey(ByVal Key As Hotkey)

        If Not MainForm Is Nothing Then RegisterHotKey(MainForm, Key.Key.ToString(), Key.GetWinModifier(), Key.ID)
    End Sub

    Public Sub Unregister(ByVal Key As Hotkey)
        If Not MainForm Is Nothing Then
            Try
                ' Any exception is swallowed, so Unregister never throws from this call.
                UnregisterHotKey(MainForm.Handle, Key.ID)
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
