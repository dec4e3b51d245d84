' A context menu strip that, once its native window exists and only on Vista or later, calls
' uxtheme's SetWindowTheme with a theme name taken from the string table; both constructors only
' forward to the base class.
Imports System.Runtime.InteropServices

Public Class ContextMenuStrip
    Inherits System.Windows.Forms.ContextMenuStrip

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal cmt As System.ComponentModel.Container)
        MyBase.New(cmt)
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Win32Native.NativeMethods.IsWindowsVistaOrLater Then NativeMethods.SetWindowTheme(Me.Handle, Strings2.StringTable.GetString(6790), Nothing)
    End Sub

    Public Class NativeMethods
        <DllImport("uxtheme.dll", EntryPoint:="SetWindowTheme", CharSet:=CharSet.Unicode)>
        Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
        End Function
    End Class
End Class
