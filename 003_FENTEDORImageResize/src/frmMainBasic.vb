' Declares the controls of a DevExpress ribbon form and the private state the form keeps between
' calls. The Friend WithEvents fields hold layout groups, editors, buttons, a progress bar, a
' picture preview, a file dialog, and ribbon pages and items. Because they are WithEvents, any
' method in the class can attach to their events through a Handles clause. The other fields are
' plain state: file lists, watermark user controls, a cancel flag, a rotation angle, a loading
' flag, a background image and output folders. Two lists are created empty at construction, and
' every other reference field is Nothing until assigned.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports FENTEDOR.BaseTools

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Friend, so other code in the assembly can reach it; its type is the application's own layout
    ''' control, not a DevExpress one.
    ''' </summary>
    Friend WithEvents LockedLayoutControl1 As FENTEDOR.ImageResize.LockedLayoutControl

    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtFormat As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents grpWatermarks As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CheckEdit5 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ofdOpenImages As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnResize As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents pbPreview As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents grpPreview As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPage2 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPage3 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbiClearList As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar
    ''' <summary>
    ''' Typed as the project's own user control; reassigning this WithEvents field detaches
    ''' Handles-bound handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ucResizeOptions As ResizeOptionsUC
    Friend WithEvents txtFilter As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents txtFilterValue As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtSaveTo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtNaminOptions As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents bbiWaterMark As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiImageMark As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiGrid As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiViewMode As DevExpress.XtraBars.BarSubItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbiTheme As DevExpress.XtraBars.BarSubItem
    Friend WithEvents prgProgress As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents bbiShellMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiActivate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiDeactivate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiLicenseDetails As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiHelpContent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiWhatsNew As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiUpdate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiTelvaLin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiImageResize As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiAbout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup6 As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    ''' <summary>
    ''' Has no New at declaration, so it is Nothing until assigned, and reading Count before then
    ''' throws NullReferenceException.
    ''' </summary>
    Private _fileNames As Collections.ObjectModel.Collection(Of String)
    ''' <summary>
    ''' Also Nothing until assigned; indexing or looping over it first throws.
    ''' </summary>
    Private SupportedExtensions() As String
    ''' <summary>
    ''' Created empty here, so Add and Count work at once.
    ''' </summary>
    Private _selectedFiles As New List(Of String)

    ''' <summary>
    ''' Plain Private fields without WithEvents, so no Handles clause can bind to their events, and
    ''' subscribing would need AddHandler.
    ''' </summary>
    Private _textMark As TextWatermarkUC
    Private _imageMark As ImageWatermarkUC
    Private _gridMark As GridWatermarkUC

    ''' <summary>
    ''' Boolean defaults to False, so no cancellation is pending when the form is built.
    ''' </summary>
    Private _cancelRequested As Boolean
    ''' <summary>
    ''' Integer defaults to 0.
    ''' </summary>
    Private _rotationAngle As Integer

    ''' <summary>
    ''' Starts True and is Public, so code outside the assembly can read or clear it, unlike the
    ''' Private state around it.
    ''' </summary>
    Public _IsLoading As Boolean = True

    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    Private _backgroundImage As Image

    ''' <summary>
    ''' Created empty, like _selectedFiles.
    ''' </summary>
    Private _outputFolders As New List(Of String)

End Class
