' Exposes the designer-visible settings of the AdvancedListView control and a few helpers over its
' grid. Most properties only read and write private fields of the class, so what they change
' depends on the code that reads those fields. The colour and view-style properties act directly
' on ExplorerView's appearance and options instead. Selection members read ExplorerView's selected
' row handles and wrap each row's column 1 text with its handle in an AdvancedListViewItem.
' HasCheckedItems and ClearItems work on the rows of the DataSource table.
#Region "Imports"
Imports FENTEDOR.BaseTools
Imports FENTEDOR.ToolBox
Imports FENTEDOR.Imaging
Imports System.Timers
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports System.IO
Imports System.Collections.ObjectModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.WinExplorer
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Alerter
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraGrid.Columns
Imports System.Management

#End Region

Partial Public Class AdvancedListView
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region "Components"
#End Region

#Region "Properties"

    ''' <summary>
    ''' Choose the activate mode of the explorer
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property ExplorerMode As ExplorerModes
        Get
            Return _explorerMode
        End Get
        Set(value As ExplorerModes)
            _explorerMode = value
        End Set
    End Property

    ''' <summary>
    ''' Set the entry point
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property HomePath As String
        Get
            ' Getter and setter share _currentFolder, so HomePath keeps no value of its own and
            ' reports whatever that field holds.
            Return _currentFolder
        End Get
        Set(value As String)
            _currentFolder = value
        End Set
    End Property

    Dim mDataSource As DataTable
    ''' <summary>
    ''' Datasource of AdvancedListView
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property DataSource As DataTable
        Get
            ' The getter returns _itemsTable, so every member below that reads DataSource works on
            ' that table.
            Return _itemsTable
        End Get
        Private Set(value As DataTable)
            mDataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Get path of current child node 
    ''' </summary>
    <Category("Advanced ListView")>
    Public ReadOnly Property CurrentPath() As String
        Get
            Return _currentPath
        End Get
    End Property

    ''' <summary>
    ''' Allow display hidden contents
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property ShowHidden As Boolean
        Get
            ' The value lives in _isFiltered and the property adds no checks of its own.
            Return _isFiltered
        End Get
        Set(value As Boolean)
            _isFiltered = value
        End Set
    End Property

    ''' <summary>
    ''' Specified whether display thumbnail or not
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property ShowThumbnail As Boolean
        Get
            ' Backed by _isBusy; assigning only stores the flag and triggers no reload here.
            Return _isBusy
        End Get
        Set(value As Boolean)
            _isBusy = value
        End Set
    End Property

    ''' <summary>
    ''' Allow action of default devcomponent menu 
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property ShowDefaultMenu As Boolean
        Get
            ' Backed by _isUpdating, with no logic beyond storing the flag.
            Return _isUpdating
        End Get
        Set(value As Boolean)
            _isUpdating = value
        End Set
    End Property

    ''' <summary>
    ''' Set custom menu of devcomponent
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property CustomDevMenu As DevExpress.XtraBars.PopupMenu
        Get
            Return _contextMenu
        End Get
        Set(value As DevExpress.XtraBars.PopupMenu)
            _contextMenu = value
        End Set
    End Property

    ''' <summary>
    ''' Set custom menu of basetool winform
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property CustomContextMenu As FENTEDOR.BaseTools.ContextMenuStrip
        Get
            Return _customContextMenu
        End Get
        Set(value As FENTEDOR.BaseTools.ContextMenuStrip)
            _customContextMenu = value
        End Set
    End Property

    ''' <summary>
    ''' Return the item selected, null in multiselections 
    ''' </summary>
    <Category("Advanced ListView")>
    Public ReadOnly Property SelectedItem As AdvancedListViewItem
        Get

            ' No selection and multiple selection both return Nothing, so callers that must tell
            ' them apart should check NumberOfSelection.
            If ExplorerView.SelectedRowsCount = 0 Then
                Return Nothing
            ElseIf ExplorerView.SelectedRowsCount = 1 Then
                ' With exactly one selected row, that selected row is used whatever row has focus.
                ' Column index 1 gives the item's text, and the selected row handle goes with it.
                Dim selectedHandle As Integer = ExplorerView.GetSelectedRows()(0)
                Dim itm As New AdvancedListViewItem(ExplorerView.GetDataRow(selectedHandle).Item(1).ToString, selectedHandle)
                Return itm
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Return a collection of all selected item 
    ''' </summary>
    <Category("Advanced ListView")>
    Public ReadOnly Property SelectedItems As Collection(Of AdvancedListViewItem)
        Get
            ' Returns Nothing rather than an empty collection when nothing is selected or the
            ' table has no rows; OrElse means DataSource is not read when no row is selected.
            If ExplorerView.SelectedRowsCount = 0 OrElse DataSource.Rows.Count = 0 Then Return Nothing
            Dim Collection As New Collection(Of AdvancedListViewItem)
            Dim arr As Integer() = ExplorerView.GetSelectedRows()
            For Each i As Integer In arr
                ' Items follow the order GetSelectedRows returns, each pairing column 1 text with
                ' its handle; for selected handles 4 and 7 the collection holds two items carrying
                ' 4 and 7.
                Collection.Add(New AdvancedListViewItem(ExplorerView.GetDataRow(i).Item(1).ToString, i))
            Next
            Return Collection
        End Get
    End Property

    ''' <summary>
    ''' Return the number of selected item 
    ''' </summary>
    <Category("Advanced ListView")>
    Public ReadOnly Property NumberOfSelection As Integer
        Get
            ' Reads the view's count directly, so it is 0 with no selection and needs no
            ' DataSource.
            Return ExplorerView.SelectedRowsCount
        End Get
    End Property

    ''' <summary>
    ''' Plain storage for the path; nothing in this file validates or opens it.
    ''' </summary>
    Dim mThumbnailDbPath As String
    <Category("Advanced ListView")>
    Public Property ThumbnailDbPath As String
        Get
            Return mThumbnailDbPath
        End Get
        Set(value As String)
            mThumbnailDbPath = value
        End Set
    End Property

    ''' <summary>
    ''' Specified if show folders or not
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property ShowFolders As Boolean
        Get
            ' Backed by _allowEdit; the setter only stores the flag.
            Return _allowEdit
        End Get
        Set(value As Boolean)
            _allowEdit = value
        End Set
    End Property

    ''' <summary>
    ''' Specified if show files or not
    ''' </summary>
    <Category("Advanced ListView")>
    Public Property ShowFiles As Boolean
        Get
            ' Backed by _allowDelete; the setter only stores the flag.
            Return _allowDelete
        End Get
        Set(value As Boolean)
            _allowDelete = value
        End Set
    End Property

    <Category("Advanced ListView")>
    Public Property ListViewBackColor As System.Nullable(Of System.Drawing.Color)
        Get
            ' The getter always wraps the current EmptySpace back colour, so it never returns
            ' Nothing, even after Nothing was assigned.
            Dim Col As New System.Nullable(Of System.Drawing.Color)(ExplorerView.Appearance.EmptySpace.BackColor)
            Return Col
        End Get
        Set(value As System.Nullable(Of System.Drawing.Color))
            If Not value.HasValue Then
                ' Assigning Nothing only switches off UseBackColor and leaves the stored colour in
                ' place, so the getter still reports the previous colour.
                ExplorerView.Appearance.EmptySpace.Options.UseBackColor = False
            Else
                ExplorerView.Appearance.EmptySpace.BackColor = value.Value
            End If

        End Set
    End Property

    <Category("Advanced ListView")>
    Public Property ListViewForeColor As System.Nullable(Of System.Drawing.Color)
        Get
            Dim Col As New System.Nullable(Of System.Drawing.Color)(ExplorerView.Appearance.ItemNormal.ForeColor)
            Return Col
        End Get
        Set(value As System.Nullable(Of System.Drawing.Color))
            If Not value.HasValue Then
                ' Same pattern as the back colour: Nothing turns off UseForeColor without clearing
                ' the colour the getter returns.
                ExplorerView.Appearance.ItemNormal.Options.UseForeColor = False
            Else
                ExplorerView.Appearance.ItemNormal.ForeColor = value.Value
            End If
        End Set
    End Property
    <Category("Advanced ListView")>
    Public Property ExploreFolders As Boolean
        Get
            ' Backed by _allowDrop; the property only stores the flag.
            Return _allowDrop
        End Get
        Set(value As Boolean)
            _allowDrop = value
        End Set
    End Property

    <Category("Advanced ListView")>
    Public Property ViewMode As WinExplorerViewStyle
        Get
            Return ExplorerView.OptionsView.Style
        End Get
        Set(value As WinExplorerViewStyle)
            ' Assigning the style already in use does nothing, so SetView runs only on a real
            ' change, and only after Style already holds the new value.
            If value <> ExplorerView.OptionsView.Style Then
                ExplorerView.OptionsView.Style = value
                SetView(value, False)
            End If

        End Set
    End Property

#End Region

#Region "Events"

#End Region

#Region "Functions"


    ''' <summary>
    ''' Check if there is any checked item
    ''' </summary>
    Public Function HasCheckedItems() As Boolean
        ' A missing table counts as having no checked items.
        If DataSource Is Nothing Then Return False
        ' Scans rows in order and returns at the first row whose column 3 converts to True; an
        ' empty table falls through to False.
        For i As Integer = 0 To DataSource.Rows.Count - 1
            If CBool(DataSource.Rows(i).Item(3)) = True Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Clear all items
    ''' </summary>
    Public Sub ClearItems()
        If DataSource IsNot Nothing Then
            ' Only the rows are removed; the table and its columns stay, so new rows can be added
            ' to the same DataSource.
            DataSource.Rows.Clear()
        End If
        ' _currentPaths becomes an empty array rather than Nothing, so looping over it afterwards
        ' runs zero times.
        _currentPaths = New String() {}
        ' RefreshDataSource makes MainGrid redraw from the now empty table; without it the grid
        ' could keep showing the old rows.
        MainGrid.RefreshDataSource()
    End Sub

#End Region

End Class
