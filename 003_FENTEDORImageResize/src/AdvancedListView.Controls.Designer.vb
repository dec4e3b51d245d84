Imports FENTEDOR.ImageTools
Partial Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents MainGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents ExplorerView As DevExpress.XtraGrid.Views.WinExplorer.WinExplorerView
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents clmName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmPath As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents popMenuEdoWindow As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuViewMode As DevExpress.XtraBars.BarSubItem
    Friend WithEvents chkList As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkContent As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkTile As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkSmall As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkMedium As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkLarge As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents chkExtraLarge As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bmTasks As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents bbiOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiOpenWith As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiRunAsAdmin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiCopyPath As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiOpenPath As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuShowHide As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiShowItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiHideItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiShowHiddenItems As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bbiTools As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents mnuNewFolder As DevExpress.XtraBars.BarSubItem
    Friend WithEvents mnuMoveToWindow As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiNewFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbibatchNewFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiAdvancedNewFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiApplyFolderStructure As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiSaveFolderStructure As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiDeleteFromPC As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiProperties As DevExpress.XtraBars.BarButtonItem
End Class
