' A tree control that paints its own nodes, shows folders, and reports which path the user picks.
' LoadPath adds the root nodes, each holding a full path as its text. OnDrawNode paints every
' node, and the first time a childless folder node is drawn it fills that node with the folder's
' subdirectories, so the tree grows as nodes come into view. Selecting or clicking a node stores
' its text in SelectedPath and raises SelectedItemChanged, whose argument's GetFolders and
' GetFiles list the contents of that path.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class TreeExplorer

    Public Event SelectedItemChanged(ByVal sender As Object, ByVal e As SelectedItemChanged)
    ''' <summary>
    ''' Holds the paths of the known shell folders added by LoadPath; OnDrawNode gives these the
    ''' shell's own icon instead of the plain folder image.
    ''' </summary>
    Private mRelatedFolders As New List(Of String)

    Shared Sub New()
        ' Runs once per type, before first use, and throws if the licence provider rejects
        ' TreeExplorer.
        LicenseManager.Validate(GetType(TreeExplorer))
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' SetWindowTheme needs an existing handle to apply the Explorer visual style. Because this
        ' override runs whenever the handle is created, the theme is reapplied if the handle is
        ' recreated.
        If Win32Native.NativeMethods.IsWindowsVistaOrLater Then
            Win32Native.NativeMethods.SetWindowTheme(Me.Handle, "explorer", Nothing)
        End If
    End Sub

    Public Property ItemHeight
    Private mSelectedPath As String

    Public Property SelectedPath As String
        Get
            Return mSelectedPath
        End Get
        Set(value As String)
            mSelectedPath = value
        End Set
    End Property

    Public Sub LoadPath(Optional Path As String = "")
        Dim ParentNode As TreeNode
        ' With no path, the roots are the six known folders followed by a "Drives" node that lists
        ' each drive root, such as "C:\". Nodes are appended, so a second call duplicates them.
        If Path = "" Then
            Nodes.Add(KnownFolders.GetFolder(KnownFolders.Desktop))
            Nodes.Add(KnownFolders.GetFolder(KnownFolders.Downloads))
            Nodes.Add(KnownFolders.GetFolder(KnownFolders.Documents))
            Nodes.Add(KnownFolders.GetFolder(KnownFolders.Music))
            Nodes.Add(KnownFolders.GetFolder(KnownFolders.Pictures))
            Nodes.Add(KnownFolders.GetFolder(KnownFolders.Videos))

            ' Duplicate entries from repeated calls do not matter, since the list is only read
            ' with Contains.
            mRelatedFolders.Add(KnownFolders.GetFolder(KnownFolders.Desktop))
            mRelatedFolders.Add(KnownFolders.GetFolder(KnownFolders.Downloads))
            mRelatedFolders.Add(KnownFolders.GetFolder(KnownFolders.Documents))
            mRelatedFolders.Add(KnownFolders.GetFolder(KnownFolders.Music))
            mRelatedFolders.Add(KnownFolders.GetFolder(KnownFolders.Pictures))
            mRelatedFolders.Add(KnownFolders.GetFolder(KnownFolders.Videos))

            ParentNode = Nodes.Add("Drives")
            For Each d As IO.DriveInfo In FileIO.FileSystem.Drives
                ParentNode.Nodes.Add($"{d.Name}")
            Next
        Else
            ' A given path becomes a single new root, and its subfolders appear once OnDrawNode
            ' draws it.
            Nodes.Add(Path)
        End If
    End Sub

    Protected Overrides Sub OnDrawNode(ByVal e As DrawTreeNodeEventArgs)
        MyBase.OnDrawNode(e)
        Try
            Dim brush As SolidBrush
            e.DrawDefault = False

            ' A node with empty bounds has nothing to paint, so the method returns before any
            ' drawing or child loading.
            If (e.Bounds.Height < 1 Or e.Bounds.Width < 1) Then
                Exit Sub
            End If

            Dim intLeftIdent As Integer = 12
            Dim intFirstLeft As Integer = 40


            ' Each row puts the expand glyph at NodeLeft+2, the icon at NodeLeft+20 and the text
            ' at NodeLeft+40. For example, a level-2 node with Bounds.Left 0 gets NodeLeft 24, so
            ' the glyph sits at 26, the icon at 44 and the text at 64.
            Dim NodeLeft As Integer = e.Bounds.Left + (e.Node.Level * intLeftIdent)

            brush = New SolidBrush(Color.FromArgb(200, SystemColors.Highlight))
            If e.Node.IsSelected Then
                brush.Dispose()
                brush = New SolidBrush(Color.FromArgb(200, SystemColors.Highlight))
                Dim pen As Pen = New Pen(SystemColors.Highlight)
                pen.Alignment = Drawing2D.PenAlignment.Inset
                Dim rc As Rectangle = e.Bounds
                rc.Inflate(-1, -1)
                rc.Y += 1
                e.Graphics.FillRectangle(brush, rc)
                e.Graphics.DrawRectangle(pen, rc)
                brush.Dispose()
                pen.Dispose()
                ' Node text is a full path, so only its last segment is shown. "Drives" and
                ' three-character texts, which are drive roots like "C:\", are shown as they are.
                If e.Node.Text = "Drives" Then
                    e.Graphics.DrawString(e.Node.Text, Me.Font, Brushes.White, NodeLeft + intFirstLeft, e.Bounds.Top + 5)
                ElseIf e.Node.Text.Length = 3 Then
                    e.Graphics.DrawString(e.Node.Text & "", Me.Font, Brushes.White, NodeLeft + intFirstLeft, e.Bounds.Top + 5)
                Else
                    e.Graphics.DrawString(FileIO.FileSystem.GetName(e.Node.Text), Me.Font, Brushes.White, NodeLeft + intFirstLeft, e.Bounds.Top + 5)
                End If
            Else
                brush.Dispose()
                brush = New SolidBrush(BackColor)
                e.Graphics.FillRectangle(brush, e.Bounds)
                brush.Dispose()
                If e.Node.Text = "Drives" Then
                    e.Graphics.DrawString(e.Node.Text, Me.Font, Brushes.Black, NodeLeft + intFirstLeft, e.Bounds.Top + 5)
                ElseIf e.Node.Text.Length = 3 Then
                    e.Graphics.DrawString(e.Node.Text & "", Me.Font, Brushes.Black, NodeLeft + intFirstLeft, e.Bounds.Top + 5)
                Else
                    e.Graphics.DrawString(FileIO.FileSystem.GetName(e.Node.Text), Me.Font, Brushes.Black, NodeLeft + intFirstLeft, e.Bounds.Top + 5)
                End If
            End If
            ' An unreadable folder makes GetDirectories throw; Folders then stays Nothing and the
            ' node gets no children.
            Dim Folders As ReadOnlyCollection(Of String) = Nothing
            Try
                Folders = FileIO.FileSystem.GetDirectories(e.Node.Text)
            Catch ex As Exception

            End Try

            ' A node that already has children draws the glyph for its state: image 0 when
            ' collapsed and image 1 when expanded.
            If e.Node.Nodes.Count > 0 Then
                If e.Node.IsExpanded Then
                    e.Graphics.DrawImage(Me.ImageList1.Images(1), NodeLeft + 2, e.Bounds.Top + 4)
                Else
                    e.Graphics.DrawImage(Me.ImageList1.Images(0), NodeLeft + 2, e.Bounds.Top + 4)
                End If
                ' Drive roots and known shell folders take the icon the shell gives for that path.
                ' Other folders use image 3, and the "Drives" node uses image 2.
                If e.Node.Text <> "Drives" Then
                    If e.Node.Text.Length = 3 Then
                        e.Graphics.DrawImage(ListView.NativeMethods.GetFileIcon(e.Node.Text, ListView.NativeMethods.FileGetIconOptions.FileSmallIcon).ToBitmap, NodeLeft + 2 + 16 + 2, e.Bounds.Top + 4)
                    Else
                        If mRelatedFolders.Contains(e.Node.Text) Then
                            e.Graphics.DrawImage(ListView.NativeMethods.GetFileIcon(e.Node.Text, ListView.NativeMethods.FileGetIconOptions.FileSmallIcon).ToBitmap, NodeLeft + 2 + 16 + 2, e.Bounds.Top + 4)
                        Else
                            e.Graphics.DrawImage(Me.ImageList1.Images(3), NodeLeft + 2 + 16 + 2, e.Bounds.Top + 4)
                        End If
                    End If
                Else
                    e.Graphics.DrawImage(Me.ImageList1.Images(2), NodeLeft + 2 + 16 + 2, e.Bounds.Top + 4)
                End If
            ElseIf e.Node.Text <> "Drives" Then
                ' A childless folder node is filled here with its subdirectories the first time it
                ' is drawn. If it has none, no glyph is shown and it stays childless, so it is
                ' checked again on later repaints.
                If Not Folders Is Nothing Then
                    If Folders.Count > 0 Then
                        For d As Integer = 0 To Folders.Count - 1
                            e.Node.Nodes.Add(Folders(d))
                        Next
                        e.Graphics.DrawImage(Me.ImageList1.Images(0), NodeLeft + 2, e.Bounds.Top + 4)
                    End If
                End If
                If e.Node.Text.Length = 3 Then
                    e.Graphics.DrawImage(ListView.NativeMethods.GetFileIcon(e.Node.Text, ListView.NativeMethods.FileGetIconOptions.FileSmallIcon).ToBitmap, NodeLeft + 2 + 16 + 2, e.Bounds.Top + 4)
                Else
                    If mRelatedFolders.Contains(e.Node.Text) Then
                        e.Graphics.DrawImage(ListView.NativeMethods.GetFileIcon(e.Node.Text, ListView.NativeMethods.FileGetIconOptions.FileSmallIcon).ToBitmap, NodeLeft + 2 + 16 + 2, e.Bounds.Top + 4)
                    Else
                        e.Graphics.DrawImage(Me.ImageList1.Images(3), NodeLeft + 2 + 16 + 2, e.Bounds.Top + 4)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any drawing or icon failure only ends this node's painting, and the message goes to
            ' debug output.
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnAfterSelect(ByVal e As System.Windows.Forms.TreeViewEventArgs)
        MyBase.OnAfterSelect(e)
        If e.Node Is Nothing Then
            ' Never executed without manually calling events with no arguments.
            Return
        End If


        ' SelectedPath receives the node's full path text, and the event carries the same string.
        mSelectedPath = e.Node.Text
        RaiseEvent SelectedItemChanged(Me, New SelectedItemChanged(e.Node.Text))
    End Sub

    Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
        MyBase.OnNodeMouseClick(e)

        If e.Node Is Nothing Then
            ' Never executed without manually calling events with no arguments.
            Return
        End If


        ' Clicking raises the event as well, even when the node was already selected, so
        ' subscribers can receive the same path more than once.
        mSelectedPath = e.Node.Text
        RaiseEvent SelectedItemChanged(Me, New SelectedItemChanged(e.Node.Text))
    End Sub
End Class


<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class SelectedItemChanged
    Inherits EventArgs

    Shared Sub New()
        LicenseManager.Validate(GetType(SelectedItemChanged))
    End Sub

    Public Sub New(Path As String)
        SelectedPath = Path
    End Sub

    Public SelectedPath As String = ""

    ''' <summary>
    ''' Lists the subfolders of SelectedPath, or the drive roots when SelectedPath is "Drives".
    ''' Without IncludeHidden, entries with the Hidden attribute are dropped. GetDirectories is not
    ''' guarded here, so an unreadable path throws to the caller.
    ''' </summary>
    Public Function GetFolders(Optional IncludeHidden As Boolean = False) As List(Of String)
        Dim Folders As New List(Of String) With {.Capacity = 0}
        If SelectedPath = "Drives" Then
            For Each d As IO.DriveInfo In FileIO.FileSystem.Drives
                Folders.Add($"{d.Name}")
            Next
        Else
            Dim des As ReadOnlyCollection(Of String) = FileIO.FileSystem.GetDirectories(SelectedPath)
            If IncludeHidden Then
                Folders.AddRange(des.ToArray)
            Else
                For s As Integer = 0 To des.Count - 1
                    If Not IO.File.GetAttributes(des(s)).HasFlag(IO.FileAttributes.Hidden) Then
                        Folders.Add(des(s))
                    End If
                Next
            End If
        End If
        Return Folders
    End Function

    ''' <summary>
    ''' Applies the same hidden-entry filtering as GetFolders, but for files. "Drives" has no files,
    ''' so it returns an empty list.
    ''' </summary>
    Public Function GetFiles(Optional IncludeHidden As Boolean = False) As List(Of String)
        Dim Files As New List(Of String) With {.Capacity = 0}
        If SelectedPath = "Drives" Then Return Files
        Dim des As ReadOnlyCollection(Of String) = FileIO.FileSystem.GetFiles(SelectedPath)
        If IncludeHidden Then
            Files.AddRange(des.ToArray)
        Else
            For s As Integer = 0 To des.Count - 1
                If Not IO.File.GetAttributes(des(s)).HasFlag(IO.FileAttributes.Hidden) Then
                    Files.Add(des(s))
                End If
            Next
        End If
        Return Files
    End Function

End Class
