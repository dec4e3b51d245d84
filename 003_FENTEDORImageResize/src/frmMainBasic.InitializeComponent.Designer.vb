Imports FENTEDOR.BaseTools
Imports System.ComponentModel
Imports mduCodes
Imports FENTEDOR.BaseTools.GIS
Imports FENTEDOR.ImagingTools
Imports DevExpress.Utils

Partial Class frmMainBasic
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainBasic))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions7 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject25 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject26 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject27 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject28 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions8 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject29 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject30 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject31 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject32 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions9 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject33 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject34 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject35 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject36 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions10 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject37 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject38 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject39 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject40 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions11 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject41 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject42 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject43 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject44 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.ofdOpenImages = New System.Windows.Forms.OpenFileDialog()
        Me.LockedLayoutControl1 = New LockedLayoutControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkOpenOutput = New DevExpress.XtraEditors.CheckEdit()
        Me.chkClose = New DevExpress.XtraEditors.CheckEdit()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnResize = New DevExpress.XtraEditors.SimpleButton()
        Me.prgProgress = New DevExpress.XtraEditors.ProgressBarControl()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.bbiClearList = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiWaterMark = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiImageMark = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiGrid = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiViewMode = New DevExpress.XtraBars.BarSubItem()
        Me.chkListView = New DevExpress.XtraBars.BarCheckItem()
        Me.chkTiles = New DevExpress.XtraBars.BarCheckItem()
        Me.chkNormalView = New DevExpress.XtraBars.BarCheckItem()
        Me.chkLarge = New DevExpress.XtraBars.BarCheckItem()
        Me.chkExtraLarge = New DevExpress.XtraBars.BarCheckItem()
        Me.bbiTheme = New DevExpress.XtraBars.BarSubItem()
        Me.chkLight = New DevExpress.XtraBars.BarCheckItem()
        Me.chkDark = New DevExpress.XtraBars.BarCheckItem()
        Me.bbiShellMenu = New DevExpress.XtraBars.BarSubItem()
        Me.bbiEnabled = New DevExpress.XtraBars.BarCheckItem()
        Me.bbiDisabled = New DevExpress.XtraBars.BarCheckItem()
        Me.bbiActivate = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiDeactivate = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiLicenseDetails = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiHelpContent = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiWhatsNew = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiUpdate = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiTelvaLin = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiImageResize = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAbout = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAdd = New DevExpress.XtraBars.BarSubItem()
        Me.bbiAddFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAddFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiRemoveSelection = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiSelectAll = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiSelectInverse = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiSelectNone = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiOutputOptions = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiMoveSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiBasic = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiPro = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.bbiConvert = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage4 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage3 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemTrackBar()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.ucResizeOptions = New ResizeOptionsUC()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GridWatermarkUC1 = New GridWatermarkUC()
        Me.ImageWatermarkUC1 = New ImageWatermarkUC()
        Me.TextWatermarkUC1 = New TextWatermarkUC()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnReseteffects = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRotateL = New DevExpress.XtraEditors.SimpleButton()
        Me.btnHor = New DevExpress.XtraEditors.CheckButton()
        Me.btnRotateR = New DevExpress.XtraEditors.SimpleButton()
        Me.btnVert = New DevExpress.XtraEditors.CheckButton()
        Me.txtFilter = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.txtFilterValue = New DevExpress.XtraEditors.SpinEdit()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem33 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem34 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem10 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.grpFilters = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.grpTextW = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.grpImageW = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.grpGridW = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.txtSaveTo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtNaminOptions = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtFormat = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkMoveOriginalFiles = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOverwiteOrig = New DevExpress.XtraEditors.CheckEdit()
        Me.txtMoveOriginalTo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TabbedControlGroup3 = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.grpOriginalFiles = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lblStats = New DevExpress.XtraEditors.LabelControl()
        Me.lvItems = New AdvancedListView()
        Me.cmsListViewContextMenu = New DevExpress.XtraBars.PopupMenu(Me._components)
        Me.chkPreview = New DevExpress.XtraEditors.CheckEdit()
        Me.pbPreview = New DevExpress.XtraEditors.PictureEdit()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckEdit5 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit4 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit3 = New DevExpress.XtraEditors.CheckEdit()
        Me.grpWatermarks = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.grpImages = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.grpPreview = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RibbonPage2 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ofdFile = New System.Windows.Forms.OpenFileDialog()
        Me.mstLicenser = New FENTEDOR.BaseTools.Licenser(Me._components)
        Me.bgProcess = New System.ComponentModel.BackgroundWorker()
        Me.ssmPleaseWait = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, True)
        Me.imlLight = New DevExpress.Utils.ImageCollection(Me._components)
        Me.imlDark = New DevExpress.Utils.ImageCollection(Me._components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me._components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LockedLayoutControl1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.chkOpenOutput.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkClose.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.prgProgress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.txtFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFilterValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpTextW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpImageW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpGridW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.txtSaveTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaminOptions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFormat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMoveOriginalFiles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOverwiteOrig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMoveOriginalTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOriginalFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmsListViewContextMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPreview.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPreview.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpWatermarks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imlLight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imlDark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ofdOpenImages
        '
        Me.ofdOpenImages.Filter = "Supported Formats|*.bmp;*.jpg;*.gif;*.tif;*.png;*.ico|Bitmaps, PNG Images and Icons" & _
    "|*.bmp;*.jpg;*.gif;*.tif;*.png;*.ico"
        '
        'LockedLayoutControl1
        '
        Me.LockedLayoutControl1.AllowCustomization = False
        Me.LockedLayoutControl1.AutoScroll = False
        Me.LockedLayoutControl1.Controls.Add(Me.TableLayoutPanel1)
        Me.LockedLayoutControl1.Controls.Add(Me.lblStats)
        Me.LockedLayoutControl1.Controls.Add(Me.lvItems)
        Me.LockedLayoutControl1.Controls.Add(Me.chkPreview)
        Me.LockedLayoutControl1.Controls.Add(Me.pbPreview)
        Me.LockedLayoutControl1.Controls.Add(Me.SimpleButton4)
        Me.LockedLayoutControl1.Controls.Add(Me.SimpleButton5)
        Me.LockedLayoutControl1.Controls.Add(Me.SimpleButton3)
        Me.LockedLayoutControl1.Controls.Add(Me.CheckEdit5)
        Me.LockedLayoutControl1.Controls.Add(Me.CheckEdit4)
        Me.LockedLayoutControl1.Controls.Add(Me.CheckEdit3)
        Me.LockedLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LockedLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.grpWatermarks})
        Me.LockedLayoutControl1.Location = New System.Drawing.Point(0, 94)
        Me.LockedLayoutControl1.Name = "LockedLayoutControl1"
        Me.LockedLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1438, 493, 650, 400))
        Me.LockedLayoutControl1.OptionsFocus.AllowFocusTabbedGroups = False
        Me.LockedLayoutControl1.Root = Me.Root
        Me.LockedLayoutControl1.Size = New System.Drawing.Size(1014, 556)
        Me.LockedLayoutControl1.TabIndex = 0
        Me.LockedLayoutControl1.Text = "LockedLayoutControl1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LayoutControl2, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(517, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(485, 542)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnResize, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.prgProgress, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 494)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(485, 48)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkOpenOutput)
        Me.Panel1.Controls.Add(Me.chkClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 19)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(303, 28)
        Me.Panel1.TabIndex = 6
        '
        'chkOpenOutput
        '
        Me.chkOpenOutput.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkOpenOutput.Location = New System.Drawing.Point(126, 0)
        Me.chkOpenOutput.Name = "chkOpenOutput"
        Me.chkOpenOutput.Properties.AutoHeight = False
        Me.chkOpenOutput.Properties.Caption = "Open output path after the process is complete"
        Me.chkOpenOutput.Size = New System.Drawing.Size(180, 28)
        Me.chkOpenOutput.TabIndex = 7
        '
        'chkClose
        '
        Me.chkClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkClose.Location = New System.Drawing.Point(0, 0)
        Me.chkClose.Name = "chkClose"
        Me.chkClose.Properties.AutoHeight = False
        Me.chkClose.Properties.Caption = "Close after the process is complete"
        Me.chkClose.Size = New System.Drawing.Size(126, 28)
        Me.chkClose.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Enabled = False
        Me.btnCancel.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnCancel.Location = New System.Drawing.Point(398, 21)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        '
        'btnResize
        '
        Me.btnResize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnResize.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnResize.Location = New System.Drawing.Point(308, 21)
        Me.btnResize.Name = "btnResize"
        Me.btnResize.Size = New System.Drawing.Size(84, 24)
        Me.btnResize.TabIndex = 7
        Me.btnResize.Text = "&Resize"
        '
        'prgProgress
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.prgProgress, 3)
        Me.prgProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgProgress.Location = New System.Drawing.Point(3, 3)
        Me.prgProgress.MenuManager = Me.RibbonControl1
        Me.prgProgress.Name = "prgProgress"
        Me.prgProgress.Size = New System.Drawing.Size(479, 12)
        Me.prgProgress.TabIndex = 1
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowContentChangeAnimation = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.RibbonControl1.SearchEditItem, Me.bbiClearList, Me.bbiWaterMark, Me.bbiImageMark, Me.bbiGrid, Me.bbiViewMode, Me.bbiTheme, Me.bbiShellMenu, Me.bbiActivate, Me.bbiDeactivate, Me.bbiLicenseDetails, Me.bbiHelpContent, Me.bbiWhatsNew, Me.bbiUpdate, Me.bbiTelvaLin, Me.bbiImageResize, Me.bbiAbout, Me.chkListView, Me.chkNormalView, Me.chkLarge, Me.chkExtraLarge, Me.chkLight, Me.chkDark, Me.bbiAdd, Me.bbiAddFiles, Me.bbiAddFolder, Me.bbiRemoveSelection, Me.bbiSelectAll, Me.bbiSelectInverse, Me.bbiSelectNone, Me.bbiOutputOptions, Me.bbiMoveSettings, Me.bbiEnabled, Me.bbiDisabled, Me.bbiBasic, Me.bbiPro, Me.bbiRefresh, Me.chkTiles, Me.BarSubItem1, Me.bbiConvert})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 62
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1, Me.RibbonPage4, Me.RibbonPage3})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTrackBar1})
        Me.RibbonControl1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2019
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.Size = New System.Drawing.Size(1014, 94)
        '
        'bbiClearList
        '
        Me.bbiClearList.Caption = "Clear List"
        Me.bbiClearList.Id = 3
        Me.bbiClearList.ImageOptions.Image = Global.ImageResize.Resources.Resources2.delete
        Me.bbiClearList.Name = "bbiClearList"
        '
        'bbiWaterMark
        '
        Me.bbiWaterMark.Caption = "Text Watermark"
        Me.bbiWaterMark.Id = 10
        Me.bbiWaterMark.ImageOptions.SvgImage = CType(resources.GetObject("bbiWaterMark.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiWaterMark.Name = "bbiWaterMark"
        '
        'bbiImageMark
        '
        Me.bbiImageMark.Caption = "Image Watermark "
        Me.bbiImageMark.Id = 11
        Me.bbiImageMark.ImageOptions.SvgImage = CType(resources.GetObject("bbiImageMark.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiImageMark.Name = "bbiImageMark"
        '
        'bbiGrid
        '
        Me.bbiGrid.Caption = "Grid Watermark"
        Me.bbiGrid.Id = 12
        Me.bbiGrid.ImageOptions.SvgImage = CType(resources.GetObject("bbiGrid.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiGrid.Name = "bbiGrid"
        '
        'bbiViewMode
        '
        Me.bbiViewMode.Caption = "View"
        Me.bbiViewMode.Id = 14
        Me.bbiViewMode.ImageOptions.Image = CType(resources.GetObject("bbiViewMode.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiViewMode.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.chkListView), New DevExpress.XtraBars.LinkPersistInfo(Me.chkTiles), New DevExpress.XtraBars.LinkPersistInfo(Me.chkNormalView), New DevExpress.XtraBars.LinkPersistInfo(Me.chkLarge), New DevExpress.XtraBars.LinkPersistInfo(Me.chkExtraLarge)})
        Me.bbiViewMode.Name = "bbiViewMode"
        Me.bbiViewMode.ShowNavigationHeader = DevExpress.Utils.DefaultBoolean.[False]
        '
        'chkListView
        '
        Me.chkListView.Caption = "List"
        Me.chkListView.GroupIndex = 2
        Me.chkListView.Id = 35
        Me.chkListView.Name = "chkListView"
        '
        'chkTiles
        '
        Me.chkTiles.Caption = "Tiles"
        Me.chkTiles.GroupIndex = 2
        Me.chkTiles.Id = 59
        Me.chkTiles.Name = "chkTiles"
        '
        'chkNormalView
        '
        Me.chkNormalView.Caption = "Small"
        Me.chkNormalView.GroupIndex = 2
        Me.chkNormalView.Id = 36
        Me.chkNormalView.Name = "chkNormalView"
        '
        'chkLarge
        '
        Me.chkLarge.Caption = "Large"
        Me.chkLarge.GroupIndex = 2
        Me.chkLarge.Id = 37
        Me.chkLarge.Name = "chkLarge"
        '
        'chkExtraLarge
        '
        Me.chkExtraLarge.Caption = "Extra Large"
        Me.chkExtraLarge.GroupIndex = 2
        Me.chkExtraLarge.Id = 38
        Me.chkExtraLarge.Name = "chkExtraLarge"
        '
        'bbiTheme
        '
        Me.bbiTheme.Caption = "Theme"
        Me.bbiTheme.Id = 20
        Me.bbiTheme.ImageOptions.Image = CType(resources.GetObject("bbiTheme.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiTheme.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.chkLight), New DevExpress.XtraBars.LinkPersistInfo(Me.chkDark)})
        Me.bbiTheme.Name = "bbiTheme"
        Me.bbiTheme.ShowNavigationHeader = DevExpress.Utils.DefaultBoolean.[False]
        '
        'chkLight
        '
        Me.chkLight.Caption = "Light"
        Me.chkLight.GroupIndex = 1
        Me.chkLight.Id = 39
        Me.chkLight.Name = "chkLight"
        '
        'chkDark
        '
        Me.chkDark.Caption = "Dark"
        Me.chkDark.GroupIndex = 1
        Me.chkDark.Id = 40
        Me.chkDark.Name = "chkDark"
        '
        'bbiShellMenu
        '
        Me.bbiShellMenu.Caption = "Desktop Right Click Menu"
        Me.bbiShellMenu.Id = 23
        Me.bbiShellMenu.ImageOptions.SvgImage = CType(resources.GetObject("bbiShellMenu.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiShellMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiEnabled), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiDisabled)})
        Me.bbiShellMenu.Name = "bbiShellMenu"
        Me.bbiShellMenu.ShowNavigationHeader = DevExpress.Utils.DefaultBoolean.[False]
        '
        'bbiEnabled
        '
        Me.bbiEnabled.Caption = "Enabled"
        Me.bbiEnabled.GroupIndex = 3
        Me.bbiEnabled.Id = 51
        Me.bbiEnabled.Name = "bbiEnabled"
        '
        'bbiDisabled
        '
        Me.bbiDisabled.Caption = "Disabled"
        Me.bbiDisabled.GroupIndex = 3
        Me.bbiDisabled.Id = 53
        Me.bbiDisabled.Name = "bbiDisabled"
        '
        'bbiActivate
        '
        Me.bbiActivate.Caption = "Activate"
        Me.bbiActivate.Id = 26
        Me.bbiActivate.ImageOptions.SvgImage = CType(resources.GetObject("bbiActivate.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiActivate.Name = "bbiActivate"
        '
        'bbiDeactivate
        '
        Me.bbiDeactivate.Caption = "Deactivate"
        Me.bbiDeactivate.Id = 27
        Me.bbiDeactivate.ImageOptions.SvgImage = CType(resources.GetObject("bbiDeactivate.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiDeactivate.Name = "bbiDeactivate"
        '
        'bbiLicenseDetails
        '
        Me.bbiLicenseDetails.Caption = "License Details"
        Me.bbiLicenseDetails.Id = 28
        Me.bbiLicenseDetails.ImageOptions.SvgImage = CType(resources.GetObject("bbiLicenseDetails.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiLicenseDetails.Name = "bbiLicenseDetails"
        '
        'bbiHelpContent
        '
        Me.bbiHelpContent.Caption = "Help Contents"
        Me.bbiHelpContent.Id = 29
        Me.bbiHelpContent.ImageOptions.SvgImage = CType(resources.GetObject("bbiHelpContent.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiHelpContent.Name = "bbiHelpContent"
        '
        'bbiWhatsNew
        '
        Me.bbiWhatsNew.Caption = "What's New?"
        Me.bbiWhatsNew.Id = 30
        Me.bbiWhatsNew.ImageOptions.Image = CType(resources.GetObject("bbiWhatsNew.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiWhatsNew.Name = "bbiWhatsNew"
        '
        'bbiUpdate
        '
        Me.bbiUpdate.Caption = "Check for Update"
        Me.bbiUpdate.Id = 31
        Me.bbiUpdate.ImageOptions.SvgImage = CType(resources.GetObject("bbiUpdate.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiUpdate.Name = "bbiUpdate"
        '
        'bbiTelvaLin
        '
        Me.bbiTelvaLin.Caption = "MS TECH "
        Me.bbiTelvaLin.Id = 32
        Me.bbiTelvaLin.ImageOptions.Image = CType(resources.GetObject("bbiTelvaLin.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiTelvaLin.Name = "bbiTelvaLin"
        '
        'bbiImageResize
        '
        Me.bbiImageResize.Caption = "Image Resize"
        Me.bbiImageResize.Id = 33
        Me.bbiImageResize.ImageOptions.Image = Global.ImageResize.Resources.Resources2.logo
        Me.bbiImageResize.Name = "bbiImageResize"
        '
        'bbiAbout
        '
        Me.bbiAbout.Caption = "About"
        Me.bbiAbout.Id = 34
        Me.bbiAbout.ImageOptions.SvgImage = CType(resources.GetObject("bbiAbout.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbiAbout.Name = "bbiAbout"
        '
        'bbiAdd
        '
        Me.bbiAdd.Caption = "Add"
        Me.bbiAdd.Id = 41
        Me.bbiAdd.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.bbiAdd.ImageOptions.Image = Global.ImageResize.Resources.Resources2.add
        Me.bbiAdd.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAddFiles), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAddFolder)})
        Me.bbiAdd.Name = "bbiAdd"
        Me.bbiAdd.ShowNavigationHeader = DevExpress.Utils.DefaultBoolean.[False]
        '
        'bbiAddFiles
        '
        Me.bbiAddFiles.Caption = "Add Files"
        Me.bbiAddFiles.Id = 42
        Me.bbiAddFiles.ImageOptions.Image = Global.ImageResize.Resources.Resources2.file_add
        Me.bbiAddFiles.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Insert)
        Me.bbiAddFiles.Name = "bbiAddFiles"
        '
        'bbiAddFolder
        '
        Me.bbiAddFolder.Caption = "Add Folder"
        Me.bbiAddFolder.Id = 43
        Me.bbiAddFolder.ImageOptions.Image = Global.ImageResize.Resources.Resources2.add_folder
        Me.bbiAddFolder.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Insert), System.Windows.Forms.Keys))
        Me.bbiAddFolder.Name = "bbiAddFolder"
        '
        'bbiRemoveSelection
        '
        Me.bbiRemoveSelection.Caption = "Remove Selection"
        Me.bbiRemoveSelection.Id = 44
        Me.bbiRemoveSelection.ImageOptions.Image = Global.ImageResize.Resources.Resources2.file_remove
        Me.bbiRemoveSelection.Name = "bbiRemoveSelection"
        '
        'bbiSelectAll
        '
        Me.bbiSelectAll.Caption = "Select All"
        Me.bbiSelectAll.Id = 45
        Me.bbiSelectAll.ImageOptions.Image = CType(resources.GetObject("bbiSelectAll.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiSelectAll.Name = "bbiSelectAll"
        '
        'bbiSelectInverse
        '
        Me.bbiSelectInverse.Caption = "Select Inverse"
        Me.bbiSelectInverse.Id = 46
        Me.bbiSelectInverse.ImageOptions.Image = CType(resources.GetObject("bbiSelectInverse.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiSelectInverse.Name = "bbiSelectInverse"
        '
        'bbiSelectNone
        '
        Me.bbiSelectNone.Caption = "Select None"
        Me.bbiSelectNone.Id = 47
        Me.bbiSelectNone.ImageOptions.Image = CType(resources.GetObject("bbiSelectNone.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiSelectNone.Name = "bbiSelectNone"
        '
        'bbiOutputOptions
        '
        Me.bbiOutputOptions.Caption = "Output Options"
        Me.bbiOutputOptions.Id = 48
        Me.bbiOutputOptions.ImageOptions.Image = CType(resources.GetObject("bbiOutputOptions.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiOutputOptions.Name = "bbiOutputOptions"
        '
        'bbiMoveSettings
        '
        Me.bbiMoveSettings.Caption = "Options"
        Me.bbiMoveSettings.Id = 50
        Me.bbiMoveSettings.ImageOptions.Image = CType(resources.GetObject("bbiMoveSettings.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiMoveSettings.Name = "bbiMoveSettings"
        '
        'bbiBasic
        '
        Me.bbiBasic.Caption = "Switch to Basic Version "
        Me.bbiBasic.Id = 54
        Me.bbiBasic.Name = "bbiBasic"
        Me.bbiBasic.Tag = "Basic"
        '
        'bbiPro
        '
        Me.bbiPro.Caption = "Switch to Pro Version"
        Me.bbiPro.Id = 55
        Me.bbiPro.Name = "bbiPro"
        Me.bbiPro.Tag = "Pro"
        '
        'bbiRefresh
        '
        Me.bbiRefresh.Caption = "Refresh"
        Me.bbiRefresh.Id = 56
        Me.bbiRefresh.ImageOptions.Image = CType(resources.GetObject("bbiRefresh.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiRefresh.Name = "bbiRefresh"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "View"
        Me.BarSubItem1.Id = 60
        Me.BarSubItem1.ImageOptions.Image = CType(resources.GetObject("BarSubItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.chkListView), New DevExpress.XtraBars.LinkPersistInfo(Me.chkTiles), New DevExpress.XtraBars.LinkPersistInfo(Me.chkNormalView), New DevExpress.XtraBars.LinkPersistInfo(Me.chkLarge), New DevExpress.XtraBars.LinkPersistInfo(Me.chkExtraLarge)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'bbiConvert
        '
        Me.bbiConvert.Caption = "Convert"
        Me.bbiConvert.Id = 61
        Me.bbiConvert.ImageOptions.Image = CType(resources.GetObject("bbiConvert.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiConvert.Name = "bbiConvert"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup8})
        Me.RibbonPage1.ImageOptions.ImageToTextIndent = 5
        Me.RibbonPage1.ImageOptions.SvgImage = CType(resources.GetObject("RibbonPage1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.RibbonPage1.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Resize"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bbiAdd)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bbiRemoveSelection)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bbiClearList)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bbiViewMode, True)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bbiConvert, True)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "RibbonPageGroup1"
        '
        'RibbonPageGroup8
        '
        Me.RibbonPageGroup8.ItemLinks.Add(Me.bbiSelectAll)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.bbiSelectInverse)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.bbiSelectNone)
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        Me.RibbonPageGroup8.Text = "RibbonPageGroup8"
        '
        'RibbonPage4
        '
        Me.RibbonPage4.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup2, Me.RibbonPageGroup7})
        Me.RibbonPage4.ImageOptions.Image = CType(resources.GetObject("RibbonPage4.ImageOptions.Image"), System.Drawing.Image)
        Me.RibbonPage4.Name = "RibbonPage4"
        Me.RibbonPage4.Text = "Settings"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.bbiTheme)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.bbiShellMenu)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "RibbonPageGroup2"
        '
        'RibbonPageGroup7
        '
        Me.RibbonPageGroup7.ItemLinks.Add(Me.bbiMoveSettings)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.bbiOutputOptions)
        Me.RibbonPageGroup7.Name = "RibbonPageGroup7"
        Me.RibbonPageGroup7.Text = "RibbonPageGroup7"
        '
        'RibbonPage3
        '
        Me.RibbonPage3.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup3, Me.RibbonPageGroup5, Me.RibbonPageGroup6})
        Me.RibbonPage3.ImageOptions.ImageToTextIndent = 5
        Me.RibbonPage3.ImageOptions.SvgImage = CType(resources.GetObject("RibbonPage3.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.RibbonPage3.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.RibbonPage3.Name = "RibbonPage3"
        Me.RibbonPage3.Text = "About"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.bbiActivate)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.bbiDeactivate)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.bbiLicenseDetails, True)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "RibbonPageGroup3"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.bbiHelpContent)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.bbiWhatsNew)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.bbiUpdate)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.Text = "RibbonPageGroup5"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.bbiTelvaLin)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.bbiImageResize)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.bbiAbout)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.Text = "MS TECH "
        '
        'RepositoryItemTrackBar1
        '
        Me.RepositoryItemTrackBar1.LabelAppearance.Options.UseTextOptions = True
        Me.RepositoryItemTrackBar1.LabelAppearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemTrackBar1.Name = "RepositoryItemTrackBar1"
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.LayoutControl1)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(479, 375)
        Me.PanelControl1.TabIndex = 4
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.ucResizeOptions)
        Me.LayoutControl1.Controls.Add(Me.Label2)
        Me.LayoutControl1.Controls.Add(Me.GridWatermarkUC1)
        Me.LayoutControl1.Controls.Add(Me.ImageWatermarkUC1)
        Me.LayoutControl1.Controls.Add(Me.TextWatermarkUC1)
        Me.LayoutControl1.Controls.Add(Me.Label11)
        Me.LayoutControl1.Controls.Add(Me.btnReseteffects)
        Me.LayoutControl1.Controls.Add(Me.btnRotateL)
        Me.LayoutControl1.Controls.Add(Me.btnHor)
        Me.LayoutControl1.Controls.Add(Me.btnRotateR)
        Me.LayoutControl1.Controls.Add(Me.btnVert)
        Me.LayoutControl1.Controls.Add(Me.txtFilter)
        Me.LayoutControl1.Controls.Add(Me.txtFilterValue)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1349, 859, 650, 400))
        Me.LayoutControl1.Root = Me.LayoutControlGroup5
        Me.LayoutControl1.Size = New System.Drawing.Size(479, 375)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'ucResizeOptions
        '
        Me.ucResizeOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucResizeOptions.Location = New System.Drawing.Point(8, 33)
        Me.ucResizeOptions.MaximumSize = New System.Drawing.Size(455, 119)
        Me.ucResizeOptions.MinimumSize = New System.Drawing.Size(425, 93)
        Me.ucResizeOptions.Name = "ucResizeOptions"
        Me.ucResizeOptions.NumberOfFiles = 0
        Me.ucResizeOptions.ResizeMode = mduCodes.ResizeModes.CustomSize
        Me.ucResizeOptions.Size = New System.Drawing.Size(446, 119)
        Me.ucResizeOptions.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 172)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Filters"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GridWatermarkUC1
        '
        Me.GridWatermarkUC1.Location = New System.Drawing.Point(2, 348)
        Me.GridWatermarkUC1.Mainform = Nothing
        Me.GridWatermarkUC1.Name = "GridWatermarkUC1"
        Me.GridWatermarkUC1.Size = New System.Drawing.Size(446, 132)
        Me.GridWatermarkUC1.TabIndex = 3
        '
        'ImageWatermarkUC1
        '
        Me.ImageWatermarkUC1.Location = New System.Drawing.Point(2, 304)
        Me.ImageWatermarkUC1.Mainform = Nothing
        Me.ImageWatermarkUC1.Margin = New System.Windows.Forms.Padding(0)
        Me.ImageWatermarkUC1.MinimumSize = New System.Drawing.Size(0, 222)
        Me.ImageWatermarkUC1.Name = "ImageWatermarkUC1"
        Me.ImageWatermarkUC1.Size = New System.Drawing.Size(446, 222)
        Me.ImageWatermarkUC1.TabIndex = 3
        '
        'TextWatermarkUC1
        '
        Me.TextWatermarkUC1.Location = New System.Drawing.Point(2, 260)
        Me.TextWatermarkUC1.Mainform = Nothing
        Me.TextWatermarkUC1.MaximumSize = New System.Drawing.Size(442, 222)
        Me.TextWatermarkUC1.Name = "TextWatermarkUC1"
        Me.TextWatermarkUC1.Size = New System.Drawing.Size(442, 222)
        Me.TextWatermarkUC1.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(155, 172)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 20)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Manipulation"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReseteffects
        '
        Me.btnReseteffects.Location = New System.Drawing.Point(311, 196)
        Me.btnReseteffects.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnReseteffects.Name = "btnReseteffects"
        Me.btnReseteffects.Size = New System.Drawing.Size(137, 24)
        Me.btnReseteffects.StyleController = Me.LayoutControl1
        Me.btnReseteffects.TabIndex = 7
        Me.btnReseteffects.Text = "Reset All"
        '
        'btnRotateL
        '
        Me.btnRotateL.ImageOptions.Image = CType(resources.GetObject("btnRotateL.ImageOptions.Image"), System.Drawing.Image)
        Me.btnRotateL.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnRotateL.Location = New System.Drawing.Point(2, 196)
        Me.btnRotateL.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnRotateL.Name = "btnRotateL"
        Me.btnRotateL.Size = New System.Drawing.Size(71, 24)
        Me.btnRotateL.StyleController = Me.LayoutControl1
        Me.btnRotateL.TabIndex = 3
        '
        'btnHor
        '
        Me.btnHor.Appearance.Font = New System.Drawing.Font("Webdings", 9.75!)
        Me.btnHor.Appearance.Options.UseFont = True
        Me.btnHor.ImageOptions.Image = CType(resources.GetObject("btnHor.ImageOptions.Image"), System.Drawing.Image)
        Me.btnHor.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnHor.Location = New System.Drawing.Point(155, 196)
        Me.btnHor.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnHor.Name = "btnHor"
        Me.btnHor.Size = New System.Drawing.Size(73, 24)
        Me.btnHor.StyleController = Me.LayoutControl1
        Me.btnHor.TabIndex = 6
        '
        'btnRotateR
        '
        Me.btnRotateR.ImageOptions.Image = CType(resources.GetObject("btnRotateR.ImageOptions.Image"), System.Drawing.Image)
        Me.btnRotateR.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnRotateR.Location = New System.Drawing.Point(77, 196)
        Me.btnRotateR.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnRotateR.Name = "btnRotateR"
        Me.btnRotateR.Size = New System.Drawing.Size(74, 24)
        Me.btnRotateR.StyleController = Me.LayoutControl1
        ToolTipTitleItem7.Text = "Rotates the main image by 90° to the right."
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Doesn't affect the watermarks positions."
        SuperToolTip1.Items.Add(ToolTipTitleItem7)
        SuperToolTip1.Items.Add(ToolTipItem7)
        Me.btnRotateR.SuperTip = SuperToolTip1
        Me.btnRotateR.TabIndex = 4
        '
        'btnVert
        '
        Me.btnVert.Appearance.Font = New System.Drawing.Font("Webdings", 9.75!)
        Me.btnVert.Appearance.Options.UseFont = True
        Me.btnVert.ImageOptions.Image = CType(resources.GetObject("btnVert.ImageOptions.Image"), System.Drawing.Image)
        Me.btnVert.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnVert.Location = New System.Drawing.Point(232, 196)
        Me.btnVert.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnVert.Name = "btnVert"
        Me.btnVert.Size = New System.Drawing.Size(75, 24)
        Me.btnVert.StyleController = Me.LayoutControl1
        Me.btnVert.TabIndex = 5
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(2, 216)
        Me.txtFilter.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Properties.AllowFocused = False
        Me.txtFilter.Properties.AllowMouseWheel = False
        Me.txtFilter.Properties.AutoHeight = False
        EditorButtonImageOptions1.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions1.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 20, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtFilter.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("None", 0L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Sepia", 1L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("X-Ray", 2L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Negative", 3L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Grayscale", 4L, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Blur", 5L, -1)})
        Me.txtFilter.Size = New System.Drawing.Size(344, 26)
        Me.txtFilter.StyleController = Me.LayoutControl1
        Me.txtFilter.TabIndex = 1
        '
        'txtFilterValue
        '
        Me.txtFilterValue.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtFilterValue.Location = New System.Drawing.Point(391, 216)
        Me.txtFilterValue.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtFilterValue.Name = "txtFilterValue"
        Me.txtFilterValue.Properties.AllowMouseWheel = False
        Me.txtFilterValue.Properties.AutoHeight = False
        Me.txtFilterValue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Default, "", 24, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtFilterValue.Properties.IsFloatValue = False
        Me.txtFilterValue.Properties.MaskSettings.Set("mask", "N00")
        Me.txtFilterValue.Properties.MaxValue = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtFilterValue.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtFilterValue.Size = New System.Drawing.Size(57, 26)
        Me.txtFilterValue.StyleController = Me.LayoutControl1
        Me.txtFilterValue.TabIndex = 1
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem8, Me.LayoutControlGroup7, Me.grpFilters, Me.EmptySpaceItem4, Me.EmptySpaceItem5, Me.LayoutControlGroup1, Me.grpTextW, Me.grpImageW, Me.grpGridW, Me.EmptySpaceItem1, Me.EmptySpaceItem3, Me.EmptySpaceItem6})
        Me.LayoutControlGroup5.Name = "Root"
        Me.LayoutControlGroup5.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(462, 390)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'EmptySpaceItem8
        '
        Me.EmptySpaceItem8.AllowHotTrack = False
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(0, 380)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup7
        '
        Me.LayoutControlGroup7.ExpandButtonVisible = True
        Me.LayoutControlGroup7.Expanded = False
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem30, Me.LayoutControlItem33, Me.LayoutControlItem22, Me.LayoutControlItem21, Me.LayoutControlItem31, Me.LayoutControlItem34, Me.LayoutControlItem29, Me.EmptySpaceItem10})
        Me.LayoutControlGroup7.Location = New System.Drawing.Point(0, 170)
        Me.LayoutControlGroup7.Name = "LayoutControlGroup7"
        Me.LayoutControlGroup7.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(462, 34)
        Me.LayoutControlGroup7.Text = "Filter"
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.Label2
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem30.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem30.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(153, 24)
        Me.LayoutControlItem30.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem30.TextVisible = False
        '
        'LayoutControlItem33
        '
        Me.LayoutControlItem33.Control = Me.Label11
        Me.LayoutControlItem33.Location = New System.Drawing.Point(153, 0)
        Me.LayoutControlItem33.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem33.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem33.Name = "LayoutControlItem33"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(156, 24)
        Me.LayoutControlItem33.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem33.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.btnReseteffects
        Me.LayoutControlItem22.Location = New System.Drawing.Point(309, 24)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(141, 28)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.btnRotateL
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(75, 28)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.btnHor
        Me.LayoutControlItem31.Location = New System.Drawing.Point(153, 24)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(77, 28)
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem31.TextVisible = False
        '
        'LayoutControlItem34
        '
        Me.LayoutControlItem34.Control = Me.btnRotateR
        Me.LayoutControlItem34.Location = New System.Drawing.Point(75, 24)
        Me.LayoutControlItem34.Name = "LayoutControlItem34"
        Me.LayoutControlItem34.Size = New System.Drawing.Size(78, 28)
        Me.LayoutControlItem34.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem34.TextVisible = False
        '
        'LayoutControlItem29
        '
        Me.LayoutControlItem29.Control = Me.btnVert
        Me.LayoutControlItem29.Location = New System.Drawing.Point(230, 24)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(79, 28)
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem29.TextVisible = False
        '
        'EmptySpaceItem10
        '
        Me.EmptySpaceItem10.AllowHotTrack = False
        Me.EmptySpaceItem10.Location = New System.Drawing.Point(309, 0)
        Me.EmptySpaceItem10.Name = "EmptySpaceItem10"
        Me.EmptySpaceItem10.Size = New System.Drawing.Size(141, 24)
        Me.EmptySpaceItem10.TextSize = New System.Drawing.Size(0, 0)
        '
        'grpFilters
        '
        Me.grpFilters.ExpandButtonVisible = True
        Me.grpFilters.Expanded = False
        Me.grpFilters.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem25, Me.LayoutControlItem7})
        Me.grpFilters.Location = New System.Drawing.Point(0, 214)
        Me.grpFilters.Name = "grpFilters"
        Me.grpFilters.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.grpFilters.Size = New System.Drawing.Size(462, 34)
        Me.grpFilters.Text = "Filters"
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.txtFilterValue
        Me.LayoutControlItem25.Location = New System.Drawing.Point(348, 0)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(102, 30)
        Me.LayoutControlItem25.Text = "Intensity"
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(29, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtFilter
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(62, 30)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(348, 30)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 160)
        Me.EmptySpaceItem4.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem4.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 248)
        Me.EmptySpaceItem5.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem5.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(462, 160)
        Me.LayoutControlGroup1.Text = "Resize"
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.ucResizeOptions
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(450, 123)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'grpTextW
        '
        Me.grpTextW.ExpandButtonVisible = True
        Me.grpTextW.Expanded = False
        Me.grpTextW.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem27})
        Me.grpTextW.Location = New System.Drawing.Point(0, 258)
        Me.grpTextW.Name = "grpTextW"
        Me.grpTextW.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.grpTextW.Size = New System.Drawing.Size(462, 34)
        Me.grpTextW.Text = "Text Watermark"
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me.TextWatermarkUC1
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem27.MaxSize = New System.Drawing.Size(446, 226)
        Me.LayoutControlItem27.MinSize = New System.Drawing.Size(446, 226)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(450, 226)
        Me.LayoutControlItem27.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem27.TextVisible = False
        '
        'grpImageW
        '
        Me.grpImageW.ExpandButtonVisible = True
        Me.grpImageW.Expanded = False
        Me.grpImageW.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem26})
        Me.grpImageW.Location = New System.Drawing.Point(0, 302)
        Me.grpImageW.Name = "grpImageW"
        Me.grpImageW.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.grpImageW.Size = New System.Drawing.Size(462, 34)
        Me.grpImageW.Text = "Image Watermark "
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.ImageWatermarkUC1
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(450, 226)
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextVisible = False
        '
        'grpGridW
        '
        Me.grpGridW.ExpandButtonVisible = True
        Me.grpGridW.Expanded = False
        Me.grpGridW.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem24})
        Me.grpGridW.Location = New System.Drawing.Point(0, 346)
        Me.grpGridW.Name = "grpGridW"
        Me.grpGridW.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.grpGridW.Size = New System.Drawing.Size(462, 34)
        Me.grpGridW.Text = "Grid Watermark"
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.GridWatermarkUC1
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem24.MaxSize = New System.Drawing.Size(0, 136)
        Me.LayoutControlItem24.MinSize = New System.Drawing.Size(354, 136)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(450, 136)
        Me.LayoutControlItem24.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 204)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 292)
        Me.EmptySpaceItem3.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 336)
        Me.EmptySpaceItem6.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem6.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(462, 10)
        Me.EmptySpaceItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomization = False
        Me.LayoutControl2.Controls.Add(Me.txtSaveTo)
        Me.LayoutControl2.Controls.Add(Me.txtNaminOptions)
        Me.LayoutControl2.Controls.Add(Me.txtFormat)
        Me.LayoutControl2.Controls.Add(Me.chkMoveOriginalFiles)
        Me.LayoutControl2.Controls.Add(Me.chkOverwiteOrig)
        Me.LayoutControl2.Controls.Add(Me.txtMoveOriginalTo)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(3, 384)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.LayoutControl2.Size = New System.Drawing.Size(479, 107)
        Me.LayoutControl2.TabIndex = 5
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'txtSaveTo
        '
        Me.txtSaveTo.Location = New System.Drawing.Point(67, 39)
        Me.txtSaveTo.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtSaveTo.Name = "txtSaveTo"
        Me.txtSaveTo.Properties.AllowFocused = False
        Me.txtSaveTo.Properties.AllowMouseWheel = False
        Me.txtSaveTo.Properties.AutoHeight = False
        EditorButtonImageOptions3.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions3.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        EditorButtonImageOptions4.Image = Global.ImageResize.Resources.Resources2.OpenPath
        EditorButtonImageOptions5.Image = Global.ImageResize.Resources.Resources2.Gear
        EditorButtonImageOptions6.Image = CType(resources.GetObject("EditorButtonImageOptions6.Image"), System.Drawing.Image)
        Me.txtSaveTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 20, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "Open a web page to browse the files in the specified location.", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Reset", 20, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "Click to set the path to Default Output folder", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 20, True, False, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "Click to open the output options", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Browse", 20, True, True, False, EditorButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "Browse", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtSaveTo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtSaveTo.Size = New System.Drawing.Size(400, 26)
        Me.txtSaveTo.StyleController = Me.LayoutControl2
        Me.txtSaveTo.TabIndex = 5
        Me.txtSaveTo.Visible = False
        '
        'txtNaminOptions
        '
        Me.txtNaminOptions.Location = New System.Drawing.Point(67, 69)
        Me.txtNaminOptions.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtNaminOptions.Name = "txtNaminOptions"
        Me.txtNaminOptions.Properties.AutoHeight = False
        Me.txtNaminOptions.Size = New System.Drawing.Size(309, 26)
        Me.txtNaminOptions.StyleController = Me.LayoutControl2
        Me.txtNaminOptions.TabIndex = 6
        '
        'txtFormat
        '
        Me.txtFormat.Location = New System.Drawing.Point(380, 69)
        Me.txtFormat.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Properties.AllowFocused = False
        Me.txtFormat.Properties.AllowMouseWheel = False
        Me.txtFormat.Properties.AutoHeight = False
        EditorButtonImageOptions7.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions7.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        Me.txtFormat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 20, True, True, False, EditorButtonImageOptions7, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject25, SerializableAppearanceObject26, SerializableAppearanceObject27, SerializableAppearanceObject28, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtFormat.Properties.Items.AddRange(New Object() {"*get original format*", ".tif", ".png", ".jpg", ".gif", ".bmp", ".ico"})
        Me.txtFormat.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtFormat.Size = New System.Drawing.Size(87, 26)
        Me.txtFormat.StyleController = Me.LayoutControl2
        Me.txtFormat.TabIndex = 7
        '
        'chkMoveOriginalFiles
        '
        Me.chkMoveOriginalFiles.Location = New System.Drawing.Point(12, 39)
        Me.chkMoveOriginalFiles.MenuManager = Me.RibbonControl1
        Me.chkMoveOriginalFiles.MinimumSize = New System.Drawing.Size(0, 26)
        Me.chkMoveOriginalFiles.Name = "chkMoveOriginalFiles"
        Me.chkMoveOriginalFiles.Properties.AllowFocused = False
        Me.chkMoveOriginalFiles.Properties.Caption = "Move Original Files to..."
        Me.chkMoveOriginalFiles.Size = New System.Drawing.Size(126, 26)
        Me.chkMoveOriginalFiles.StyleController = Me.LayoutControl2
        Me.chkMoveOriginalFiles.TabIndex = 3
        '
        'chkOverwiteOrig
        '
        Me.chkOverwiteOrig.Location = New System.Drawing.Point(142, 39)
        Me.chkOverwiteOrig.MenuManager = Me.RibbonControl1
        Me.chkOverwiteOrig.MinimumSize = New System.Drawing.Size(0, 26)
        Me.chkOverwiteOrig.Name = "chkOverwiteOrig"
        Me.chkOverwiteOrig.Properties.AllowFocused = False
        Me.chkOverwiteOrig.Properties.Caption = "Overwrite Original Files"
        Me.chkOverwiteOrig.Size = New System.Drawing.Size(199, 26)
        Me.chkOverwiteOrig.StyleController = Me.LayoutControl2
        Me.chkOverwiteOrig.TabIndex = 4
        '
        'txtMoveOriginalTo
        '
        Me.txtMoveOriginalTo.Location = New System.Drawing.Point(67, 69)
        Me.txtMoveOriginalTo.MinimumSize = New System.Drawing.Size(0, 26)
        Me.txtMoveOriginalTo.Name = "txtMoveOriginalTo"
        Me.txtMoveOriginalTo.Properties.AllowMouseWheel = False
        Me.txtMoveOriginalTo.Properties.AutoHeight = False
        EditorButtonImageOptions8.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions8.Image = Global.ImageResize.Resources.Resources2.DownArrowImage
        EditorButtonImageOptions9.Image = Global.ImageResize.Resources.Resources2.OpenPath
        EditorButtonImageOptions10.Image = Global.ImageResize.Resources.Resources2.Gear
        Me.txtMoveOriginalTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 20, True, True, False, EditorButtonImageOptions8, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject29, SerializableAppearanceObject30, SerializableAppearanceObject31, SerializableAppearanceObject32, "Open a web page to browse the files in the specified location.", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Reset", 20, True, True, False, EditorButtonImageOptions9, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject33, SerializableAppearanceObject34, SerializableAppearanceObject35, SerializableAppearanceObject36, "Click to set the path to Default Output folder", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", 20, True, True, False, EditorButtonImageOptions10, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject37, SerializableAppearanceObject38, SerializableAppearanceObject39, SerializableAppearanceObject40, "Click to set the path to 'New Copy' folder", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Browse", 20, True, True, False, EditorButtonImageOptions11, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject41, SerializableAppearanceObject42, SerializableAppearanceObject43, SerializableAppearanceObject44, "Click to browse for a folder", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.txtMoveOriginalTo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtMoveOriginalTo.Size = New System.Drawing.Size(400, 26)
        Me.txtMoveOriginalTo.StyleController = Me.LayoutControl2
        Me.txtMoveOriginalTo.TabIndex = 5
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TabbedControlGroup3})
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(479, 107)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'TabbedControlGroup3
        '
        Me.TabbedControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.TabbedControlGroup3.Name = "TabbedControlGroup3"
        Me.TabbedControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(7, 7, 7, 7)
        Me.TabbedControlGroup3.SelectedTabPage = Me.LayoutControlGroup3
        Me.TabbedControlGroup3.Size = New System.Drawing.Size(479, 107)
        Me.TabbedControlGroup3.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup3, Me.grpOriginalFiles})
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem10, Me.LayoutControlItem1})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(459, 60)
        Me.LayoutControlGroup3.Text = "Output Options"
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtSaveTo
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(459, 30)
        Me.LayoutControlItem4.Text = "Root"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(43, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.txtNaminOptions
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(109, 30)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(368, 30)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.Text = "Naming"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(43, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.txtFormat
        Me.LayoutControlItem1.Location = New System.Drawing.Point(368, 30)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(62, 30)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(91, 30)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'grpOriginalFiles
        '
        Me.grpOriginalFiles.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem12, Me.LayoutControlItem6, Me.EmptySpaceItem7})
        Me.grpOriginalFiles.Location = New System.Drawing.Point(0, 0)
        Me.grpOriginalFiles.Name = "grpOriginalFiles"
        Me.grpOriginalFiles.Size = New System.Drawing.Size(459, 60)
        Me.grpOriginalFiles.Text = "Original Files"
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.chkMoveOriginalFiles
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(130, 30)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.chkOverwiteOrig
        Me.LayoutControlItem12.Location = New System.Drawing.Point(130, 0)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(203, 30)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.txtMoveOriginalTo
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(459, 30)
        Me.LayoutControlItem6.Text = "Location"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(43, 13)
        '
        'EmptySpaceItem7
        '
        Me.EmptySpaceItem7.AllowHotTrack = False
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(333, 0)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(126, 30)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'lblStats
        '
        Me.lblStats.Appearance.Options.UseTextOptions = True
        Me.lblStats.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblStats.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblStats.Location = New System.Drawing.Point(277, 242)
        Me.lblStats.Name = "lblStats"
        Me.lblStats.Size = New System.Drawing.Size(220, 20)
        Me.lblStats.StyleController = Me.LockedLayoutControl1
        Me.lblStats.TabIndex = 1
        '
        'lvItems
        '
        Me.lvItems.AllowDrop = True
        Me.lvItems.CustomContextMenu = Nothing
        Me.lvItems.CustomDevMenu = Me.cmsListViewContextMenu
        Me.lvItems.ExploreFolders = True
        Me.lvItems.ExplorerMode = ExplorerModes.None
        Me.lvItems.HomePath = ""
        Me.lvItems.ListViewBackColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.lvItems.ListViewForeColor = New System.Nullable(Of System.Drawing.Color)(System.Drawing.Color.Empty)
        Me.lvItems.Location = New System.Drawing.Point(18, 38)
        Me.lvItems.MinimumSize = New System.Drawing.Size(400, 0)
        Me.lvItems.Name = "lvItems"
        Me.lvItems.ShowDefaultMenu = False
        Me.lvItems.ShowFiles = True
        Me.lvItems.ShowFolders = True
        Me.lvItems.ShowHidden = False
        Me.lvItems.ShowThumbnail = True
        Me.lvItems.Size = New System.Drawing.Size(479, 200)
        Me.lvItems.TabIndex = 0
        Me.lvItems.ThumbnailDbPath = ""
        Me.lvItems.ViewMode = DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Medium
        '
        'cmsListViewContextMenu
        '
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiAddFiles)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiAddFolder)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiSelectAll, True)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiSelectInverse)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiSelectNone)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiRefresh, True)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.BarSubItem1, True, "", "", False, False)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiRemoveSelection)
        Me.cmsListViewContextMenu.ItemLinks.Add(Me.bbiClearList)
        Me.cmsListViewContextMenu.MenuCaption = "Manage Options"
        Me.cmsListViewContextMenu.Name = "cmsListViewContextMenu"
        Me.cmsListViewContextMenu.Ribbon = Me.RibbonControl1
        '
        'chkPreview
        '
        Me.chkPreview.Location = New System.Drawing.Point(18, 242)
        Me.chkPreview.MenuManager = Me.RibbonControl1
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Properties.Caption = "Preview"
        Me.chkPreview.Size = New System.Drawing.Size(255, 20)
        Me.chkPreview.StyleController = Me.LockedLayoutControl1
        Me.chkPreview.TabIndex = 2
        '
        'pbPreview
        '
        Me.pbPreview.AllowDrop = True
        Me.pbPreview.Location = New System.Drawing.Point(18, 313)
        Me.pbPreview.Name = "pbPreview"
        Me.pbPreview.Properties.AllowFocused = False
        Me.pbPreview.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.pbPreview.Properties.ShowMenu = False
        Me.pbPreview.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.pbPreview.Size = New System.Drawing.Size(479, 230)
        Me.pbPreview.StyleController = Me.LockedLayoutControl1
        Me.pbPreview.TabIndex = 1
        '
        'SimpleButton4
        '
        Me.SimpleButton4.ImageOptions.Image = CType(resources.GetObject("SimpleButton4.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton4.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.SimpleButton4.Location = New System.Drawing.Point(426, 326)
        Me.SimpleButton4.MinimumSize = New System.Drawing.Size(28, 0)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(34, 22)
        Me.SimpleButton4.StyleController = Me.LockedLayoutControl1
        Me.SimpleButton4.TabIndex = 1
        '
        'SimpleButton5
        '
        Me.SimpleButton5.ImageOptions.Image = CType(resources.GetObject("SimpleButton5.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton5.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.SimpleButton5.Location = New System.Drawing.Point(426, 352)
        Me.SimpleButton5.MinimumSize = New System.Drawing.Size(28, 0)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(34, 22)
        Me.SimpleButton5.StyleController = Me.LockedLayoutControl1
        Me.SimpleButton5.TabIndex = 1
        '
        'SimpleButton3
        '
        Me.SimpleButton3.ImageOptions.Image = CType(resources.GetObject("SimpleButton3.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton3.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.SimpleButton3.Location = New System.Drawing.Point(426, 300)
        Me.SimpleButton3.MinimumSize = New System.Drawing.Size(28, 0)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(34, 22)
        Me.SimpleButton3.StyleController = Me.LockedLayoutControl1
        Me.SimpleButton3.TabIndex = 1
        '
        'CheckEdit5
        '
        Me.CheckEdit5.Location = New System.Drawing.Point(20, 353)
        Me.CheckEdit5.Name = "CheckEdit5"
        Me.CheckEdit5.Properties.Caption = "Text Watermark"
        Me.CheckEdit5.Size = New System.Drawing.Size(402, 20)
        Me.CheckEdit5.StyleController = Me.LockedLayoutControl1
        Me.CheckEdit5.TabIndex = 1
        '
        'CheckEdit4
        '
        Me.CheckEdit4.Location = New System.Drawing.Point(20, 327)
        Me.CheckEdit4.Name = "CheckEdit4"
        Me.CheckEdit4.Properties.Caption = "Image Watermark "
        Me.CheckEdit4.Size = New System.Drawing.Size(402, 20)
        Me.CheckEdit4.StyleController = Me.LockedLayoutControl1
        Me.CheckEdit4.TabIndex = 1
        '
        'CheckEdit3
        '
        Me.CheckEdit3.Location = New System.Drawing.Point(20, 301)
        Me.CheckEdit3.Name = "CheckEdit3"
        Me.CheckEdit3.Properties.Caption = "Text Watermark"
        Me.CheckEdit3.Size = New System.Drawing.Size(402, 20)
        Me.CheckEdit3.StyleController = Me.LockedLayoutControl1
        Me.CheckEdit3.TabIndex = 1
        '
        'grpWatermarks
        '
        Me.grpWatermarks.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem19})
        Me.grpWatermarks.Location = New System.Drawing.Point(0, 260)
        Me.grpWatermarks.Name = "grpWatermarks"
        Me.grpWatermarks.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.grpWatermarks.Size = New System.Drawing.Size(460, 119)
        Me.grpWatermarks.Text = "Watermarks "
        Me.grpWatermarks.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem14.Control = Me.CheckEdit3
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(406, 26)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem15.Control = Me.CheckEdit4
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(406, 26)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem16.Control = Me.CheckEdit5
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 52)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(406, 26)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.SimpleButton3
        Me.LayoutControlItem17.Location = New System.Drawing.Point(406, 0)
        Me.LayoutControlItem17.MaxSize = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem17.MinSize = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem17.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.SimpleButton5
        Me.LayoutControlItem18.Location = New System.Drawing.Point(406, 52)
        Me.LayoutControlItem18.MaxSize = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem18.MinSize = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem18.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.SimpleButton4
        Me.LayoutControlItem19.Location = New System.Drawing.Point(406, 26)
        Me.LayoutControlItem19.MaxSize = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem19.MinSize = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(38, 26)
        Me.LayoutControlItem19.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextVisible = False
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.grpImages, Me.EmptySpaceItem2, Me.grpPreview, Me.SplitterItem1, Me.LayoutControlItem2})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 5, 5)
        Me.Root.Size = New System.Drawing.Size(1014, 556)
        Me.Root.TextVisible = False
        '
        'grpImages
        '
        Me.grpImages.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9, Me.LayoutControlItem13, Me.LayoutControlItem28})
        Me.grpImages.Location = New System.Drawing.Point(0, 0)
        Me.grpImages.Name = "grpImages"
        Me.grpImages.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.grpImages.Size = New System.Drawing.Size(495, 265)
        Me.grpImages.Tag = "Files are listed in the box below. Select the files to Resize and press the <b>Re" & _
    "size</b> button. "
        Me.grpImages.Text = "2. Check Options "
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.chkPreview
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 204)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(259, 24)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.lvItems
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(483, 204)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.lblStats
        Me.LayoutControlItem28.Location = New System.Drawing.Point(259, 204)
        Me.LayoutControlItem28.MaxSize = New System.Drawing.Size(224, 24)
        Me.LayoutControlItem28.MinSize = New System.Drawing.Size(224, 24)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(224, 24)
        Me.LayoutControlItem28.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(495, 0)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(10, 0)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(10, 546)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'grpPreview
        '
        Me.grpPreview.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem20})
        Me.grpPreview.Location = New System.Drawing.Point(0, 275)
        Me.grpPreview.Name = "grpPreview"
        Me.grpPreview.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.grpPreview.Size = New System.Drawing.Size(495, 271)
        Me.grpPreview.Text = "3. Preview "
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.pbPreview
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(483, 234)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 265)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.ShowSplitGlyph = DevExpress.Utils.DefaultBoolean.[True]
        Me.SplitterItem1.Size = New System.Drawing.Size(495, 10)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TableLayoutPanel1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(505, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(489, 0)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(489, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(489, 546)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'RibbonPage2
        '
        Me.RibbonPage2.Name = "RibbonPage2"
        Me.RibbonPage2.Text = "RibbonPage2"
        '
        'ofdFile
        '
        Me.ofdFile.Filter = "Supported Formats|*.png;*.gif;*.jpg;*.jpeg;*.tif;*.ico;*.bmp;|Bitmaps, PNG Images" & _
    " and Icons|*.bmp;*.jpg;*.jpeg;*.gif;*.tif;*.ico;|All files|*.*"
        Me.ofdFile.Multiselect = True
        '
        'mstLicenser
        '
        Me.mstLicenser.Brand = FENTEDOR.BaseTools.LicenseCodes.Brands.FENRATO
        Me.mstLicenser.CopyRightFrom = 2014
        Me.mstLicenser.CopyRightTo = 2024
        Me.mstLicenser.EndApp = False
        Me.mstLicenser.ExecutableName = "TALVIVAN"
        Me.mstLicenser.Icon = CType(resources.GetObject("mstLicenser.Icon"), System.Drawing.Icon)
        Me.mstLicenser.IconSource = FENTEDOR.BaseTools.LicenseCodes.IconCollection.My_Resources
        Me.mstLicenser.LicenseExtension = "fenrato"
        Me.mstLicenser.MainForm = Me
        Me.mstLicenser.ShowActivate = False
        Me.mstLicenser.SoftwareLogo = Global.ImageResize.Resources.Resources2.logo
        Me.mstLicenser.WhatsNew = resources.GetString("mstLicenser.WhatsNew")
        '
        'bgProcess
        '
        Me.bgProcess.WorkerReportsProgress = True
        Me.bgProcess.WorkerSupportsCancellation = True
        '
        'ssmPleaseWait
        '
        Me.ssmPleaseWait.ClosingDelay = 500
        '
        'imlLight
        '
        Me.imlLight.ImageStream = CType(resources.GetObject("imlLight.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'imlDark
        '
        Me.imlDark.ImageStream = CType(resources.GetObject("imlDark.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1014, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 650)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1014, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 650)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1014, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 650)
        '
        'frmMainBasic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 650)
        Me.Controls.Add(Me.LockedLayoutControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.IconOptions.SvgImage = CType(resources.GetObject("frmMainBasic.IconOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.IconOptions.SvgImageColorizationMode = DevExpress.Utils.SvgImageColorizationMode.Full
        Me.MinimumSize = New System.Drawing.Size(950, 650)
        Me.Name = "frmMainBasic"
        Me.Ribbon = Me.RibbonControl1
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Image Resize - Convert images to any format, hundreds of options, resize, watermar" & _
    "k and so much more."
        CType(Me.LockedLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LockedLayoutControl1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.chkOpenOutput.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkClose.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.prgProgress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.txtFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFilterValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpFilters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpTextW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpImageW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpGridW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.txtSaveTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaminOptions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFormat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMoveOriginalFiles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverwiteOrig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMoveOriginalTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOriginalFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmsListViewContextMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPreview.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPreview.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpWatermarks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imlLight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imlDark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
