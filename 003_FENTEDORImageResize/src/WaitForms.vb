' The wait forms SplashScreenManager shows while files are being gathered: WaitForm1 for
' frmMainBasic, frmWait for frmConvertor.
Public Class WaitForm1
    Inherits DevExpress.XtraWaitForm.WaitForm
End Class

Public Class frmWait
    Inherits DevExpress.XtraWaitForm.WaitForm
End Class
