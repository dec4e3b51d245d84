Option Strict On
Option Explicit On


Imports FENTEDOR.ImageResize
Namespace My
Partial Friend Class MyApplication
    Inherits Global.Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase
    
    <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Sub New()
        MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        Me.IsSingleInstance = false
        Me.EnableVisualStyles = true
        Me.SaveMySettingsOnExit = true
        Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Protected Overrides Sub OnCreateMainForm()

        Me.MainForm = My.Forms.frmMainBasic
        
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Protected Overrides Sub OnCreateSplashScreen()

        Me.SplashScreen = My.Forms.frmSplash
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Protected Overrides Function OnInitialize(ByVal CommandLineArgs As Global.System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean

        Me.MinimumSplashScreenDisplayTime = 0

        Return MyBase.OnInitialize(CommandLineArgs)
    End Function
End Class
End Namespace
