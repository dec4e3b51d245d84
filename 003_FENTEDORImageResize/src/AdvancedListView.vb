' Declares the pieces of a DevExpress user control: its toolbar and popup menus, an alert control,
' a tooltip controller, a grid selection column, public events, and private state for paths,
' files, extensions, a SQLite connection and busy/filter flags. Dispose releases the designer's
' component container before handing off to the base control. The bar items, menus and column are
' fields that handlers and initialization code in the rest of the partial class work with.
Imports System.ComponentModel
Imports System.Management
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.WinExplorer
Imports Magick
Imports FENTEDOR.BaseTools
Imports FENTEDOR.DataBase
Imports FENTEDOR.IndexEngine
Imports System.Data.SQLite
Imports FENTEDOR.ImageTools

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit Dispose call, when disposing is True;
        ' on the finalizer path they are left alone. A control created without designer components
        ' leaves this Nothing, so the check skips it.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' This runs whether or not the container existed, so the base control always frees its own
        ' resources, and it runs after the child components are gone.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and assigning a new instance moves
    ''' those handlers to it automatically.
    ''' </summary>
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents bbiAddToBasket As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuSelect As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiSelectAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiSelectInverse As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiClearSelection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiAddItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiRemoveItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents acAlert As DevExpress.XtraBars.Alerter.AlertControl
    Friend WithEvents popQuickLaunch As DevExpress.XtraBars.PopupMenu
    Friend WithEvents popLibrary As DevExpress.XtraBars.PopupMenu
    Friend WithEvents popDesktop As DevExpress.XtraBars.PopupMenu
    Friend WithEvents bbiCut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiCopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents popSearch As DevExpress.XtraBars.PopupMenu
    Friend WithEvents bbiRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents bbiRename As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiCopyContent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents clmSelect As DevExpress.XtraGrid.Columns.GridColumn

    Public IsLoadin As Boolean

    Private _currentPaths() As String
    Private _explorerMode As ExplorerModes

    Private _currentFolder As String
    Private dtFiles As DataTable

    Private _currentPath As String

    Private _isFiltered As Boolean
    Private _isBusy As Boolean
    Private _isUpdating As Boolean

#Region "initialization"

    Dim _contextMenu As PopupMenu
    Dim _customContextMenu As FENTEDOR.BaseTools.ContextMenuStrip
    Private NewItemPreviousSelection As String
    Private _allowEdit As Boolean
    Private _allowDelete As Boolean
    Private _allowDrop As Boolean

    ''' <summary>
    ''' Listeners subscribe to these events; each handler delegate type fixes the arguments that
    ''' subscribers receive.
    ''' </summary>
    Public Event ContextMenuCommand As ContextMenuCommandEventHandler
    Public Event ContextMenuBeforePopup As ContextMenuBeforePopupEventHandler
    Public Event SelectionChanged As SelectionChangedEventHandler
    Public Event ViewStyleChanges As ViewStyleChangesEventHandler

#End Region

#Region "Properties"

    Private _selectedFiles() As String
    Private _extensions() As String
    Private _databaseConnection As SQLite.SQLiteConnection
#End Region

End Class
