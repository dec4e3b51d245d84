' Builds an in-memory list of physical disks and their lettered partitions from WMI queries, then
' answers lookups over that list. Storages is a collection of Storage objects, and each Storage is
' itself a collection of Partition objects, so each lookup walks two levels. LoadHardwareDetails
' drives the filling: for each disk row it calls AddStorage and then CollectPartitionsByDisk,
' which asks GetPartitionDrive and GetPartitionSerial for each partition's drive letter and
' serial. Lookups by serial or path compare lower-cased text, and each type checks its license
' once in its shared constructor.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Management

<Serializable()>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class Storages
    Inherits Collection(Of Storage)

    ''' <summary>
    ''' Fills one Storage with its partitions. The query text is the stored prefix with the disk's
    ''' Index appended, so e.Index must already be set. Partitions with no drive letter are skipped.
    ''' The Path stored for each partition is the letter plus ":\", for example "D:\".
    ''' </summary>
    Private Sub CollectPartitionsByDisk(ByVal e As Storage)

        Dim q As String
        Dim vl As ManagementObjectSearcher
        ' When this flag is set, the disk is left without partitions.
        If Strings2.StringTable.GetFlag(704) Then Exit Sub

        Try
            q = Strings2.StringTable.GetString(13052) & e.Index
            vl = New ManagementObjectSearcher(Strings2.StringTable.GetString(13028), q)

            For Each PR As ManagementObject In vl.Get()
                ' GetPartitionDrive runs a new WMI query on each call, and it is called up to
                ' three times for each partition here.
                If GetPartitionDrive(PR("Caption").ToString) = "" Then
                    Continue For
                Else
                    e.AddPartition(PR("Caption"), PR("DiskIndex"), PR("Index"),
                                   GetPartitionDrive(PR("Caption").ToString) & ":\", PR("Size"),
                                   GetPartitionSerial(GetPartitionDrive(PR("Caption").ToString)))
                End If
            Next

        Catch eh As ManagementException
            ' Only ManagementException is caught and reported to the user. Any other exception
            ' goes back to LoadHardwareDetails.
            MessageBoxMdu.ShowMessage(Nothing, ErrorToString, "An error occured while querying for WMI data: " & eh.Message,
                                      MessageBoxButtons.OK)
        End Try

    End Sub

    ''' <summary>
    ''' Maps a partition caption to its drive letter by scanning every row the second query returns.
    ''' The first row whose property contains e as a substring wins. Returns "" when no row matches
    ''' or WMI fails.
    ''' </summary>
    Private Function GetPartitionDrive(ByVal e As String) As String
        Dim vr As String
        Dim iz As ManagementObjectSearcher
        Try
            iz = New ManagementObjectSearcher(Strings2.StringTable.GetString(13028), Strings2.StringTable.GetString(13308))
            Dim PT As String

            For Each PR As ManagementObject In iz.Get()
                PT = PR(Strings2.StringTable.GetString(13396)).ToString
                ' Keeps the text between the first and second "=" of the property value, then
                ' strips the stored fragment from it to leave the bare letter.
                vr = PR(Strings2.StringTable.GetString(13420)).ToString.Split("=")(1).Replace(Strings2.StringTable.GetString(7186), "")
                If PR(Strings2.StringTable.GetString(13396)).ToString.Contains(e) Then
                    Return vr
                End If
            Next
            Return ""
        Catch eh As ManagementException
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the property value of the first row whose PNPDeviceID contains the drive letter e as
    ''' a substring. Returns "" when nothing matches or WMI raises a ManagementException.
    ''' </summary>
    Private Function GetPartitionSerial(ByVal e As String) As String
        Dim vr As String
        Dim iz As ManagementObjectSearcher
        Try
            iz = New ManagementObjectSearcher(Strings2.StringTable.GetString(13028), Strings2.StringTable.GetString(13442))
            Dim PT As String

            For Each PR As ManagementObject In iz.Get()
                PT = PR("PNPDeviceID").ToString
                Dim mn = PR(Strings2.StringTable.GetString(13508))
                If PR("PNPDeviceID").ToString.Contains(e) Then
                    vr = CStr(mn)
                    Return vr
                End If
            Next

            Return ""

        Catch eh As ManagementException
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Creates a Storage from one disk's values, appends it to this collection and returns it, so
    ''' the caller can attach partitions to the same instance.
    ''' </summary>
    Public Function AddStorage(ByVal idx As Integer, ByVal caption As String, ByVal serial As String,
                               ByVal [interface] As InterfaceTypes, ByVal _
                               mediaType As String, ByVal model As String, ByVal position As Integer,
                               ByVal size As Long) As Storage
        Dim nhddinfo As New Storage

        With nhddinfo
            .Index = idx
            .Caption = caption
            .InterfaceType = [interface]
            .MediaType = mediaType
            .Model = model
            .Position = position
            .SerialNumber = serial
            .Size = size

        End With
        Me.Add(nhddinfo)
        Return nhddinfo
    End Function

#Region "Drives"

    ''' <summary>
    ''' Runs the disk query only when flag 708 is set. Existing entries are not cleared first, so
    ''' each call appends another set of disks.
    ''' </summary>
    Public Sub LoadHardwareDetails()
        Dim q As String
        Dim ii As InterfaceTypes
        Dim vl As ManagementObjectSearcher
        If Strings2.StringTable.GetFlag(708) Then
            q = Strings2.StringTable.GetString(13548)
            vl = New ManagementObjectSearcher(Strings2.StringTable.GetString(13028), q)

            For Each PR As ManagementObject In vl.Get()
                ' The InterfaceType text is compared with three stored strings in turn. Any value
                ' that matches none of them becomes Other.
                If PR("InterfaceType") = Strings2.StringTable.GetString(6234) Then
                    ii = InterfaceTypes.USB
                ElseIf PR("InterfaceType") = Strings2.StringTable.GetString(13610) Then
                    ii = InterfaceTypes.SCSI
                ElseIf PR("InterfaceType") = Strings2.StringTable.GetString(13622) Then
                    ii = InterfaceTypes.IDE
                Else
                    ii = InterfaceTypes.Other
                End If
                Dim mhdd = AddStorage(PR("Index"), PR("Caption"), PR("SerialNumber"), ii, PR("MediaType"), PR("Model"),
                                      PR("Position"), PR("Size"))

                ' Partitions are collected right after the disk is added, because
                ' CollectPartitionsByDisk builds its query from the new Storage's Index.
                CollectPartitionsByDisk(mhdd)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Flattens every partition Path on every disk into a single list. The list is sorted with the
    ''' default string comparer, so "C:\" comes before "D:\".
    ''' </summary>
    Public Function DrivesList() As List(Of String)
        Dim vt As New List(Of String)
        vt.Capacity = 0

        For Each en As Storage In Me
            For Each ea As Partition In en
                vt.Add(ea.Path)
            Next
        Next

        vt.Sort()

        Return vt
    End Function

    ''' <summary>
    ''' Linear, case-insensitive search on disk serial numbers. The first match ends the scan.
    ''' </summary>
    Public Function IsHddExists(ByVal Serial As String) As Boolean

        For i = 0 To Me.Count - 1
            If Me(i).SerialNumber.ToLower = Serial.ToLower Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Same case-insensitive scan as IsHddExists, but returns the first matching Storage, or
    ''' Nothing when no serial matches.
    ''' </summary>
    Public Function GetHddBySerial(ByVal Serial As String) As Storage

        For i = 0 To Me.Count - 1
            If Me(i).SerialNumber.ToLower = Serial.ToLower Then
                Return Me(i)
            End If
        Next

        Return Nothing
    End Function

#End Region

    ''' <summary>
    ''' Searches partition serials across all disks, ignoring case.
    ''' </summary>
    Public Function IsDriveExistsBySerial(ByVal Serial As String) As Boolean


        For Each en As Storage In Me.Items
            For i = 0 To en.Count - 1
                If en(i).Serial.ToLower = Serial.ToLower Then
                    Return True

                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Matches a partition Path such as "c:\" against "C:\" by lower-casing both sides.
    ''' </summary>
    Public Function IsDriveExistsByPath(ByVal Path As String) As Boolean

        For Each en As Storage In Me.Items
            For i = 0 To en.Count - 1
                If en(i).Path.ToLower = Path.ToLower Then
                    Return True
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' A path counts as external when the disk that owns the matching partition has the USB
    ''' interface type. The first matching partition decides the result.
    ''' </summary>
    Public Function IsDriveExternal(path As String) As Boolean
        For Each en As Storage In Me.Items
            For i = 0 To en.Count - 1
                If en(i).Path.ToLower = path.ToLower Then
                    If en.InterfaceType = InterfaceTypes.USB Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Collects the partition paths of every disk whose interface is not USB. For a USB disk,
    ''' Continue For skips each of its partitions one by one.
    ''' </summary>
    Public Function GetInternalDrives() As List(Of String)
        Dim vDrvList As New List(Of String)
        vDrvList.Capacity = 0

        For Each en As Storage In Me.Items
            For i = 0 To en.Count - 1
                If en.InterfaceType = InterfaceTypes.USB Then
                    Continue For
                End If
                vDrvList.Add(en(i).Path)
            Next
        Next
        Return vDrvList
    End Function

#Region "GetDrives"

    ''' <summary>
    ''' Returns the first Partition whose serial matches, ignoring case, or Nothing.
    ''' </summary>
    Public Function GetDriveBySerial(ByVal Serial As String) As Partition

        For Each en As Storage In Me.Items
            For i = 0 To en.Count - 1
                If en(i).Serial.ToLower = Serial.ToLower Then
                    Return en(i)
                End If
            Next
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first Partition whose Path equals root, ignoring case. root must use the stored
    ''' form, such as "E:\".
    ''' </summary>
    Public Function GetDriveByRoot(ByVal root As String) As Partition

        For Each en As Storage In Me.Items
            For i = 0 To en.Count - 1
                If en(i).Path.ToLower = root.ToLower Then
                    Return en(i)
                End If
            Next
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Same search as GetDriveByRoot, but returns only the serial, and "" when no path matches.
    ''' </summary>
    Public Function GetDriveSerialByRoot(ByVal root As String) As String

        For Each en As Storage In Me.Items
            For i = 0 To en.Count - 1
                If en(i).Path.ToLower = root.ToLower Then
                    Return en(i).Serial
                End If
            Next
        Next

        Return ""
    End Function

#End Region

    ''' <summary>
    ''' Runs once before the type is first used. If LicenseManager.Validate throws, the type cannot
    ''' be initialized and every use of Storages fails.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(Storages))
    End Sub
End Class

''' <summary>
''' One physical disk. The disk's own values are kept in properties, and its partitions are the
''' items of the collection.
''' </summary>
<Serializable()>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class Storage
    Inherits Collection(Of Partition)

    ''' <summary>
    ''' -1 marks an index that has not been set. AddStorage overwrites it with the WMI Index.
    ''' </summary>
    Private nIndex As Integer = -1
    Private ncaption As String = ""
    Private nSerial As String = ""
    Private nInterface As InterfaceTypes = InterfaceTypes.Other
    Private nMediaType As String = ""
    Private nModel As String = ""
    ''' <summary>
    ''' -1 marks an unset position.
    ''' </summary>
    Private nPos As Integer = -1
    Private nSize As Long = 0

    Public Property Index() As Integer
        Get
            Return nIndex
        End Get
        Set(ByVal value As Integer)
            nIndex = value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return ncaption
        End Get
        Set(ByVal value As String)
            ncaption = value
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            Return nSerial
        End Get
        Set(ByVal value As String)
            nSerial = value
        End Set
    End Property

    Public Property InterfaceType() As InterfaceTypes
        Get
            Return nInterface
        End Get
        Set(ByVal value As InterfaceTypes)
            nInterface = value
        End Set
    End Property

    Public Property MediaType() As String
        Get
            Return nMediaType
        End Get
        Set(ByVal value As String)
            nMediaType = value
        End Set
    End Property

    Public Property Model() As String
        Get
            Return nModel
        End Get
        Set(ByVal value As String)
            nModel = value
        End Set
    End Property

    Public Property Position() As Integer
        Get
            Return nPos
        End Get
        Set(ByVal value As Integer)
            nPos = value
        End Set
    End Property

    Public Property Size() As Long
        Get
            Return nSize
        End Get
        Set(ByVal value As Long)
            nSize = value
        End Set
    End Property

    ''' <summary>
    ''' Formatted form of Size, produced by GetSizeStr.
    ''' </summary>
    Public ReadOnly Property Capacity() As String
        Get
            Return GetSizeStr(nSize)
        End Get
    End Property

    ''' <summary>
    ''' Creates a Partition, adds it to this disk and returns it. The path argument is stored as
    ''' given, so callers supply the ":\" suffix.
    ''' </summary>
    Public Function AddPartition(ByVal caption As String, ByVal diskIndex As Integer, ByVal _
                                 idx As Integer, ByVal path As String, ByVal size As Long, ByVal serial As String) _
                                 As Partition

        Dim npartinfo As New Partition

        With npartinfo
            .Caption = caption
            .DiskIndex = diskIndex
            .Index = idx
            .Path = path
            .Serial = serial
            .Size = size
        End With

        Me.Add(npartinfo)
        Return npartinfo
    End Function

    ''' <summary>
    ''' Picks the largest binary unit (1024 steps) that fits and rounds to two decimals. For
    ''' example, 1536 gives "1.5 KB" and 1610612736 gives "1.5 GB". Values under 1024, negative
    ''' values included, come back as bare numbers with no unit. Values of 1024^5 or more give "".
    ''' </summary>
    Private Function GetSizeStr(ByVal Size As Long) As String
        Dim KB As Long = 1024
        Dim MB As Long = KB * KB
        Dim GB As Long = MB * KB
        Dim TB As Long = GB * KB
        Dim PB As Long = TB * KB
        Dim vrez As String

        ' When flag 712 is set, the function leaves early and returns Nothing.
        If Strings2.StringTable.GetFlag(712) Then Exit Function

        If Size < KB Then
            vrez = Size
            Return vrez

        ElseIf Size >= KB And Size < MB Then
            vrez = Math.Round(Size / KB, 2) & " KB"

        ElseIf Size >= MB And Size < GB Then
            vrez = Math.Round(Size / MB, 2) & " MB"

        ElseIf Size >= GB And Size < TB Then
            vrez = Math.Round(Size / GB, 2) & " GB"

        ElseIf Size >= TB And Size < PB Then
            vrez = Math.Round(Size / TB, 2) & " TB"
        Else
            vrez = ""
        End If

        Return vrez
    End Function

    ''' <summary>
    ''' Validates the Storage license once, before the type's first use.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(Storage))
    End Sub
End Class

''' <summary>
''' One lettered partition. DiskIndex ties it back to the owning disk's Index.
''' </summary>
<Serializable()>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class Partition

    Private pcaption As String = ""
    ''' <summary>
    ''' -1 marks an index that has not been set.
    ''' </summary>
    Private pIndex As Integer = -1
    Private pDiskIndex As Integer = -1
    Private pPath As String = ""
    Private pSize As Long = 0
    Private pSerial As String = ""

    Public Property Caption() As String
        Get
            Return pcaption
        End Get
        Set(ByVal value As String)
            pcaption = value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return pIndex
        End Get
        Set(ByVal value As Integer)
            pIndex = value
        End Set
    End Property

    Public Property DiskIndex() As Integer
        Get
            Return pDiskIndex
        End Get
        Set(ByVal value As Integer)
            pDiskIndex = value
        End Set
    End Property

    Public Property Path() As String
        Get
            Return pPath
        End Get
        Set(ByVal value As String)
            pPath = value
        End Set
    End Property

    Public Property Size() As Long
        Get
            Return pSize
        End Get
        Set(ByVal value As Long)
            pSize = value
        End Set
    End Property

    ''' <summary>
    ''' Formatted form of Size, produced by this class's own GetSizeStr.
    ''' </summary>
    Public ReadOnly Property Capacity() As String
        Get
            Return GetSizeStr(pSize)
        End Get
    End Property

    Public Property Serial() As String
        Get
            Return pSerial
        End Get
        Set(ByVal value As String)
            pSerial = value
        End Set
    End Property

    ''' <summary>
    ''' Same unit ladder as Storage.GetSizeStr. For example, 5368709120 bytes gives "5 GB".
    ''' </summary>
    Private Function GetSizeStr(ByVal Size As Long) As String
        Dim KB As Long = 1024
        Dim MB As Long = KB * KB
        Dim GB As Long = MB * KB
        Dim TB As Long = GB * KB
        Dim PB As Long = TB * KB
        Dim vrez As String

        ' When flag 716 is set, the function returns Nothing before any formatting.
        If Strings2.StringTable.GetFlag(716) Then Exit Function

        If Size < KB Then
            vrez = Size
            Return vrez

        ElseIf Size >= KB And Size < MB Then
            vrez = Math.Round(Size / KB, 2) & " KB"

        ElseIf Size >= MB And Size < GB Then
            vrez = Math.Round(Size / MB, 2) & " MB"

        ElseIf Size >= GB And Size < TB Then
            vrez = Math.Round(Size / GB, 2) & " GB"

        ElseIf Size >= TB And Size < PB Then
            vrez = Math.Round(Size / TB, 2) & " TB"
        Else
            vrez = ""
        End If

        Return vrez
    End Function

    ''' <summary>
    ''' Validates the Partition license once, before the type's first use.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(Partition))
    End Sub
End Class

''' <summary>
''' Disk bus kinds. LoadHardwareDetails assigns these, and IsDriveExternal and GetInternalDrives
''' test only for USB.
''' </summary>
Public Enum InterfaceTypes
    USB
    SCSI
    IDE
    Other
End Enum
