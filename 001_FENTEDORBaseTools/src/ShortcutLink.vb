#Region "Imports"

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml.Serialization

#End Region

#Region "Namespace"

#End Region

#Region "ShortcutLink"

''' <summary>
''' Instances are marked Serializable, and the Owner property is excluded from XML serialization by
''' its XmlIgnore attribute, so only the five string properties are persisted.
''' </summary>
<Serializable()>
Public Class ShortcutLink

#Region "Const"
#End Region

#Region "Variables"

    ''' <summary>
    ''' The string fields start as "" rather than Nothing, so Execute's `Path &lt;&gt; ""` and
    ''' `WorkingDirectory = ""` checks behave the same on a fresh instance as after Parse.
    ''' </summary>
    Private mArgs As String = ""
    Private mName As String = ""
    Private mDescription As String = ""
    Private mPath As String = ""
    Private mWorkingDirectory As String = ""
    Private mOwner As System.Windows.Forms.IWin32Window = Nothing

#End Region

#Region "Constructors"

    Public Sub New()
    End Sub 'New

    ''' <summary>
    ''' Fills every property from the given path through Parse.
    ''' </summary>
    Public Sub New(FilePath As String)
        Parse(FilePath)
    End Sub 'New

#End Region

#Region "Properties"

    Public Property Args() As String
        Get
            Return mArgs
        End Get
        Set(value As String)
            mArgs = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(value As String)
            mName = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return mDescription
        End Get
        Set(value As String)
            mDescription = value
        End Set
    End Property

    Public Property Path() As String
        Get
            Return mPath
        End Get
        Set(value As String)
            mPath = value
        End Set
    End Property

    Public Property WorkingDirectory() As String
        Get
            Return mWorkingDirectory
        End Get
        Set(value As String)
            mWorkingDirectory = value
        End Set
    End Property

    ''' <summary>
    ''' Owner is used only as the parent window for the message boxes that Execute shows.
    ''' </summary>
    <XmlIgnore()>
    Public Property Owner() As System.Windows.Forms.IWin32Window
        Get
            Return mOwner
        End Get
        Set(value As System.Windows.Forms.IWin32Window)
            mOwner = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Chooses a branch by the path's extension, ignoring case through ToLower. For example,
    ''' "C:\Tools\App.LNK" is read as a shell link, "C:\a\b.exe" gets WorkingDirectory "C:\a", and
    ''' "C:\x.txt" keeps its path with an empty WorkingDirectory.
    ''' </summary>
    Public Sub Parse(_mpath As String)
        Try
            If _mpath.ToLower.EndsWith(".lnk") Then
                Dim sh As New Shell32.Shell()

                Dim dirPath As String = IO.Path.GetDirectoryName(_mpath)
                Dim fileName As String = IO.Path.GetFileName(_mpath)

                If Not fileName.ToLower.EndsWith(".lnk") Then
                    fileName += ".lnk"
                End If

                ' Shell32 COM lookup: the folder is opened through the shell namespace, and the
                ' entry is then found by its file name within that folder's items.
                Dim dir As Shell32.Folder = sh.NameSpace(dirPath)
                Dim itm As Shell32.FolderItem = dir.Items().Item(fileName)

                ' Returns without touching any property when the entry is missing or is not a
                ' link, so earlier values (the "" defaults on a new instance) remain.
                If itm Is Nothing Then Return
                If Not itm.IsLink Then Return

                Dim lnk As Shell32.ShellLinkObject = CType(itm.GetLink, Shell32.ShellLinkObject)

                Args = lnk.Arguments
                Description = lnk.Description
                Name = IO.Path.GetFileNameWithoutExtension(_mpath)
                ' Collapses a doubled ".exe.exe" only when the stored target is missing and the
                ' shorter name exists. For example, a missing "C:\App\tool.exe.exe" becomes
                ' "C:\App\tool.exe" if that file is present; otherwise the stored target is kept.
                If Not FileIO.FileSystem.FileExists(lnk.Path) AndAlso lnk.Path.Contains(".exe.exe") Then
                    If FileIO.FileSystem.FileExists(lnk.Path.Replace(".exe.exe", ".exe")) Then
                        Path = lnk.Path.Replace(".exe.exe", ".exe")
                    Else
                        Path = lnk.Path
                    End If
                Else
                    Path = lnk.Path
                End If
                WorkingDirectory = lnk.WorkingDirectory

            ElseIf _mpath.ToLower.EndsWith(".exe") Then
                Args = ""
                Description = ""
                Name = IO.Path.GetFileNameWithoutExtension(_mpath)
                Path = _mpath
                WorkingDirectory = FileIO.FileSystem.GetParentPath(_mpath)
            Else
                'sonstiges
                Args = ""
                Description = ""
                Name = IO.Path.GetFileNameWithoutExtension(_mpath)
                Path = _mpath
                ' The empty WorkingDirectory is filled later by Execute from the parent folder of
                ' Path.
                WorkingDirectory = ""
            End If
        Catch ex As Exception
            ' When any step above throws, the input is treated like the plain-path branch, so Name
            ' and Path are still set.
            Args = ""
            Description = ""
            Name = IO.Path.GetFileNameWithoutExtension(_mpath)
            Path = _mpath
            WorkingDirectory = ""
        End Try
    End Sub 'Parse

    ''' <summary>
    ''' Starts an existing file with Args and WorkingDirectory, opens an existing folder, or reports
    ''' a missing target through a message box. It does nothing when Path is empty. With _RunAsAdmin
    ''' set, the "runas" verb requests elevation.
    ''' </summary>
    Public Sub Execute(Optional _RunAsAdmin As Boolean = False)
        Try
            If Path <> "" Then
                If FileIO.FileSystem.FileExists(Path) Then
                    'RUN-File
                    Dim proc As New Process()
                    With proc.StartInfo
                        .FileName = Path
                        .Arguments = Args
                        ' The derived folder is written back to the property, so it stays on the
                        ' object for later calls and serialization.
                        If WorkingDirectory = "" Then
                            WorkingDirectory = FileIO.FileSystem.GetParentPath(Path)
                        End If
                        .WorkingDirectory = WorkingDirectory
                        If _RunAsAdmin Then
                            .Verb = "runas"
                        End If
                    End With

                    proc.Start()
                ElseIf FileIO.FileSystem.DirectoryExists(Path) Then
                    'RUN-Folder
                    Process.Start(Path)
                Else
                    'File not exists
                    MessageBoxMdu.ShowMessage(Owner, "Es ist folgende Datei auf dem Ziellaufwerk nicht vorhanden:" & vbCrLf & Path, "Datei benötigt", MessageBoxButtons.OK)
                End If
            Else
                'no path set yet
            End If
        Catch ex As Exception
            ' Any exception from starting the process or folder is shown to the user with its
            ' message, not rethrown.
            MessageBoxMdu.ShowMessage(Owner, "Beim Start des Elementes ist ein Problem aufgetreten:", ex.Message, MessageBoxButtons.OK)
        End Try
    End Sub 'Execute

#End Region

End Class 'ShortcutLink

#End Region

#Region "Namespace END"

#End Region
