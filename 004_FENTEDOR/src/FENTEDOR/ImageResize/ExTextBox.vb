' A text box that shows hint text while it is empty, using the Windows cue-banner message sent
' through SendMessage. The hint is sent again whenever a window handle is created.
Imports System.Runtime.InteropServices
Namespace FENTEDOR.ImageResize
Public Class ExTextBox
    Inherits TextBox

    Dim _HintText As String
    Private Const EM_SETCUEBANNER As Integer = &H1501

    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    End Function
    Public Property Hint() As String
        Get
            Return _HintText
        End Get
        Set(value As String)
            _HintText = value
            Invalidate()
            UpdateHintText()
        End Set
    End Property

    ''' <summary>
    ''' A hint assigned before the native window exists is applied here, because the cue banner
    ''' belongs to the native edit control.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Not String.IsNullOrEmpty(Hint) Then
            UpdateHintText()
        End If
    End Sub

    Private Sub UpdateHintText()
        ' Reading Handle creates the native window if it does not exist yet.
        SendMessage(Handle, EM_SETCUEBANNER, 0, Hint)
    End Sub

End Class
End Namespace
