' Watches the file trees of fixed drives and records each reported file change in Items, raising
' ItemAdded for every entry. Start builds one FileSystemWatcher per fixed drive root, all wired to
' the same four handlers. It then starts a WMI query whose disk-drive creation and deletion events
' call ObjectAdded or ObjectRemoved, which add watchers for new drive roots or dispose those whose
' root has gone. Each file event passes its Raise flag check and goes to AddItem, which waits
' before appending a SingleFile and raising ItemAdded. Stop stops the WMI watcher and then
' disposes the file watchers.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Management

<Serializable>
<ToolboxBitmap(GetType(MySystemWatcher), "FileSystemWatcher_16x.png")>
Public Class MySystemWatcher
    Inherits Component
#Region "Parameter"

    ''' <summary>
    ''' Wildcard filter given to each FileSystemWatcher; "*" matches every file name. It is read
    ''' only when a watcher is created, so a later change affects only watchers made afterwards.
    ''' </summary>
    Private _Extension As String = "*"
    Private _Items As New List(Of SingleFile)() With {.Capacity = 0}
    ''' <summary>
    ''' The four Raise flags are read by the matching handlers each time an event fires, so toggling
    ''' one takes effect at once on every existing watcher.
    ''' </summary>
    Private _RaiseDeleteEvent As Boolean = True
    Private _RaiseRenameEvent As Boolean = True
    Private _RaiseCreateEvent As Boolean = True
    Private _RaiseChangeEvent As Boolean = True
#End Region 'Parameter
#Region "Properties"
    ''' <summary>
    ''' One entry per watched drive root; Start and AddWatcher add to it, ObjectRemoved removes from
    ''' it, and ObjectAdded compares its paths with current drive roots to avoid duplicate watchers.
    ''' </summary>
    Private _watchers As New List(Of FileSystemWatcher) With {.Capacity = 0}
    ' Sub Start Watcher
    Public Sub Start()
        Dim drives As ReadOnlyCollection(Of DriveInfo) = My.Computer.FileSystem.Drives
        For i As Integer = 0 To drives.Count - 1
            ' The Try sits inside the loop, so a drive that cannot be inspected or watched is
            ' skipped and the remaining drives still get watchers.
            Try
                If drives.Item(i).DriveType = DriveType.Fixed Then
                    'create a watcher object for each drive
                    Dim watcher As New FileSystemWatcher()
                    With watcher
                        .IncludeSubdirectories = True
                        ' RootDirectory.FullName yields a root such as "C:\", the same form
                        ' ObjectAdded and ObjectRemoved later compare watcher paths against.
                        .Path = drives.Item(i).RootDirectory.FullName
                        .EnableRaisingEvents = True
                        .Filter = Extension
                        AddHandler .Changed, AddressOf OnChanged
                        AddHandler .Created, AddressOf OnCreated
                        AddHandler .Deleted, AddressOf OnDeleted
                        AddHandler .Renamed, AddressOf OnRenamed
                    End With
                    ' Every fixed drive has its watcher in the list before StartDetection runs, so
                    ' drive events arriving afterwards compare against a complete list.
                    _watchers.Add(watcher)
                End If
            Catch ex As Exception
                'if exception happens at startup, just ignore the error for now
            End Try
        Next
        'begin watching
        StartDetection()
    End Sub
    'Stop Watcher
    Public Sub [Stop]()
        StopDetection()
        ' WMI detection is stopped first, then each watcher in the list is disposed.
        For Each _watcher As FileSystemWatcher In _watchers
            _watcher.Dispose()
        Next
    End Sub
    Public Property Extension As String
        Get
            Return _Extension
        End Get
        Set(value As String)
            _Extension = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden keeps the designer from writing the Items list into generated code, since the list is
    ''' filled only at run time.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Items As List(Of SingleFile)
        Get
            Return _Items
        End Get
        Set(value As List(Of SingleFile))
            _Items = value
        End Set
    End Property
    Public Property RaiseDeleteEvent As Boolean
        Get
            Return _RaiseDeleteEvent
        End Get
        Set(value As Boolean)
            _RaiseDeleteEvent = value
        End Set
    End Property
    Public Property RaiseRenameEvent As Boolean
        Get
            Return _RaiseRenameEvent
        End Get
        Set(value As Boolean)
            _RaiseRenameEvent = value
        End Set
    End Property
    Public Property RaiseCreateEvent As Boolean
        Get
            Return _RaiseCreateEvent
        End Get
        Set(value As Boolean)
            _RaiseCreateEvent = value
        End Set
    End Property
    Public Property RaiseChangeEvent As Boolean
        Get
            Return _RaiseChangeEvent
        End Get
        Set(value As Boolean)
            _RaiseChangeEvent = value
        End Set
    End Property
#End Region 'Properties

#Region "Events & Delegates"
    Public sub new
        MyBase.new
    End sub
    <Serializable>
    Public Delegate Sub ItemAddedEventHandler(_File As String, _Change As Enumerations.ChangeTypes, ByVal blSaveToProfile As Boolean)
    Public Event ItemAdded As ItemAddedEventHandler
#End Region 'Events & Delegates

#Region "SystemWatcher"

    ''' <summary>
    ''' WithEvents lets the Handles clause on _SystemManagement_EventArrived attach to whatever
    ''' instance StartDetection assigns here.
    ''' </summary>
    Private WithEvents _SystemManagement As ManagementEventWatcher
    Public USBDriveName As String
    Public USBDriveLetter As String

    Public Sub StartDetection()
        ' __InstanceOperationEvent covers creation, deletion and modification events, so the
        ' handler has to tell them apart by the event's class name.
        Dim WqlEvent As New WqlEventQuery("__InstanceOperationEvent")
        _SystemManagement = New ManagementEventWatcher()
        _SystemManagement.Query = WqlEvent
        _SystemManagement.Start()
    End Sub

    Private Sub _SystemManagement_EventArrived(ByVal sender As Object, ByVal e As EventArrivedEventArgs) Handles _SystemManagement.EventArrived
        Try
            Dim ObjeventArgs As ManagementBaseObject = e.NewEvent
            ' TargetInstance is the WMI object the event concerns; only Win32_DiskDrive targets
            ' are acted on, so events for other device classes are dropped.
            Dim ObjTargetInstance As ManagementBaseObject = DirectCast(ObjeventArgs("TargetInstance"), ManagementBaseObject)
            Dim ClassName As String = ObjeventArgs.ClassPath.ClassName
            Select Case ClassName
                Case "__InstanceCreationEvent"
                    If ObjTargetInstance("__CLASS") = "Win32_DiskDrive" Then
                        ObjectAdded()
                    End If
                    Exit Select
                Case "__InstanceDeletionEvent"
                    If ObjTargetInstance("__CLASS") = "Win32_DiskDrive" Then
                        ObjectRemoved()
                    End If
                    Exit Select
                ' Modification events and any other event classes are ignored.
                Case Else
                    Exit Select
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Function GetDiskIDs(disk As String) As String
        Dim strIDs As String = ""
        ' Backslashes must be escaped inside a WQL string literal, so a DeviceID such as "\\.\X"
        ' becomes "\\\\.\\X" before it is embedded in the query.
        disk = Replace(disk, "\", "\\")
        Dim disketob = New ObjectQuery("ASSOCIATORS OF {Win32_DiskDrive.DeviceID=""" & disk & """} WHERE AssocClass=Win32_DiskDriveToDiskPartition")
        Dim diskserchr = New ManagementObjectSearcher(disketob)
        Dim y As ManagementObject
        Dim oc As ObjectQuery
        Dim oos As ManagementObjectSearcher
        ' Walks from the disk to its partitions, then from each partition to its logical disks,
        ' appending each logical disk's DeviceID and a comma. The final Trim drops the trailing
        ' comma, so two volumes give "C:,D:" and a disk with no volumes gives an empty string.
        For Each y In diskserchr.Get()
            oc = New ObjectQuery("ASSOCIATORS OF {Win32_DiskPartition.DeviceID=""" & y("DeviceID") & """} WHERE AssocClass=Win32_LogicalDiskToPartition")
            oos = New ManagementObjectSearcher(oc)
            Dim oo As ManagementObject
            For Each oo In oos.Get()
                strIDs &= oo("DeviceID") & ","
            Next oo
        Next y
        Return strIDs.Trim(","c)
    End Function

    Public Sub StopDetection()
        Try
            ' The guard lets Stop run safely even when StartDetection was never called.
            If _SystemManagement IsNot Nothing Then
                _SystemManagement.Stop()
            End If
        Catch ex As Exception
            'Lets ignore exceptions here
        End Try

    End Sub
#End Region

    Public Sub ObjectAdded()
        'Check for new drives
        Try
            Dim al_CurrentDrives As ReadOnlyCollection(Of DriveInfo) = My.Computer.FileSystem.Drives
            Dim l_DriveList As New List(Of String)(0)
            For Each _Drive As DriveInfo In al_CurrentDrives
                l_DriveList.Add(_Drive.RootDirectory.FullName)
            Next
            Dim blCurrentDriveInMonitoringList As Boolean
            ' Each current drive root gets a new watcher only if no existing watcher has an equal
            ' Path. Unlike Start, no DriveType check is made, so any drive root is watched. For
            ' example, with watchers on "C:\" and "D:\", a new "E:\" is the only root given a
            ' watcher.
            For i As Integer = 0 To l_DriveList.Count - 1
                blCurrentDriveInMonitoringList = False
                For Each _FileSystemWatcher As FileSystemWatcher In _watchers
                    If _FileSystemWatcher.Path = l_DriveList(i) Then blCurrentDriveInMonitoringList = True
                Next
                If blCurrentDriveInMonitoringList = False Then Me.AddWatcher(l_DriveList(i))
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Sub ObjectRemoved()
        'Check for unplugged drives
        Try
            Dim al_CurrentDrives As ReadOnlyCollection(Of DriveInfo) = My.Computer.FileSystem.Drives
            Dim l_DriveList As New List(Of String)(0)

            For Each _Drive As DriveInfo In al_CurrentDrives
                l_DriveList.Add(_Drive.RootDirectory.FullName)
            Next

            Try
                ' ToList iterates over a copy, so removing entries from _watchers inside the loop
                ' does not break the enumeration.
                For Each _watcher As FileSystemWatcher In _watchers.ToList()
                    ' A watcher whose root is no longer among the current drive roots is treated
                    ' as belonging to a removed device. Its handlers are detached before disposal
                    ' so its events no longer reach this class.
                    If Not l_DriveList.Contains(_watcher.Path) Then
                        RemoveHandler _watcher.Changed, AddressOf OnChanged
                        RemoveHandler _watcher.Created, AddressOf OnCreated
                        RemoveHandler _watcher.Deleted, AddressOf OnDeleted
                        RemoveHandler _watcher.Renamed, AddressOf OnRenamed
                        _watchers.Remove(_watcher)
                        Try
                            _watcher.Dispose()
                        Catch ex As Exception
                        End Try

                    End If
                Next

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets up a single path the same way Start does. Any exception is swallowed, and the watcher
    ''' is added to the list only if setup succeeds.
    ''' </summary>
    Public Sub AddWatcher(ByVal _Path As String)
        Try
            'create a watcher object for each drive
            Dim watcher As New FileSystemWatcher()
            With watcher
                .Path = _Path
                .IncludeSubdirectories = True
                .EnableRaisingEvents = True
                .Filter = Extension
                AddHandler .Changed, AddressOf OnChanged
                AddHandler .Created, AddressOf OnCreated
                AddHandler .Deleted, AddressOf OnDeleted
                AddHandler .Renamed, AddressOf OnRenamed
            End With
            _watchers.Add(watcher)
        Catch ex As Exception
            'if exception happens at startup, just ignore the error for now
        End Try
    End Sub

    Private Sub OnChanged(sender As Object, e As FileSystemEventArgs)
        ' When the flag is False the event is dropped without touching Items.
        If _RaiseChangeEvent = True Then
            Try
                ' AddItem waits 2000 ms before recording, so Items and ItemAdded trail the disk
                ' event by about two seconds. Because AddItem is an Async Sub, this handler
                ' returns at once.
                AddItem(e.FullPath, Enumerations.ChangeTypes.Modified)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub OnCreated(sender As Object, e As FileSystemEventArgs)
        If _RaiseCreateEvent = True Then
            Try
                AddItem(e.FullPath, Enumerations.ChangeTypes.Created)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub OnDeleted(sender As Object, e As FileSystemEventArgs)
        If _RaiseDeleteEvent = True Then
            Try
                AddItem(e.FullPath, Enumerations.ChangeTypes.Deleted)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub OnRenamed(sender As Object, e As RenamedEventArgs)
        If _RaiseRenameEvent = True Then
            Try
                ' For a rename, the new path is passed as the file and the previous path is passed
                ' as _OldPath.
                AddItem(e.FullPath, Enumerations.ChangeTypes.Renamed, e.OldFullPath)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub RemoveFromItems(ByVal _Path As String)
        ' Compares each item's lowercased FilePath with _Path exactly as given. Exit For after the
        ' first removal is required, because continuing to enumerate a List after Remove throws.
        For Each _Item As SingleFile In Me.Items
            If _Item.FilePath.ToLower = _Path Then
                Items.Remove(_Item)
                Exit For
            End If
        Next
    End Sub

    ' Beim Event "ItemAdded" triggert
    Public Async Sub AddItem(_File As String, _Change As Enumerations.ChangeTypes, Optional _OldPath As String = "")
        'With this delay a file has been completely written when a file or folder is added
        Await Task.Delay(2000)
        ' Code, which has to be executet when change occures:
        Items.Add(New SingleFile(_File, _Change, ""))
        ' Event Throwing let caller determine what to do
        RaiseEvent ItemAdded(_File, _Change, True)
    End Sub

End Class
