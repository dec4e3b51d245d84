' A tree control that turns on double buffering to cut flicker and applies the Explorer visual
' style once its window handle exists on Windows Vista or later.
Imports System.ComponentModel
Imports System.Security.Permissions
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class TreeView

    Shared Sub New()
        LicenseManager.Validate(GetType(TreeView))
    End Sub

    Public Sub New()
        MyBase.New()
        ' AllPaintingInWmPaint together with OptimizedDoubleBuffer paints in one buffered pass.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        DoubleBuffered = True
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Win32Native.NativeMethods.IsWindowsVistaOrLater Then
            Win32Native.NativeMethods.SetWindowTheme(Me.Handle, "explorer", Nothing)
        End If
    End Sub

End Class
