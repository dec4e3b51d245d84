' Wraps a file-system path as a navigation list item that answers questions about that path. The
' constructor stores the path as Text, Tag and Path, and caches a FileInfo only when the path is
' an existing file at construction time. GetExtension and SizeToString read that cached info. The
' other queries go back to the file system through Path on each call and turn any exception into
' an empty or false result. The Marked flag is shown through the item's state image.
Imports System
Imports System.IO
Imports System.ComponentModel

''' <summary>
''' Item-Klasse fĂĽr das Navigations-ListView
''' </summary>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class ListViewItem
    Inherits System.Windows.Forms.ListViewItem


    Private mFileInfo As FileInfo
    Private mDirectoryInfo As DirectoryInfo
    Private mPath As String = ""
    Private mMarked As Boolean = False


    ''' <summary>
    ''' Runs once per type before first use; if the license provider rejects the type, Validate
    ''' throws and the type cannot be initialized.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(ListViewItem))
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Text and Tag both hold the full path; a file's info feeds GetExtension and SizeToString.
    ''' </summary>
    Public Sub New(path As String)
        MyBase.New(path)
        mPath = path
        Tag = path
        ' Only this constructor fills the file info; later changes to Path leave it untouched, and
        ' directories or missing paths leave it Nothing.
        If File.Exists(path) Then mFileInfo = New FileInfo(path)
    End Sub


    Public Property Path As System.String
        Get
            Return mPath
        End Get
        Set(value As System.String)
            mPath = value
        End Set
    End Property


    ''' <summary>
    ''' Reading Marked also reapplies the state image, so the image follows the flag even when it is
    ''' only queried.
    ''' </summary>
    Public Property Marked As Boolean
        Get
            SetStyle()
            Return mMarked
        End Get

        Set(value As Boolean)
            mMarked = value
            SetStyle()
        End Set
    End Property


    Private Sub SetStyle()
        If mMarked Then
            ' Index 0 picks the first image of the owning ListView's state image list; -1 shows
            ' none.
            StateImageIndex = 0
        Else
            StateImageIndex = -1
        End If
    End Sub


    Public Function ItemExists() As Boolean
        Try
            If FileIO.FileSystem.FileExists(Path) Then Return True
            If FileIO.FileSystem.DirectoryExists(Path) Then Return True
            Return False
        Catch Exc As Exception
            Return False
        End Try
    End Function


    Public Function GetName() As String
        Try
            ' Any three-character path, such as C:\, is returned whole instead of being reduced to
            ' a name.
            If Path.Length = 3 Then
                Return Path
            Else
                Return FileIO.FileSystem.GetName(Path)
            End If
        Catch Exc As Exception
            Return ""
        End Try
    End Function


    Public Function GetExtension() As String
        If mFileInfo IsNot Nothing Then
            Return mFileInfo.Extension.ToLower
        Else
            Return ""
        End If
    End Function


    Public Function GetParentPath() As String
        Try
            Return FileIO.FileSystem.GetParentPath(Path)
        Catch Exc As Exception
            Return ""
        End Try
    End Function


    Public Function IsDirectory() As Boolean
        Try
            ' A missing or unreadable path makes GetAttributes throw, which ends up as False.
            Dim attributes = IO.File.GetAttributes(Path)
            If attributes.HasFlag(IO.FileAttributes.Directory) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Function SizeToString() As String
        If mFileInfo Is Nothing = False AndAlso mFileInfo.Exists = True Then
            Dim sizes() As String = {"B", "KB", "MB", "GB", "TB"}
            Dim Length As Double = mFileInfo.Length
            Dim Order As Integer = 0
            ' Divides by 1024 until below 1024 or the largest unit is reached, e.g. 1,572,864
            ' bytes → 1536 KB → 1.5 MB → "(1.5 MB)"; sizes beyond TB stay in TB.
            Do While Length >= 1024 AndAlso (Order < sizes.Length - 1)
                Order += 1
                Length = Length / 1024
            Loop
            ' An empty file yields "" rather than "(0 B)".
            If mFileInfo.Length = 0 Then Return ""
            ' The format keeps at most two decimals and drops trailing zeros, so 1024 bytes gives
            ' "(1 KB)".
            Return String.Format("(" + "{0:0.##}" + " {1})", Length, sizes(Order))
        Else
            Return ""
        End If
    End Function


    Public Function GetExeInfo(path As String)
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(path)
        ' Files without a product name in their version resource fall back to the bare file name.
        If fvi.ProductName Is Nothing Then
            Return IO.Path.GetFileNameWithoutExtension(path)
        Else
            Return fvi.ProductName
        End If
    End Function

End Class
