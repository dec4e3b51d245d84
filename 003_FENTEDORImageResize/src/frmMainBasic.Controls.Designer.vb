Partial Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents chkListView As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkNormalView As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkLarge As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkExtraLarge As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkLight As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkDark As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bbiAdd As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiAddFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiAddFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmsListViewContextMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents bbiRemoveSelection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage4 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbiSelectAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiSelectInverse As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiSelectNone As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup8 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbiOutputOptions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents txtMoveOriginalTo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents chkMoveOriginalFiles As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPreview As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents mstLicenser As FENTEDOR.BaseTools.Licenser
    Friend WithEvents bbiMoveSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chkOverwiteOrig As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents bbiEnabled As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bbiDisabled As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents lvItems As AdvancedListView
    Friend WithEvents bbiBasic As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiPro As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bgProcess As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents grpImages As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label2 As Label
    Friend WithEvents btnRotateL As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnRotateR As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label11 As Label
    Friend WithEvents btnVert As DevExpress.XtraEditors.CheckButton
    Friend WithEvents btnHor As DevExpress.XtraEditors.CheckButton
    Friend WithEvents btnReseteffects As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkClose As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ssmPleaseWait As DevExpress.XtraSplashScreen.SplashScreenManager
End Class
