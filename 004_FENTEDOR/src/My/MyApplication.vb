' Configures the Visual Basic application framework. Several instances may run at once, visual
' styles are enabled, settings are saved on exit, and the program ends when frmMain closes. At
' startup the first command-line argument is copied into Codes.FilePath for the rest of the
' program to use.
Option Strict On
Option Explicit On


Namespace My
Partial Friend Class MyApplication
    Inherits Global.Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Sub New()
        MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        Me.IsSingleInstance = false
        Me.EnableVisualStyles = true
        Me.SaveMySettingsOnExit = true
        Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
    Protected Overrides Sub OnCreateMainForm()
        Me.MainForm = My.Forms.frmMain
    End Sub

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
    Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
        ' A zero minimum splash time means startup is never held back waiting on a splash screen.
        Me.MinimumSplashScreenDisplayTime = 0
        Return MyBase.OnInitialize(commandLineArgs)
    End Function

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        ' Startup runs before the main form is created. With no arguments, End terminates the
        ' process at once, so frmMain never opens.
        If e.CommandLine.Count > 0 Then
            Global.FENTEDOR.ImageResize.Codes.FilePath = e.CommandLine(0)
        Else
            End
        End If
    End Sub
End Class
End Namespace
