Partial Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvancedListView))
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
        Me.MainGrid = New DevExpress.XtraGrid.GridControl()
        Me.ExplorerView = New DevExpress.XtraGrid.Views.WinExplorer.WinExplorerView()
        Me.clmName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmPath = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me._components)
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.bmTasks = New DevExpress.XtraBars.BarManager(Me._components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.mnuViewMode = New DevExpress.XtraBars.BarSubItem()
        Me.chkList = New DevExpress.XtraBars.BarCheckItem()
        Me.chkContent = New DevExpress.XtraBars.BarCheckItem()
        Me.chkTile = New DevExpress.XtraBars.BarCheckItem()
        Me.chkSmall = New DevExpress.XtraBars.BarCheckItem()
        Me.chkMedium = New DevExpress.XtraBars.BarCheckItem()
        Me.chkLarge = New DevExpress.XtraBars.BarCheckItem()
        Me.chkExtraLarge = New DevExpress.XtraBars.BarCheckItem()
        Me.bbiOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiOpenWith = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiRunAsAdmin = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiCopyPath = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiOpenPath = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuShowHide = New DevExpress.XtraBars.BarSubItem()
        Me.bbiShowItem = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiHideItem = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiShowHiddenItems = New DevExpress.XtraBars.BarCheckItem()
        Me.bbiTools = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.mnuMoveToWindow = New DevExpress.XtraBars.BarSubItem()
        Me.mnuNewFolder = New DevExpress.XtraBars.BarSubItem()
        Me.bbiNewFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.bbibatchNewFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAdvancedNewFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiApplyFolderStructure = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiSaveFolderStructure = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiDeleteFromPC = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiProperties = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAddToBasket = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuSelect = New DevExpress.XtraBars.BarSubItem()
        Me.bbiSelectAll = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiSelectInverse = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiClearSelection = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAddItem = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiRemoveItem = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiCut = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiCopy = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiRename = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiCopyContent = New DevExpress.XtraBars.BarButtonItem()
        Me.DataSet1 = New System.Data.DataSet()
        Me.popMenuEdoWindow = New DevExpress.XtraBars.PopupMenu(Me._components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.acAlert = New DevExpress.XtraBars.Alerter.AlertControl(Me._components)
        Me.popQuickLaunch = New DevExpress.XtraBars.PopupMenu(Me._components)
        Me.popLibrary = New DevExpress.XtraBars.PopupMenu(Me._components)
        Me.popDesktop = New DevExpress.XtraBars.PopupMenu(Me._components)
        Me.popSearch = New DevExpress.XtraBars.PopupMenu(Me._components)
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bmTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popMenuEdoWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popQuickLaunch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popLibrary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popDesktop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainGrid
        '
        Me.MainGrid.Location = New System.Drawing.Point(2, 2)
        Me.MainGrid.MainView = Me.ExplorerView
        Me.MainGrid.Name = "dgv00"
        Me.MainGrid.Size = New System.Drawing.Size(768, 528)
        Me.MainGrid.TabIndex = 0
        Me.MainGrid.ToolTipController = Me.ToolTipController1
        Me.MainGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ExplorerView})
        '
        'ExplorerView
        '
        Me.ExplorerView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clmName, Me.clmPath, Me.clmSelect})
        Me.ExplorerView.ColumnSet.CheckBoxColumn = Me.clmSelect
        Me.ExplorerView.ColumnSet.DescriptionColumn = Me.clmPath
        Me.ExplorerView.ColumnSet.TextColumn = Me.clmName
        Me.ExplorerView.GridControl = Me.MainGrid
        Me.ExplorerView.Name = "dgv01"
        Me.ExplorerView.OptionsBehavior.Editable = False
        Me.ExplorerView.OptionsImageLoad.AsyncLoad = True
        Me.ExplorerView.OptionsImageLoad.LoadThumbnailImagesFromDataSource = False
        Me.ExplorerView.OptionsView.ShowCheckBoxes = True
        Me.ExplorerView.OptionsView.Style = DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Medium
        '
        'clmName
        '
        Me.clmName.Caption = "Name"
        Me.clmName.Name = "clmName"
        Me.clmName.Visible = True
        Me.clmName.VisibleIndex = 0
        '
        'clmPath
        '
        Me.clmPath.Caption = "Path > Type > Caption"
        Me.clmPath.Name = "clmPath"
        Me.clmPath.OptionsFilter.AllowAutoFilter = False
        Me.clmPath.OptionsFilter.AllowFilter = False
        Me.clmPath.Visible = True
        Me.clmPath.VisibleIndex = 0
        '
        'clmSelect
        '
        Me.clmSelect.Caption = "Selection"
        Me.clmSelect.Name = "clmSelect"
        Me.clmSelect.Visible = True
        Me.clmSelect.VisibleIndex = 0
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = True
        Me.LayoutControl1.Controls.Add(Me.MainGrid)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(772, 532)
        Me.LayoutControl1.TabIndex = 1
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(772, 532)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.MainGrid
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(772, 532)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'bmTasks
        '
        Me.bmTasks.DockControls.Add(Me.barDockControlTop)
        Me.bmTasks.DockControls.Add(Me.barDockControlBottom)
        Me.bmTasks.DockControls.Add(Me.barDockControlLeft)
        Me.bmTasks.DockControls.Add(Me.barDockControlRight)
        Me.bmTasks.Form = Me
        Me.bmTasks.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mnuViewMode, Me.chkList, Me.chkContent, Me.chkTile, Me.chkSmall, Me.chkMedium, Me.chkLarge, Me.chkExtraLarge, Me.bbiOpen, Me.bbiOpenWith, Me.bbiRunAsAdmin, Me.bbiCopyPath, Me.bbiOpenPath, Me.mnuShowHide, Me.bbiShowItem, Me.bbiHideItem, Me.bbiShowHiddenItems, Me.bbiTools, Me.mnuMoveToWindow, Me.mnuNewFolder, Me.bbiNewFolder, Me.bbibatchNewFolder, Me.bbiAdvancedNewFolder, Me.bbiApplyFolderStructure, Me.bbiSaveFolderStructure, Me.bbiDeleteFromPC, Me.bbiProperties, Me.bbiAddToBasket, Me.mnuSelect, Me.bbiSelectAll, Me.bbiSelectInverse, Me.bbiClearSelection, Me.bbiAddItem, Me.bbiRemoveItem, Me.bbiCut, Me.bbiCopy, Me.bbiRefresh, Me.bbiRename, Me.bbiCopyContent})
        Me.bmTasks.MaxItemId = 48
        Me.bmTasks.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.bmTasks
        Me.barDockControlTop.Size = New System.Drawing.Size(772, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 532)
        Me.barDockControlBottom.Manager = Me.bmTasks
        Me.barDockControlBottom.Size = New System.Drawing.Size(772, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.bmTasks
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 532)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(772, 0)
        Me.barDockControlRight.Manager = Me.bmTasks
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 532)
        '
        'mnuViewMode
        '
        Me.mnuViewMode.Caption = "View"
        Me.mnuViewMode.Id = 0
        Me.mnuViewMode.ImageOptions.Image = CType(resources.GetObject("mnuViewMode.ImageOptions.Image"), System.Drawing.Image)
        Me.mnuViewMode.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.chkList), New DevExpress.XtraBars.LinkPersistInfo(Me.chkContent), New DevExpress.XtraBars.LinkPersistInfo(Me.chkTile), New DevExpress.XtraBars.LinkPersistInfo(Me.chkSmall), New DevExpress.XtraBars.LinkPersistInfo(Me.chkMedium), New DevExpress.XtraBars.LinkPersistInfo(Me.chkLarge), New DevExpress.XtraBars.LinkPersistInfo(Me.chkExtraLarge)})
        Me.mnuViewMode.Name = "mnuViewMode"
        '
        'chkList
        '
        Me.chkList.Caption = "List"
        Me.chkList.GroupIndex = 1
        Me.chkList.Id = 9
        Me.chkList.Name = "chkList"
        '
        'chkContent
        '
        Me.chkContent.Caption = "Content"
        Me.chkContent.GroupIndex = 1
        Me.chkContent.Id = 10
        Me.chkContent.Name = "chkContent"
        '
        'chkTile
        '
        Me.chkTile.Caption = "Tile"
        Me.chkTile.GroupIndex = 1
        Me.chkTile.Id = 11
        Me.chkTile.Name = "chkTile"
        '
        'chkSmall
        '
        Me.chkSmall.Caption = "Small icons"
        Me.chkSmall.GroupIndex = 1
        Me.chkSmall.Id = 12
        Me.chkSmall.Name = "chkSmall"
        '
        'chkMedium
        '
        Me.chkMedium.BindableChecked = True
        Me.chkMedium.Caption = "Medium icons"
        Me.chkMedium.Checked = True
        Me.chkMedium.GroupIndex = 1
        Me.chkMedium.Id = 13
        Me.chkMedium.Name = "chkMedium"
        '
        'chkLarge
        '
        Me.chkLarge.Caption = "Large icons"
        Me.chkLarge.GroupIndex = 1
        Me.chkLarge.Id = 14
        Me.chkLarge.Name = "chkLarge"
        '
        'chkExtraLarge
        '
        Me.chkExtraLarge.Caption = "Extra large icons"
        Me.chkExtraLarge.GroupIndex = 1
        Me.chkExtraLarge.Id = 15
        Me.chkExtraLarge.Name = "chkExtraLarge"
        '
        'bbiOpen
        '
        Me.bbiOpen.Caption = "Open"
        Me.bbiOpen.Id = 16
        Me.bbiOpen.Name = "bbiOpen"
        '
        'bbiOpenWith
        '
        Me.bbiOpenWith.Caption = "Open With"
        Me.bbiOpenWith.Id = 17
        Me.bbiOpenWith.ImageOptions.Image = CType(resources.GetObject("bbiOpenWith.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiOpenWith.Name = "bbiOpenWith"
        '
        'bbiRunAsAdmin
        '
        Me.bbiRunAsAdmin.Caption = "Run as administrator"
        Me.bbiRunAsAdmin.Id = 18
        Me.bbiRunAsAdmin.ImageOptions.Image = CType(resources.GetObject("bbiRunAsAdmin.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiRunAsAdmin.Name = "bbiRunAsAdmin"
        '
        'bbiCopyPath
        '
        Me.bbiCopyPath.Caption = "Copy Path"
        Me.bbiCopyPath.Id = 19
        Me.bbiCopyPath.ImageOptions.Image = CType(resources.GetObject("bbiCopyPath.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiCopyPath.Name = "bbiCopyPath"
        '
        'bbiOpenPath
        '
        Me.bbiOpenPath.Caption = "Open Path"
        Me.bbiOpenPath.Id = 20
        Me.bbiOpenPath.ImageOptions.Image = CType(resources.GetObject("bbiOpenPath.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiOpenPath.Name = "bbiOpenPath"
        '
        'mnuShowHide
        '
        Me.mnuShowHide.Caption = "Show / Hide"
        Me.mnuShowHide.Id = 22
        Me.mnuShowHide.ImageOptions.Image = CType(resources.GetObject("mnuShowHide.ImageOptions.Image"), System.Drawing.Image)
        Me.mnuShowHide.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowItem), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiHideItem)})
        Me.mnuShowHide.Name = "mnuShowHide"
        '
        'bbiShowItem
        '
        Me.bbiShowItem.Caption = "Show"
        Me.bbiShowItem.Id = 23
        Me.bbiShowItem.ImageOptions.Image = CType(resources.GetObject("bbiShowItem.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiShowItem.Name = "bbiShowItem"
        '
        'bbiHideItem
        '
        Me.bbiHideItem.Caption = "Hide"
        Me.bbiHideItem.Id = 24
        Me.bbiHideItem.ImageOptions.Image = CType(resources.GetObject("bbiHideItem.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiHideItem.Name = "bbiHideItem"
        '
        'bbiShowHiddenItems
        '
        Me.bbiShowHiddenItems.Caption = "Show hidden items"
        Me.bbiShowHiddenItems.Id = 25
        Me.bbiShowHiddenItems.Name = "bbiShowHiddenItems"
        '
        'bbiTools
        '
        Me.bbiTools.CaptionToEditorIndent = 0
        Me.bbiTools.Edit = Me.RepositoryItemButtonEdit1
        Me.bbiTools.EditHeight = 30
        Me.bbiTools.EditWidth = 165
        Me.bbiTools.Id = 26
        Me.bbiTools.ItemAppearance.Normal.BackColor = System.Drawing.Color.Transparent
        Me.bbiTools.ItemAppearance.Normal.Options.UseBackColor = True
        Me.bbiTools.MinWidth = 165
        Me.bbiTools.Name = "bbiTools"
        Me.bbiTools.Size = New System.Drawing.Size(165, 0)
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AllowFocused = False
        Me.RepositoryItemButtonEdit1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RepositoryItemButtonEdit1.Appearance.Options.UseBackColor = True
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        EditorButtonImageOptions3.Image = CType(resources.GetObject("EditorButtonImageOptions3.Image"), System.Drawing.Image)
        EditorButtonImageOptions4.Image = CType(resources.GetObject("EditorButtonImageOptions4.Image"), System.Drawing.Image)
        EditorButtonImageOptions5.Image = CType(resources.GetObject("EditorButtonImageOptions5.Image"), System.Drawing.Image)
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "New", 30, True, True, True, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "New", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Refresh", 30, True, True, True, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "Refresh", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "OCR", 30, True, True, True, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "OCR", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Copy", 30, True, True, True, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "Copy", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Cut", 30, True, True, True, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "Cut", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'mnuMoveToWindow
        '
        Me.mnuMoveToWindow.Caption = "Move to Window"
        Me.mnuMoveToWindow.Id = 27
        Me.mnuMoveToWindow.ImageOptions.Image = CType(resources.GetObject("mnuMoveToWindow.ImageOptions.Image"), System.Drawing.Image)
        Me.mnuMoveToWindow.Name = "mnuMoveToWindow"
        '
        'mnuNewFolder
        '
        Me.mnuNewFolder.Caption = "New"
        Me.mnuNewFolder.Id = 28
        Me.mnuNewFolder.ImageOptions.Image = CType(resources.GetObject("mnuNewFolder.ImageOptions.Image"), System.Drawing.Image)
        Me.mnuNewFolder.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiNewFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.bbibatchNewFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAdvancedNewFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiApplyFolderStructure, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSaveFolderStructure)})
        Me.mnuNewFolder.Name = "mnuNewFolder"
        '
        'bbiNewFolder
        '
        Me.bbiNewFolder.Caption = "New"
        Me.bbiNewFolder.Id = 29
        Me.bbiNewFolder.ImageOptions.Image = CType(resources.GetObject("bbiNewFolder.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiNewFolder.Name = "bbiNewFolder"
        '
        'bbibatchNewFolder
        '
        Me.bbibatchNewFolder.Caption = "New Batch Folders"
        Me.bbibatchNewFolder.Id = 30
        Me.bbibatchNewFolder.ImageOptions.Image = CType(resources.GetObject("bbibatchNewFolder.ImageOptions.Image"), System.Drawing.Image)
        Me.bbibatchNewFolder.Name = "bbibatchNewFolder"
        '
        'bbiAdvancedNewFolder
        '
        Me.bbiAdvancedNewFolder.Caption = "Advanced Batch Folders"
        Me.bbiAdvancedNewFolder.Id = 31
        Me.bbiAdvancedNewFolder.ImageOptions.Image = CType(resources.GetObject("bbiAdvancedNewFolder.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiAdvancedNewFolder.Name = "bbiAdvancedNewFolder"
        '
        'bbiApplyFolderStructure
        '
        Me.bbiApplyFolderStructure.Caption = "Apply Batch Folder"
        Me.bbiApplyFolderStructure.Id = 32
        Me.bbiApplyFolderStructure.ImageOptions.Image = CType(resources.GetObject("bbiApplyFolderStructure.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiApplyFolderStructure.Name = "bbiApplyFolderStructure"
        '
        'bbiSaveFolderStructure
        '
        Me.bbiSaveFolderStructure.Caption = "Save Folder Structure"
        Me.bbiSaveFolderStructure.Id = 33
        Me.bbiSaveFolderStructure.ImageOptions.Image = CType(resources.GetObject("bbiSaveFolderStructure.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiSaveFolderStructure.Name = "bbiSaveFolderStructure"
        '
        'bbiDeleteFromPC
        '
        Me.bbiDeleteFromPC.Caption = "Delete from PC"
        Me.bbiDeleteFromPC.Id = 34
        Me.bbiDeleteFromPC.ImageOptions.Image = CType(resources.GetObject("bbiDeleteFromPC.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiDeleteFromPC.Name = "bbiDeleteFromPC"
        '
        'bbiProperties
        '
        Me.bbiProperties.Caption = "Properties"
        Me.bbiProperties.Id = 35
        Me.bbiProperties.ImageOptions.Image = CType(resources.GetObject("bbiProperties.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiProperties.Name = "bbiProperties"
        '
        'bbiAddToBasket
        '
        Me.bbiAddToBasket.Caption = "Add to Basket"
        Me.bbiAddToBasket.Id = 36
        Me.bbiAddToBasket.ImageOptions.Image = CType(resources.GetObject("bbiAddToBasket.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiAddToBasket.Name = "bbiAddToBasket"
        '
        'mnuSelect
        '
        Me.mnuSelect.Caption = "Select"
        Me.mnuSelect.Id = 37
        Me.mnuSelect.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.mnuSelect.ImageOptions.Image = CType(resources.GetObject("mnuSelect.ImageOptions.Image"), System.Drawing.Image)
        Me.mnuSelect.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSelectAll), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSelectInverse), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiClearSelection)})
        Me.mnuSelect.Name = "mnuSelect"
        '
        'bbiSelectAll
        '
        Me.bbiSelectAll.Caption = "Select All"
        Me.bbiSelectAll.Id = 38
        Me.bbiSelectAll.ImageOptions.Image = CType(resources.GetObject("bbiSelectAll.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiSelectAll.Name = "bbiSelectAll"
        '
        'bbiSelectInverse
        '
        Me.bbiSelectInverse.Caption = "Invert Selection"
        Me.bbiSelectInverse.Id = 39
        Me.bbiSelectInverse.ImageOptions.Image = CType(resources.GetObject("bbiSelectInverse.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiSelectInverse.Name = "bbiSelectInverse"
        '
        'bbiClearSelection
        '
        Me.bbiClearSelection.Caption = "Clear selection"
        Me.bbiClearSelection.Id = 40
        Me.bbiClearSelection.ImageOptions.Image = CType(resources.GetObject("bbiClearSelection.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiClearSelection.Name = "bbiClearSelection"
        '
        'bbiAddItem
        '
        Me.bbiAddItem.Caption = "Add Item"
        Me.bbiAddItem.Id = 41
        Me.bbiAddItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.bbiAddItem.ImageOptions.Image = CType(resources.GetObject("bbiAddItem.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiAddItem.Name = "bbiAddItem"
        '
        'bbiRemoveItem
        '
        Me.bbiRemoveItem.Caption = "Remove"
        Me.bbiRemoveItem.Id = 42
        Me.bbiRemoveItem.ImageOptions.Image = CType(resources.GetObject("bbiRemoveItem.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiRemoveItem.Name = "bbiRemoveItem"
        '
        'bbiCut
        '
        Me.bbiCut.Caption = "Cut"
        Me.bbiCut.Id = 43
        Me.bbiCut.ImageOptions.Image = CType(resources.GetObject("bbiCut.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiCut.Name = "bbiCut"
        '
        'bbiCopy
        '
        Me.bbiCopy.Caption = "Copy"
        Me.bbiCopy.Id = 44
        Me.bbiCopy.ImageOptions.Image = CType(resources.GetObject("bbiCopy.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiCopy.Name = "bbiCopy"
        '
        'bbiRefresh
        '
        Me.bbiRefresh.Caption = "Refresh"
        Me.bbiRefresh.Id = 45
        Me.bbiRefresh.ImageOptions.Image = CType(resources.GetObject("bbiRefresh.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiRefresh.Name = "bbiRefresh"
        '
        'bbiRename
        '
        Me.bbiRename.Caption = "Rename"
        Me.bbiRename.Id = 46
        Me.bbiRename.ImageOptions.Image = CType(resources.GetObject("bbiRename.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiRename.Name = "bbiRename"
        '
        'bbiCopyContent
        '
        Me.bbiCopyContent.Caption = "Copy Content"
        Me.bbiCopyContent.Id = 47
        Me.bbiCopyContent.ImageOptions.Image = CType(resources.GetObject("bbiCopyContent.ImageOptions.Image"), System.Drawing.Image)
        Me.bbiCopyContent.Name = "bbiCopyContent"
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        '
        'popMenuEdoWindow
        '
        Me.popMenuEdoWindow.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenWith), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopyPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiDeleteFromPC), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuSelect, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiProperties), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuViewMode)})
        Me.popMenuEdoWindow.Manager = Me.bmTasks
        Me.popMenuEdoWindow.MinWidth = 250
        Me.popMenuEdoWindow.Name = "popMenuEdoWindow"
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAdvancedNewFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiApplyFolderStructure), New DevExpress.XtraBars.LinkPersistInfo(Me.bbibatchNewFolder)})
        Me.Bar1.Text = "Custom"
        '
        'popQuickLaunch
        '
        Me.popQuickLaunch.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAddItem), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiRemoveItem), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopyPath, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowHiddenItems, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuShowHide), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuViewMode, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiProperties)})
        Me.popQuickLaunch.Manager = Me.bmTasks
        Me.popQuickLaunch.Name = "popQuickLaunch"
        '
        'popLibrary
        '
        Me.popLibrary.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAddItem), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiRemoveItem, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopyPath, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowHiddenItems, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuShowHide), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiRefresh, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuViewMode), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiProperties)})
        Me.popLibrary.Manager = Me.bmTasks
        Me.popLibrary.Name = "popLibrary"
        '
        'popDesktop
        '
        Me.popDesktop.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiTools), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenWith), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopyPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopyContent), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiRename, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiDeleteFromPC), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowHiddenItems, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuShowHide), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuSelect, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuViewMode), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiProperties)})
        Me.popDesktop.Manager = Me.bmTasks
        Me.popDesktop.Name = "popDesktop"
        '
        'popSearch
        '
        Me.popSearch.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenWith), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopyPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpenPath), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCut, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCopyContent), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiDeleteFromPC), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowHiddenItems, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuShowHide), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuViewMode), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiProperties, True)})
        Me.popSearch.Manager = Me.bmTasks
        Me.popSearch.Name = "popSearch"
        '
        'AdvancedListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "AdvancedListView"
        Me.Size = New System.Drawing.Size(772, 532)
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bmTasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.popMenuEdoWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.popQuickLaunch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.popLibrary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.popDesktop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.popSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
