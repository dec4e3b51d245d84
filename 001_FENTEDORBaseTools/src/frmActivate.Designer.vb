Partial Class frmActivate
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private _components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivate))
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnHelp = New DevExpress.XtraEditors.SimpleButton()
        Me.btnBrowse = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPaste = New DevExpress.XtraEditors.SimpleButton()
        Me.lstOffers = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me._components)
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.NavigationFrame1 = New DevExpress.XtraBars.Navigation.NavigationFrame()
        Me.NavigationPage1 = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnActivate = New DevExpress.XtraEditors.SimpleButton()
        Me.prgProgress = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NavigationPage2 = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnCreateRequest = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.btnAgreement = New DevExpress.XtraEditors.SimpleButton()
        Me.chkAgreement = New DevExpress.XtraEditors.CheckEdit()
        Me.txt_5_Email = New DevExpress.XtraEditors.TextEdit()
        Me.txt_4_Country = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txt_3_LastName = New DevExpress.XtraEditors.TextEdit()
        Me.txt_2_FirstName = New DevExpress.XtraEditors.TextEdit()
        Me.txt_1_title = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txt_0_Serial = New DevExpress.XtraEditors.ButtonEdit()
        Me.rbOffline = New DevExpress.XtraEditors.CheckEdit()
        Me.rbOnline = New DevExpress.XtraEditors.CheckEdit()
        Me.lblVersion = New DevExpress.XtraEditors.LabelControl()
        Me.lblSoftware = New DevExpress.XtraEditors.LabelControl()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tmrCheck = New System.Windows.Forms.Timer(Me._components)
        Me.tmrAuto = New System.Windows.Forms.Timer(Me._components)
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenDialog = New System.Windows.Forms.OpenFileDialog()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.lstOffers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavigationFrame1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationFrame1.SuspendLayout()
        Me.NavigationPage1.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.prgProgress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationPage2.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAgreement.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_5_Email.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_4_Country.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_3_LastName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_2_FirstName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_1_title.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_0_Serial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbOnline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'LayoutControl1
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.btnHelp)
        Me.LayoutControl1.Controls.Add(Me.btnBrowse)
        Me.LayoutControl1.Controls.Add(Me.btnPaste)
        Me.LayoutControl1.Controls.Add(Me.lstOffers)
        Me.LayoutControl1.Controls.Add(Me.btnClose)
        Me.LayoutControl1.Controls.Add(Me.NavigationFrame1)
        Me.LayoutControl1.Controls.Add(Me.btnAgreement)
        Me.LayoutControl1.Controls.Add(Me.chkAgreement)
        Me.LayoutControl1.Controls.Add(Me.txt_5_Email)
        Me.LayoutControl1.Controls.Add(Me.txt_4_Country)
        Me.LayoutControl1.Controls.Add(Me.txt_3_LastName)
        Me.LayoutControl1.Controls.Add(Me.txt_2_FirstName)
        Me.LayoutControl1.Controls.Add(Me.txt_1_title)
        Me.LayoutControl1.Controls.Add(Me.txt_0_Serial)
        Me.LayoutControl1.Controls.Add(Me.rbOffline)
        Me.LayoutControl1.Controls.Add(Me.rbOnline)
        Me.LayoutControl1.Controls.Add(Me.lblVersion)
        Me.LayoutControl1.Controls.Add(Me.lblSoftware)
        Me.LayoutControl1.Controls.Add(Me.pbLogo)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem27})
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(761, 583)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        'btnHelp
        Me.btnHelp.ImageOptions.SvgImage = CType(resources.GetObject("btnHelp.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnHelp.ImageOptions.SvgImageSize = New System.Drawing.Size(20, 20)
        Me.btnHelp.Location = New System.Drawing.Point(5, 554)
        Me.btnHelp.MinimumSize = New System.Drawing.Size(24, 24)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.btnHelp.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnHelp.Size = New System.Drawing.Size(71, 24)
        Me.btnHelp.StyleController = Me.LayoutControl1
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "Help"
        'btnBrowse
        Me.btnBrowse.Location = New System.Drawing.Point(449, 554)
        Me.btnBrowse.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnBrowse.Size = New System.Drawing.Size(210, 24)
        Me.btnBrowse.StyleController = Me.LayoutControl1
        Me.btnBrowse.TabIndex = 7
        Me.btnBrowse.Text = "Browse"
        'btnPaste
        Me.btnPaste.Location = New System.Drawing.Point(533, 554)
        Me.btnPaste.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnPaste.Size = New System.Drawing.Size(126, 24)
        Me.btnPaste.StyleController = Me.LayoutControl1
        Me.btnPaste.TabIndex = 8
        Me.btnPaste.Text = "Paste products"
        'lstOffers
        Me.lstOffers.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lstOffers.ImageList = Me.ImageCollection1
        Me.lstOffers.ItemHeight = 90
        Me.lstOffers.Location = New System.Drawing.Point(396, 96)
        Me.lstOffers.MinimumSize = New System.Drawing.Size(350, 0)
        Me.lstOffers.Name = "lstOffers"
        Me.lstOffers.Size = New System.Drawing.Size(354, 448)
        Me.lstOffers.StyleController = Me.LayoutControl1
        Me.lstOffers.TabIndex = 19
        Me.lstOffers.ToolTip = "Double click to edit"
        Me.lstOffers.ToolTipTitle = "Selected products"
        'ImageCollection1
        Me.ImageCollection1.ImageSize = New System.Drawing.Size(345, 90)
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        'btnClose
        Me.btnClose.Location = New System.Drawing.Point(663, 554)
        Me.btnClose.MinimumSize = New System.Drawing.Size(0, 24)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnClose.Size = New System.Drawing.Size(93, 24)
        Me.btnClose.StyleController = Me.LayoutControl1
        Me.btnClose.TabIndex = 18
        Me.btnClose.Text = "Close"
        'NavigationFrame1
        Me.NavigationFrame1.AllowTransitionAnimation = DevExpress.Utils.DefaultBoolean.[False]
        Me.NavigationFrame1.Controls.Add(Me.NavigationPage1)
        Me.NavigationFrame1.Controls.Add(Me.NavigationPage2)
        Me.NavigationFrame1.Location = New System.Drawing.Point(5, 287)
        Me.NavigationFrame1.Name = "NavigationFrame1"
        Me.NavigationFrame1.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.NavigationPage1, Me.NavigationPage2})
        Me.NavigationFrame1.SelectedPage = Me.NavigationPage2
        Me.NavigationFrame1.Size = New System.Drawing.Size(381, 263)
        Me.NavigationFrame1.TabIndex = 17
        Me.NavigationFrame1.Text = "NavigationFrame1"
        'NavigationPage1
        Me.NavigationPage1.Caption = "Trial activation"
        Me.NavigationPage1.Controls.Add(Me.LayoutControl2)
        Me.NavigationPage1.Name = "Trial activation"
        Me.NavigationPage1.Size = New System.Drawing.Size(381, 263)
        'LayoutControl2
        Me.LayoutControl2.AllowCustomization = False
        Me.LayoutControl2.Controls.Add(Me.btnActivate)
        Me.LayoutControl2.Controls.Add(Me.prgProgress)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup4
        Me.LayoutControl2.Size = New System.Drawing.Size(381, 263)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        'btnActivate
        Me.btnActivate.Location = New System.Drawing.Point(280, 67)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnActivate.Size = New System.Drawing.Size(93, 22)
        Me.btnActivate.StyleController = Me.LayoutControl2
        Me.btnActivate.TabIndex = 5
        Me.btnActivate.Text = "&Activate trial"
        'prgProgress
        Me.prgProgress.Location = New System.Drawing.Point(8, 45)
        Me.prgProgress.Name = "prgProgress"
        Me.prgProgress.Size = New System.Drawing.Size(365, 18)
        Me.prgProgress.StyleController = Me.LayoutControl2
        Me.prgProgress.TabIndex = 4
        'LayoutControlGroup4
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup5})
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(381, 263)
        Me.LayoutControlGroup4.TextVisible = False
        'LayoutControlGroup5
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem7, Me.LayoutControlItem16, Me.EmptySpaceItem8, Me.LayoutControlItem17})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "LayoutControlGroup5"
        Me.LayoutControlGroup5.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(381, 263)
        Me.LayoutControlGroup5.Text = "Activate"
        'EmptySpaceItem7
        Me.EmptySpaceItem7.AllowHotTrack = False
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(0, 64)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(369, 166)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        'LayoutControlItem16
        Me.LayoutControlItem16.Control = Me.prgProgress
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(369, 38)
        Me.LayoutControlItem16.Text = "Progress"
        Me.LayoutControlItem16.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(270, 13)
        'EmptySpaceItem8
        Me.EmptySpaceItem8.AllowHotTrack = False
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(0, 38)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(272, 26)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        'LayoutControlItem17
        Me.LayoutControlItem17.Control = Me.btnActivate
        Me.LayoutControlItem17.Location = New System.Drawing.Point(272, 38)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(97, 26)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        'NavigationPage2
        Me.NavigationPage2.Controls.Add(Me.LayoutControl3)
        Me.NavigationPage2.Name = "Full activation"
        Me.NavigationPage2.Size = New System.Drawing.Size(381, 263)
        'LayoutControl3
        Me.LayoutControl3.AllowCustomization = False
        Me.LayoutControl3.Controls.Add(Me.btnCreateRequest)
        Me.LayoutControl3.Controls.Add(Me.LabelControl8)
        Me.LayoutControl3.Controls.Add(Me.LabelControl7)
        Me.LayoutControl3.Controls.Add(Me.LabelControl6)
        Me.LayoutControl3.Controls.Add(Me.LabelControl5)
        Me.LayoutControl3.Controls.Add(Me.LabelControl4)
        Me.LayoutControl3.Controls.Add(Me.LabelControl3)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup6
        Me.LayoutControl3.Size = New System.Drawing.Size(381, 263)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        'btnCreateRequest
        Me.btnCreateRequest.Location = New System.Drawing.Point(255, 50)
        Me.btnCreateRequest.Name = "btnCreateRequest"
        Me.btnCreateRequest.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnCreateRequest.Size = New System.Drawing.Size(118, 22)
        Me.btnCreateRequest.StyleController = Me.LayoutControl3
        Me.btnCreateRequest.TabIndex = 7
        Me.btnCreateRequest.Text = "&Create request..."
        'LabelControl8
        Me.LabelControl8.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl8.Location = New System.Drawing.Point(8, 127)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(365, 26)
        Me.LabelControl8.StyleController = Me.LayoutControl3
        Me.LabelControl8.TabIndex = 6
        Me.LabelControl8.Text = "NOTE: This process sends an information e-mail to the support team," & Global.Microsoft.VisualBasic.Chr(13) & Global.Microsoft.VisualBasic.Chr(10) & "therefore you must have r" &
    "ecording turned on and your e-mail client launched in order to hasten the process"
        'LabelControl7
        Me.LabelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl7.Location = New System.Drawing.Point(8, 110)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(365, 13)
        Me.LabelControl7.StyleController = Me.LayoutControl3
        Me.LabelControl7.TabIndex = 6
        Me.LabelControl7.Text = "This software is using a full (Master) license."
        'LabelControl6
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl6.Location = New System.Drawing.Point(8, 80)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(365, 26)
        Me.LabelControl6.StyleController = Me.LayoutControl3
        Me.LabelControl6.TabIndex = 6
        Me.LabelControl6.Text = "Click on the Create Request Button for the 3rd Party software message to" & Global.Microsoft.VisualBasic.Chr(13) & Global.Microsoft.VisualBasic.Chr(10) & "drop the information " &
    "file on the support mailbox."
        'LabelControl5
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl5.Location = New System.Drawing.Point(8, 63)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(243, 13)
        Me.LabelControl5.StyleController = Me.LayoutControl3
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "However if you can't use an e-mail client:"
        'LabelControl4
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl4.Location = New System.Drawing.Point(8, 46)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(243, 13)
        Me.LabelControl4.StyleController = Me.LayoutControl3
        Me.LabelControl4.TabIndex = 5
        Me.LabelControl4.Text = "You may activate automatically within your software:"
        'LabelControl3
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl3.Location = New System.Drawing.Point(8, 29)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(365, 13)
        Me.LabelControl3.StyleController = Me.LayoutControl3
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "This software is using a trial license."
        'LayoutControlGroup6
        Me.LayoutControlGroup6.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup7})
        Me.LayoutControlGroup6.Name = "LayoutControlGroup6"
        Me.LayoutControlGroup6.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(381, 263)
        Me.LayoutControlGroup6.TextVisible = False
        'LayoutControlGroup7
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem23, Me.LayoutControlItem24, Me.LayoutControlItem22, Me.LayoutControlItem26})
        Me.LayoutControlGroup7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup7.Name = "LayoutControlGroup7"
        Me.LayoutControlGroup7.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(381, 263)
        Me.LayoutControlGroup7.Text = "Full activation"
        'LayoutControlItem19
        Me.LayoutControlItem19.Control = Me.LabelControl3
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(369, 17)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextVisible = False
        'LayoutControlItem20
        Me.LayoutControlItem20.Control = Me.LabelControl4
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(247, 17)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextVisible = False
        'LayoutControlItem21
        Me.LayoutControlItem21.Control = Me.LabelControl5
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(247, 17)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        'LayoutControlItem23
        Me.LayoutControlItem23.Control = Me.LabelControl6
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 51)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(369, 30)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        'LayoutControlItem24
        Me.LayoutControlItem24.Control = Me.LabelControl7
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 81)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(369, 17)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextVisible = False
        'LayoutControlItem22
        Me.LayoutControlItem22.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem22.Control = Me.btnCreateRequest
        Me.LayoutControlItem22.Location = New System.Drawing.Point(247, 17)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(122, 34)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextVisible = False
        'LayoutControlItem26
        Me.LayoutControlItem26.Control = Me.LabelControl8
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 98)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(369, 132)
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextVisible = False
        'btnAgreement
        Me.btnAgreement.ImageOptions.Image = CType(resources.GetObject("btnAgreement.ImageOptions.Image"), System.Drawing.Image)
        Me.btnAgreement.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnAgreement.Location = New System.Drawing.Point(355, 253)
        Me.btnAgreement.Name = "btnAgreement"
        Me.btnAgreement.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light
        Me.btnAgreement.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnAgreement.Size = New System.Drawing.Size(25, 24)
        Me.btnAgreement.StyleController = Me.LayoutControl1
        Me.btnAgreement.TabIndex = 16
        'chkAgreement
        Me.chkAgreement.Location = New System.Drawing.Point(82, 255)
        Me.chkAgreement.Name = "chkAgreement"
        Me.chkAgreement.Properties.AllowFocused = False
        Me.chkAgreement.Properties.Caption = "I accept your terms and conditions"
        Me.chkAgreement.Size = New System.Drawing.Size(269, 20)
        Me.chkAgreement.StyleController = Me.LayoutControl1
        Me.chkAgreement.TabIndex = 15
        'txt_5_Email
        Me.txt_5_Email.Location = New System.Drawing.Point(82, 229)
        Me.txt_5_Email.Name = "txt_5_Email"
        Me.txt_5_Email.Properties.NullValuePrompt = " i.e., support@mycompany.example"
        Me.txt_5_Email.Size = New System.Drawing.Size(298, 20)
        Me.txt_5_Email.StyleController = Me.LayoutControl1
        Me.txt_5_Email.TabIndex = 14
        'txt_4_Country
        Me.txt_4_Country.Location = New System.Drawing.Point(82, 205)
        Me.txt_4_Country.Name = "txt_4_Country"
        Me.txt_4_Country.Properties.AllowFocused = False
        EditorButtonImageOptions3.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions3.SvgImage = CType(resources.GetObject("EditorButtonImageOptions3.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txt_4_Country.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txt_4_Country.Properties.Items.AddRange(New Object() {"AFGHANISTAN", "ALBANIA", "ALGERIA", "ANDORRE", "ANGOLA", "ANTIGUA-and-BARBUDA", "ARGENTINA", "ARMENIA", "AUSTRALIA", "AUSTRIA", "AZERBAIJAN", "BAHAMAS", "BAHRAIN", "BANGLADESH", "BARBADOS", "BELARUS", "BELGIUM", "BELIZE", "BENIN", "BHUTAN", "BOLIVIA", "BOSNIA-and-HERZEGOVINA", "BOTSWANA", "BRAZIL", "BRUNEI-DARUSSALAM", "BULGARIA", "BURKINA-FASO", "BURUNDI", "CAMBODIA", "CAMEROON", "CANADA", "CAPE-VERDE", "CAYMAN-ISLANDS", "CENTRAL-AFRICA-REPUBLIC", "CHAD", "CHILE", "CHINA", "COLOMBIA", "COMOROS", "CONGO", "CONGO-DEM.-REP.", "COSTA-RICA", "CROATIA", "CUBA", "CYPRUS", "CZECH-REPUBLIC", "DANEMARK", "DJIBOUTI", "DOMINICA", "DOMINICAN-REPUBLIC", "ECUADOR", "EGYPT", "EL-SALVADOR", "EQUATORIAL-GUINEA", "ERITREA", "ESTONIE", "ETHIOPIA", "FAEROER-ISLANDS", "FIDJI", "FINLAND", "FRANCE", "GABON", "GAMBIA", "GEORGIA", "GERMANY", "GHANA", "GREECE", "GRENADA", "GUATEMALA", "GUINEA", "GUINEA-BISSAU", "GUYANA", "HAITI", "HONDURAS", "HONGKONG", "HUNGARY", "ICELAND", "INDIA", "INDONESIA", "IRAN", "IRAQ", "IRELAND", "ISRAEL", "ITALY", "JAMAICA", "JAPAN", "JORDAN", "KAZAKHSTAN", "KENYA", "KIRIBATI", "KUWAIT", "KYRGYZSTAN", "LAOS", "LATVIA", "LEBANON", "LESOTHO", "LIBERIA", "LIBYA", "LIECHTENSTEIN", "LITHUANIA", "LUXEMBOURG", "MADAGASCAR", "MALAYSIA", "MALAWI", "MALDIVES", "MALI", "MALTA", "MARSHALL-ISLANDS", "MARTINIQUE", "MAURITIUS", "MEXICO", "MICRONESIA", "MOLDAVIA", "MONACO", "MONGOLIA", "MONTENEGRO", "MOROCCO", "MOZAMBIQUE", "MYANMAR", "NAMIBIA", "NAURU", "NEPAL", "NETHERLANDS", "NEW-ZEALAND", "NICARAGUA", "NIGER", "NIGERIA", "NIUE", "NORFOLK-ISL.", "NORTHERN-MARIANA-ISL.", "NORWAY", "OMAN", "PAKISTAN", "PALAU", "PANAMA", "PAPUA-NEW-GUINEA", "PARAGUAY", "PERU", "PHILIPPINES", "POLAND", "PORTUGAL", "QATAR", "ROMANIA", "RUSSIA", "RWANDA", "SAINT-KITTS-AND-NEVIS", "SAINT-PIERRE-AND-MIQUELON", "SAINT-VINCENT-and-GRENADINES", "SAMOA", "SAN-MARINO", "SAO-TOME-and-PRINCIPE", "SAUDI-ARABIA", "SENEGAL", "SERBIA", "SEYCHELLES", "SIERRA-LEONE", "SINGAPORE", "SLOVAKIA", "SLOVENIA", "SOLOMON-ISLANDS", "SOMALIA", "SOUTH-AFRICA", "SPAIN", "SRI-LANKA", "ST-HELENA", "SUDAN", "SURINAM", "SWAZILAND", "SWEDEN", "SWITZERLAND", "SYRIA-ARAB-REPUBLIC", "TAJIKISTAN", "TANZANIA", "THAILAND", "TIMOR-LESTE", "TOGO", "TONGA", "TRINIDAD-and-TOBAGO", "TUNISIA", "TURKEY", "TURKMENISTAN", "TUVALU", "UGANDA", "UKRAINE", "UNITED-ARAB-EMIRATES", "UNITED-KINGDOM", "UNITED-STATES-OF-AMERICA", "URUGUAY", "UZBEKISTAN", "VANUATU", "VENEZUELA", "VIETNAM", "YEMEN", "ZAMBIA", "ZIMBABWE"})
        Me.txt_4_Country.Properties.NullValuePrompt = "Country"
        Me.txt_4_Country.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txt_4_Country.Size = New System.Drawing.Size(298, 20)
        Me.txt_4_Country.StyleController = Me.LayoutControl1
        Me.txt_4_Country.TabIndex = 13
        'txt_3_LastName
        Me.txt_3_LastName.Location = New System.Drawing.Point(279, 181)
        Me.txt_3_LastName.Name = "txt_3_LastName"
        Me.txt_3_LastName.Properties.NullValuePrompt = "Last name"
        Me.txt_3_LastName.Size = New System.Drawing.Size(101, 20)
        Me.txt_3_LastName.StyleController = Me.LayoutControl1
        Me.txt_3_LastName.TabIndex = 12
        'txt_2_FirstName
        Me.txt_2_FirstName.Location = New System.Drawing.Point(166, 181)
        Me.txt_2_FirstName.Name = "txt_2_FirstName"
        Me.txt_2_FirstName.Properties.NullValuePrompt = "First name(s)"
        Me.txt_2_FirstName.Size = New System.Drawing.Size(109, 20)
        Me.txt_2_FirstName.StyleController = Me.LayoutControl1
        Me.txt_2_FirstName.TabIndex = 11
        'txt_1_title
        Me.txt_1_title.Location = New System.Drawing.Point(82, 181)
        Me.txt_1_title.Name = "txt_1_title"
        Me.txt_1_title.Properties.AllowFocused = False
        EditorButtonImageOptions4.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions4.SvgImage = CType(resources.GetObject("EditorButtonImageOptions4.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions4.SvgImageSize = New System.Drawing.Size(12, 12)
        Me.txt_1_title.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txt_1_title.Properties.Items.AddRange(New Object() {"Mr.", "Ms.", "Mrs.", "My"})
        Me.txt_1_title.Properties.NullValuePrompt = "Title"
        Me.txt_1_title.Size = New System.Drawing.Size(80, 20)
        Me.txt_1_title.StyleController = Me.LayoutControl1
        Me.txt_1_title.TabIndex = 10
        'txt_0_Serial
        Me.txt_0_Serial.Location = New System.Drawing.Point(82, 153)
        Me.txt_0_Serial.Name = "txt_0_Serial"
        Me.txt_0_Serial.Properties.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        EditorButtonImageOptions5.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        EditorButtonImageOptions5.SvgImage = CType(resources.GetObject("EditorButtonImageOptions5.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        EditorButtonImageOptions5.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.txt_0_Serial.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "Import information from the clipboard", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txt_0_Serial.Properties.ContextImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.txt_0_Serial.Properties.NullValuePrompt = " From your license file, paste information from your reseller or request online."
        Me.txt_0_Serial.Size = New System.Drawing.Size(298, 24)
        Me.txt_0_Serial.StyleController = Me.LayoutControl1
        Me.txt_0_Serial.TabIndex = 9
        'rbOffline
        Me.rbOffline.Location = New System.Drawing.Point(197, 96)
        Me.rbOffline.Name = "rbOffline"
        Me.rbOffline.Properties.Caption = "Offline activation"
        Me.rbOffline.Properties.CheckBoxOptions.Style = DevExpress.XtraEditors.Controls.CheckBoxStyle.Radio
        Me.rbOffline.Properties.RadioGroupIndex = 1
        Me.rbOffline.Size = New System.Drawing.Size(183, 20)
        Me.rbOffline.StyleController = Me.LayoutControl1
        Me.rbOffline.TabIndex = 8
        Me.rbOffline.TabStop = False
        'rbOnline
        Me.rbOnline.Location = New System.Drawing.Point(11, 96)
        Me.rbOnline.Name = "rbOnline"
        Me.rbOnline.Properties.Caption = "Online activation"
        Me.rbOnline.Properties.CheckBoxOptions.Style = DevExpress.XtraEditors.Controls.CheckBoxStyle.Radio
        Me.rbOnline.Properties.RadioGroupIndex = 1
        Me.rbOnline.Size = New System.Drawing.Size(182, 20)
        Me.rbOnline.StyleController = Me.LayoutControl1
        Me.rbOnline.TabIndex = 7
        Me.rbOnline.TabStop = False
        'lblVersion
        Me.lblVersion.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblVersion.Location = New System.Drawing.Point(69, 42)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(321, 13)
        Me.lblVersion.StyleController = Me.LayoutControl1
        Me.lblVersion.TabIndex = 6
        Me.lblVersion.Text = "Version"
        'lblSoftware
        Me.lblSoftware.Appearance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblSoftware.Appearance.Options.UseFont = True
        Me.lblSoftware.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblSoftware.Location = New System.Drawing.Point(69, 20)
        Me.lblSoftware.Name = "lblSoftware"
        Me.lblSoftware.Size = New System.Drawing.Size(321, 18)
        Me.lblSoftware.StyleController = Me.LayoutControl1
        Me.lblSoftware.TabIndex = 5
        Me.lblSoftware.Text = "Product name"
        'pbLogo
        Me.pbLogo.Location = New System.Drawing.Point(5, 5)
        Me.pbLogo.MaximumSize = New System.Drawing.Size(60, 60)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(60, 60)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 4
        Me.pbLogo.TabStop = False
        'LayoutControlItem27
        Me.LayoutControlItem27.Control = Me.btnPaste
        Me.LayoutControlItem27.Location = New System.Drawing.Point(528, 549)
        Me.LayoutControlItem27.MaxSize = New System.Drawing.Size(130, 28)
        Me.LayoutControlItem27.MinSize = New System.Drawing.Size(130, 28)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(130, 28)
        Me.LayoutControlItem27.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem27.TextVisible = False
        'Root
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.EmptySpaceItem4, Me.EmptySpaceItem2, Me.LayoutControlGroup1, Me.LayoutControlGroup2, Me.EmptySpaceItem6, Me.LayoutControlGroup3, Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem25, Me.LayoutControlItem28})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.Root.Size = New System.Drawing.Size(761, 583)
        Me.Root.TextVisible = False
        'EmptySpaceItem1
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(389, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(366, 64)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        'LayoutControlItem1
        Me.LayoutControlItem1.Control = Me.pbLogo
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(64, 64)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(64, 64)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(64, 64)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        'LayoutControlItem2
        Me.LayoutControlItem2.Control = Me.lblSoftware
        Me.LayoutControlItem2.Location = New System.Drawing.Point(64, 15)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(325, 22)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(325, 22)
        Me.LayoutControlItem2.Name = "Product"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(325, 22)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        'LayoutControlItem3
        Me.LayoutControlItem3.Control = Me.lblVersion
        Me.LayoutControlItem3.Location = New System.Drawing.Point(64, 37)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 17)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(14, 17)
        Me.LayoutControlItem3.Name = "Version"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(325, 17)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        'EmptySpaceItem4
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(64, 54)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(325, 10)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        'EmptySpaceItem2
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(64, 0)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(325, 15)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        'LayoutControlGroup1
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem5})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 64)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(385, 57)
        Me.LayoutControlGroup1.Text = "Activation"
        'LayoutControlItem4
        Me.LayoutControlItem4.Control = Me.rbOnline
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(186, 24)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        'LayoutControlItem5
        Me.LayoutControlItem5.Control = Me.rbOffline
        Me.LayoutControlItem5.Location = New System.Drawing.Point(186, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(187, 24)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        'LayoutControlGroup2
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem18})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(385, 64)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(370, 485)
        Me.LayoutControlGroup2.Text = "Offers"
        'LayoutControlItem18
        Me.LayoutControlItem18.Control = Me.lstOffers
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(358, 452)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        'EmptySpaceItem6
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(75, 549)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(369, 28)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        'LayoutControlGroup3
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.LayoutControlItem13})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 121)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(385, 161)
        Me.LayoutControlGroup3.Text = "License request [product customization]"
        'LayoutControlItem6
        Me.LayoutControlItem6.Control = Me.txt_0_Serial
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(373, 28)
        Me.LayoutControlItem6.Text = "Serial nbr."
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(59, 13)
        'LayoutControlItem7
        Me.LayoutControlItem7.Control = Me.txt_1_title
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 28)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(155, 24)
        Me.LayoutControlItem7.Text = "Title / Name"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(59, 13)
        'LayoutControlItem8
        Me.LayoutControlItem8.Control = Me.txt_2_FirstName
        Me.LayoutControlItem8.Location = New System.Drawing.Point(155, 28)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(113, 24)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        'LayoutControlItem9
        Me.LayoutControlItem9.Control = Me.txt_3_LastName
        Me.LayoutControlItem9.Location = New System.Drawing.Point(268, 28)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(105, 24)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        'LayoutControlItem10
        Me.LayoutControlItem10.Control = Me.txt_4_Country
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 52)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(373, 24)
        Me.LayoutControlItem10.Text = "Country"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(59, 13)
        'LayoutControlItem11
        Me.LayoutControlItem11.Control = Me.txt_5_Email
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 76)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(373, 24)
        Me.LayoutControlItem11.Text = "Email"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(59, 13)
        'LayoutControlItem12
        Me.LayoutControlItem12.ContentVertAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlItem12.Control = Me.chkAgreement
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 100)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(344, 28)
        Me.LayoutControlItem12.Text = "Agreement"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(59, 13)
        'LayoutControlItem13
        Me.LayoutControlItem13.Control = Me.btnAgreement
        Me.LayoutControlItem13.Location = New System.Drawing.Point(344, 100)
        Me.LayoutControlItem13.MaxSize = New System.Drawing.Size(29, 28)
        Me.LayoutControlItem13.MinSize = New System.Drawing.Size(29, 28)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(29, 28)
        Me.LayoutControlItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        'LayoutControlItem14
        Me.LayoutControlItem14.Control = Me.NavigationFrame1
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 282)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(385, 267)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        'LayoutControlItem15
        Me.LayoutControlItem15.Control = Me.btnClose
        Me.LayoutControlItem15.Location = New System.Drawing.Point(658, 549)
        Me.LayoutControlItem15.MaxSize = New System.Drawing.Size(97, 28)
        Me.LayoutControlItem15.MinSize = New System.Drawing.Size(97, 28)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(97, 28)
        Me.LayoutControlItem15.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        'LayoutControlItem25
        Me.LayoutControlItem25.Control = Me.btnBrowse
        Me.LayoutControlItem25.Location = New System.Drawing.Point(444, 549)
        Me.LayoutControlItem25.MaxSize = New System.Drawing.Size(214, 28)
        Me.LayoutControlItem25.MinSize = New System.Drawing.Size(214, 28)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(214, 28)
        Me.LayoutControlItem25.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextVisible = False
        'LayoutControlItem28
        Me.LayoutControlItem28.Control = Me.btnHelp
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 549)
        Me.LayoutControlItem28.MaxSize = New System.Drawing.Size(75, 28)
        Me.LayoutControlItem28.MinSize = New System.Drawing.Size(75, 28)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(75, 28)
        Me.LayoutControlItem28.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextVisible = False
        'tmrCheck
        Me.tmrCheck.Enabled = True
        'tmrAuto
        Me.tmrAuto.Interval = 1000
        'frmActivate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(761, 583)
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(50, 50)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActivate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Activation"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.lstOffers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavigationFrame1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationFrame1.ResumeLayout(False)
        Me.NavigationPage1.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.prgProgress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationPage2.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAgreement.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_5_Email.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_4_Country.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_3_LastName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_2_FirstName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_1_title.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_0_Serial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbOnline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
