Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Ribbon.ViewInfo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports FENTEDOR.Colors
Imports FENTEDOR.Posix
Imports FENTEDOR.Zen

Partial Public Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


#Region "Designer"


#End Region


End Class
