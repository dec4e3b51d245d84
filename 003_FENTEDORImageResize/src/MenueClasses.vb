' Wraps a file-system path in a list-view item that can query the item's attributes, resolve
' Windows shortcuts through the Windows Script Host, and act on the item: delete it to the Recycle
' Bin, hide or unhide it, reveal it in Explorer, open or run it, or show its shell properties
' dialog. Shortcut handling rests on one repeated test: a lower-cased path ending in a suffix
' built from character codes is resolved through GetShortcutTargetFile. The shared module flag
' settz.usehcmd gates behaviour: ShowHide acts only while it is set, and Open and Run return at
' once while it is set. ContextMenuEventArgs pairs a group of these items with the command chosen
' for them.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.Utils.Menu
Imports IWshRuntimeLibrary

''' <summary>
''' Assigning the constructor's argument replaces the empty collection created by the field
''' initializer, so Items refers to the caller's collection instance rather than a copy.
''' </summary>
Public Class ContextMenuEventArgs
    Inherits EventArgs
    Public Items As New Collections.ObjectModel.Collection(Of AdvancedListViewItem)
    Public Command As ExplorerCommand

    Public Sub New(itms As Collections.ObjectModel.Collection(Of AdvancedListViewItem), cmd As ExplorerCommand)
        Me.Command = cmd
        Me.Items = itms
    End Sub
End Class

Public Class AdvancedListViewItem
    Inherits ListViewItem

    ''' <summary>
    ''' The structure is passed ByRef so the shell can write back output fields such as hInstApp and
    ''' hProcess.
    ''' </summary>
    <DllImport("Shell32", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function ShellExecuteEx(ByRef lpExecInfo As SHELLEXECUTEINFO) As Boolean
    End Function

    ''' <summary>
    ''' Sequential layout keeps the fields in the order the native structure expects, and cbSize
    ''' must hold the marshalled size before the call.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure SHELLEXECUTEINFO
        Public cbSize As Integer
        Public fMask As Integer
        Public hwnd As IntPtr
        <MarshalAs(UnmanagedType.LPTStr)>
        Public lpVerb As String
        <MarshalAs(UnmanagedType.LPTStr)>
        Public lpFile As String

        <MarshalAs(UnmanagedType.LPTStr)>
        Public lpParameters As String

        <MarshalAs(UnmanagedType.LPTStr)>
        Public lpDirectory As String

        Public nShow As Integer
        Public hInstApp As IntPtr
        Public lpIDList As IntPtr
        <MarshalAs(UnmanagedType.LPTStr)>
        Public lpClass As String
        Public hkeyClass As IntPtr
        Public dwHotKey As Integer
        Public hIcon As IntPtr
        Public hProcess As IntPtr
    End Structure

    Private _Path As String = ""
    Private Const SEE_MASK_FLAG_NO_UI As Integer = &H400
    Public Const SW_SHOW As Short = 5
    Private Const SEE_MASK_INVOKEIDLIST As Integer = &HC

    ''' <summary>
    ''' Stays -1 only for an item whose id was never set; ItemIndex returns it unchanged.
    ''' </summary>
    Private ItemNr As Integer = -1
    Public Sub New(path As String, id As Integer)
        Me._Path = path
        Me.ItemNr = id
    End Sub

    Public Function ItemIndex() As Integer

        Return Me.ItemNr

    End Function

    Public Function ItemName() As String
        Return FileIO.FileSystem.GetName(Me._Path)
    End Function

    Public Function Path() As String
        Return Me._Path
    End Function

    ''' <summary>
    ''' Lower-casing first makes the suffix test case-insensitive. If the shortcut cannot be read,
    ''' the result is an empty string instead of the shortcut's own path.
    ''' </summary>
    Public Function BaseLinkPath() As String
        If _Path.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(108) + Convert.ToChar(110) + Convert.ToChar(107)) = True Then
            Return GetShortcutTargetFile(Me._Path)
        End If
        Return Me._Path
    End Function

    ''' <summary>
    ''' File.GetAttributes throws for a path that no longer exists, so this and IsHidden need the
    ''' item to still be on disk.
    ''' </summary>
    Public Function IsFolder() As Boolean
        Return File.GetAttributes(Me._Path).HasFlag(FileAttributes.Directory)
    End Function

    ''' <summary>
    ''' Folders and shortcuts to folders are ruled out first; the suffix test then runs on the
    ''' resolved path, so a shortcut whose target carries the suffix also counts.
    ''' </summary>
    Public Function IsApplication() As Boolean
        If IsFolderLink() = True Then Return False
        If BaseLinkPath.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(101) + Convert.ToChar(120) + Convert.ToChar(101)) = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' True both for a real directory and for a shortcut whose target is an existing directory; a
    ''' shortcut to a file gives False.
    ''' </summary>
    Public Function IsFolderLink() As Boolean
        If _Path.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(108) + Convert.ToChar(110) + Convert.ToChar(107)) = True Then
            Dim tg As String = GetShortcutTargetFile(Me._Path)
            Return Directory.Exists(tg)
        End If
        Return Me.IsFolder
    End Function

    Public Function IsHidden() As Boolean
        Return File.GetAttributes(Me._Path).HasFlag(FileAttributes.Hidden)
    End Function

    ''' <summary>
    ''' FileInfo.Extension includes the leading dot, so "Photo.JPG" yields ".jpg".
    ''' </summary>
    Public Function Extension() As String
        If Me.IsFolder = False Then
            Return FileIO.FileSystem.GetFileInfo(Me._Path).Extension.ToLower
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Same as Extension, but read from the shortcut's target, so a shortcut reports the extension
    ''' of the item it points to.
    ''' </summary>
    Public Function BaseItemExtension() As String
        If Me.IsFolderLink = False Then
            Return FileIO.FileSystem.GetFileInfo(Me.BaseLinkPath).Extension.ToLower
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Both branches send the item to the Recycle Bin, show only error dialogs, and quietly ignore
    ''' a user cancel.
    ''' </summary>
    Public Sub Delete()
        If Me.IsFolder() = True Then
            FileIO.FileSystem.DeleteDirectory(Me.Path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
        Else
            FileIO.FileSystem.DeleteFile(Me.Path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
        End If
    End Sub


    ''' <summary>
    ''' The attributes are changed directly first; any failure falls back to the attrib command with
    ''' the runas verb, which can raise an elevation prompt. That process is started but not waited
    ''' for, so the change may land after this method returns.
    ''' </summary>
    Public Sub ShowHide(hide As Boolean)
        If settz.usehcmd = True Then
            Try
                If hide = True Then
                    ' Only the hidden flag is changed here; the item's other attribute flags
                    ' are kept.
                    File.SetAttributes(Me.Path, File.GetAttributes(Me.Path) Or FileAttributes.Hidden)
                Else
                    ' And Not clears just the hidden bit and leaves the other flags as they were.
                    File.SetAttributes(Me.Path, File.GetAttributes(Me.Path) And Not FileAttributes.Hidden)
                End If
            Catch ex As Exception

                Using proc As New Process
                With proc
                    .StartInfo.FileName = "attrib"
                    If hide = True Then
                        .StartInfo.Arguments = String.Format("+h ""{0}""", Me.Path)
                    Else
                        .StartInfo.Arguments = String.Format("-h ""{0}""", Me.Path)
                    End If
                    .StartInfo.Verb = "runas"
                    .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    .Start()
                End With
                End Using

                Exit Sub
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Explorer's /select switch opens the parent folder with the item, or the shortcut's target,
    ''' highlighted. Any failure is swallowed, and ?.Dispose covers Process.Start returning Nothing.
    ''' </summary>
    Public Sub OpenPath()
        Try
            If Me.Path.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(108) + Convert.ToChar(110) + Convert.ToChar(107)) = True Then
                Process.Start("explorer.exe", "/select,""" + GetShortcutTargetFile(Me.Path) + """")?.Dispose()

            Else
                Process.Start("explorer.exe", "/select,""" + Me.Path + """")?.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the same result as BaseLinkPath: the shortcut's target for a shortcut, otherwise the
    ''' path itself.
    ''' </summary>
    Public Function OriginalPath() As String
        If Me.Path.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(108) + Convert.ToChar(110) + Convert.ToChar(107)) = True Then
            Return GetShortcutTargetFile(Me.Path)
        End If
        Return Me.Path
    End Function

    ''' <summary>
    ''' CreateShortcut loads an existing shortcut file's settings, so TargetPath is the stored
    ''' target. Errors are written to the console and reported as an empty string, not thrown.
    ''' </summary>
    Private Function GetShortcutTargetFile(ByVal shortcutFilename As String) As String
        Try
            Dim shell = New WshShell()
            Dim shortcut = DirectCast(shell.CreateShortcut(shortcutFilename), IWshRuntimeLibrary.IWshShortcut)
            Return shortcut.TargetPath
        Catch ex As Exception
            Console.WriteLine($"Failed to get target path: {ex.Message}")
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Applications start from their resolved path, with the parent folder as working directory,
    ''' and optionally elevated. Everything else is handed to the shell by its own path, which opens
    ''' it with its associated program.
    ''' </summary>
    Public Sub Open(ByVal runAsAdmin As Boolean)
        If settz.usehcmd = True Then Return
        If Me.IsApplication() = True Then
            Dim path = Me.OriginalPath()

            Using proc As New Process
            With proc
                .StartInfo.FileName = path
                .StartInfo.WorkingDirectory = FileIO.FileSystem.GetParentPath(path)
                If runAsAdmin = True Then .StartInfo.Verb = "runas"
                .Start()
            End With
            End Using
        Else
            Process.Start(Me.Path)?.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' cbSize is filled from Marshal.SizeOf before the call, and the INVOKEIDLIST mask is set
    ''' together with the "properties" verb.
    ''' </summary>
    Public Sub ShowFileProperties()
        Dim info As New SHELLEXECUTEINFO
        info.cbSize = Marshal.SizeOf(info)
        info.lpVerb = "properties"
        info.lpFile = Me.Path
        info.nShow = SW_SHOW
        info.fMask = SEE_MASK_INVOKEIDLIST

        If Not ShellExecuteEx(info) Then
        End If
    End Sub

    ''' <summary>
    ''' Shortcuts go to ShortcutLink.Execute with the admin flag. Other paths start directly; for
    ''' the second character-code suffix, the parent folder is the working directory.
    ''' </summary>
    Public Sub Run(ByVal _admin As Boolean)
        If settz.usehcmd = True Then Return
        Dim link As String = Me._Path
        If link.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(108) + Convert.ToChar(110) + Convert.ToChar(107)) Then
            Dim shs As New FENTEDOR.BaseTools.ShortcutLink(link)
            shs.Execute(_admin)
        Else
            Try
                Using proc As New Process
                With proc
                    .StartInfo.FileName = link
                    If link.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(101) + Convert.ToChar(120) + Convert.ToChar(101)) Then
                        .StartInfo.WorkingDirectory = FileIO.FileSystem.GetParentPath(link)
                    End If
                    If _admin = True Then .StartInfo.Verb = "runas"
                    .Start()
                End With
                End Using
            Catch ex As Exception
                ' Only an exception whose message exactly equals this fixed localized text leads
                ' to a second attempt, without the runas verb. Any other exception is dropped
                ' without notice.
                If (ex.Message = "Dieser Vorgang erfordert die Berechtigung ""anderer Benutzer""") Then
                    Using proc As New Process
                    With proc
                        .StartInfo.FileName = link
                        If link.ToLower.EndsWith(Convert.ToChar(46) + Convert.ToChar(101) + Convert.ToChar(120) + Convert.ToChar(101)) Then
                            .StartInfo.WorkingDirectory = FileIO.FileSystem.GetParentPath(link)
                        End If
                        .Start()
                    End With
                    End Using
                End If
            End Try
        End If

    End Sub

End Class

''' <summary>
''' Whether the list's items may be hidden and unhidden through their attributes; while set, the
''' items are not opened or run from the list.
''' </summary>
Public Module settz
    ''' <summary>
    ''' Left at its default of False, ShowHide does nothing while Open and Run work normally.
    ''' </summary>
    Public usehcmd As Boolean
End Module
