' A list view item that carries a file-system path and an optional thumbnail image. A shared
' constructor validates the class license once, before any instance is created. Each query method
' reads the file system again on every call and turns any exception into a neutral result (False,
' 0 or an empty string).
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports Licensing

<LicenseProvider(GetType(ActivationLicenseProvider))> Public Class ListViewItemOld
    Inherits ListViewItem

    Private m_Thumbnail As Image = Nothing
    Private m_Path As String = ""

    Shared Sub New()
        LicenseManager.Validate(GetType(ListViewItemOld))
    End Sub

    Public Sub New()
    End Sub

    Sub New(ByVal path As String)
        m_Path = path
        ' Shows only the last backslash-separated segment, trimmed: "C:\Photos\cat.jpg " becomes
        ' "cat.jpg". A path ending in a backslash gives empty text.
        Text = path.Split("\"c).Last.Trim
    End Sub

    Public Property Thumbnail As Image
        Get
            Return m_Thumbnail
        End Get
        Set(value As Image)
            m_Thumbnail = value
        End Set
    End Property

    Public Property Path As String
        Get
            Return m_Path
        End Get
        Set(value As String)
            m_Path = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True whenever the path's attributes can be read, which needs it to exist as a file
    ''' or folder. An empty or missing path throws and gives False.
    ''' </summary>
    Public Function IsValid() As Boolean
        Try
            Dim isFolder As Boolean = File.GetAttributes(m_Path).HasFlag(FileAttributes.Directory)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function FileSize() As Integer
        Try
            Dim FI As FileInfo
            FI = New FileInfo(Path)
            ' A missing file or a folder makes Length throw, and a size above Integer.MaxValue
            ' makes CInt overflow. Each of these returns 0, the same value an empty file gives.
            Return CInt(FI.Length)

        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function IsDirectory() As Boolean

        Try
            Return File.GetAttributes(m_Path).HasFlag(FileAttributes.Directory)
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function Extension() As String
        Try
            ' A folder returns "" even when its name has a dot, so "Backup.old" gives "" rather
            ' than ".old". Files return the extension with its leading dot, such as ".jpg".
            If File.GetAttributes(m_Path).HasFlag(FileAttributes.Directory) Then Return ""
            Return System.IO.Path.GetExtension(m_Path)
        Catch ex As Exception
            Return ""
        End Try

    End Function

End Class
