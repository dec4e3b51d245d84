Imports BT = FENTEDOR.BaseTools

' Tries FENTEDOR.BaseTools as a caller would: each tab holds some of its controls, each button runs
' some of its calls and prints what came back in the box at the bottom.
Public Class frmExample
    Inherits Form

    ''' <summary>
    ''' Every page starts from this folder. The tree, the old list, the fallback path in ShowFiles
    ''' and each First() call below read it, so a folder with no files makes those First() calls
    ''' throw InvalidOperationException.
    ''' </summary>
    Private ReadOnly Folder As String
    Private ReadOnly txtLog As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Bottom, .Height = 170, .ReadOnly = True}
    Private ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' The thumbnail database lives in the temp folder under a fixed name, so later runs of the
    ''' example open the same file.
    ''' </summary>
    Private ReadOnly lvFiles As New BT.ListView With {.Dock = DockStyle.Fill, .ThumbnailDbPath = Path.Combine(Path.GetTempPath(), "BaseToolsExample.thumbs.db")}
    ''' <summary>
    ''' This is a field rather than a local so that the Calls button and the TimerTicked and
    ''' CountDownFinished handlers all use one instance.
    ''' </summary>
    Private ReadOnly Timer1 As New BT.CountdownTimer

    Public Sub New(folder As String)
        Me.Folder = folder
        Text = "FENTEDOR.BaseTools example"
        Size = New Size(980, 700)
        ' Tabs is added before txtLog on purpose. WinForms docks from the last-added control
        ' backwards, so txtLog takes its bottom strip first and Tabs fills what is left.
        Controls.Add(Tabs)
        Controls.Add(txtLog)

        ' Message boxes: the answer chosen is printed.
        AddButtons("Message boxes", {"MessageBox (Yes/No)", "Message (frmMessage, Yes/No/Cancel)", "Message (Abort/Retry/Ignore)", "MessageBoxMdu.ShowMessage"},
            Sub() Print("MessageBox: " & New BT.MessageBox With {.Title = "MessageBox", .Message = "Resize now?", .Buttons = MessageBoxButtons.YesNo}.ShowDialog(Me).ToString()),
            Sub() Print("Message: " & New BT.Message With {.Title = "Message", .Text = "Keep the originals?", .Buttons = MessageBoxButtons.YesNoCancel}.Show(Me).ToString()),
            Sub() Print("Message: " & New BT.Message With {.Title = "Message", .Text = "The file is locked.", .Buttons = MessageBoxButtons.AbortRetryIgnore}.Show(Me).ToString()),
            Sub() Print("ShowMessage: " & BT.MessageBoxMdu.ShowMessage(Me, "Saved.", "MessageBoxMdu", MessageBoxButtons.OKCancel).ToString()))

        ' Popup editors and the colour picker: their events print the new value.
        Dim padding As New BT.PaddingEditor With {.Width = 200}
        Dim fontStyle As New BT.FontStyleEditor With {.Width = 200}
        Dim alignment As New BT.AlignmentEditor With {.Width = 200}
        Dim hotKey As New BT.HotKeyEditor With {.Width = 200}
        Dim picker As New BT.ColorPicker With {.Size = New Size(120, 80)}
        ' Each lambda captures its own local editor, so it reads that editor's current value when
        ' the event fires.
        AddHandler padding.ObjectPaddingChanged, Sub() Print("PaddingEditor: " & padding.ObjectPadding.ToString())
        AddHandler fontStyle.FontStyleChanged, Sub() Print("FontStyleEditor: " & fontStyle.FontStyle.ToString())
        AddHandler alignment.TextChanged, Sub() Print("AlignmentEditor: " & alignment.Alignment.ToString())
        AddHandler hotKey.TextChanged, Sub() Print("HotKeyEditor: " & hotKey.Shortcut.ToString())
        AddHandler picker.SelectedColorChanged, Sub() Print("ColorPicker: " & picker.SelectedColor.ToString())
        AddControls("Editors", {"Padding", padding}, {"Font style", fontStyle}, {"Alignment", alignment}, {"Hot key", hotKey}, {"Colour picker (press, drag, release)", picker})

        ' File browsing: a folder tree and a file list with its tool strip and context menu.
        Dim tree As New BT.TreeExplorer With {.Dock = DockStyle.Left, .Width = 260, .DrawMode = TreeViewDrawMode.OwnerDrawAll, .ItemHeight = 24}
        tree.LoadPath(folder)
        ' A selected item can be a file, so only existing directories are passed to the file list.
        AddHandler tree.SelectedItemChanged, Sub(s, e) If Directory.Exists(e.SelectedPath) Then lvFiles.LoadPath(e.SelectedPath)
        AddHandler lvFiles.CurrentPathChanged, Sub() Print("ListView.CurrentPath: " & lvFiles.CurrentPath)
        Dim menu As New BT.ContextMenuStrip
        menu.Items.Add("Print selected path", Nothing, Sub() Print("Selected: " & lvFiles.SelectedItemPath))
        lvFiles.ContextMenuStrip = menu
        Dim thumbs As New BT.ToolStripCheckBox With {.Text = "Thumbnails"}
        ' The track bar and the number box share the range 0 to 9, and each value is cast straight
        ' to ViewModes.
        Dim mode As New BT.ToolStripTrackBar With {.MinValue = 0, .MaxValue = 9}
        Dim zoom As New BT.ToolStripNumberEdit With {.MinValue = 0, .MaxValue = 9}
        AddHandler thumbs.CheckChanged, Sub() ShowFiles(thumbs.Checked, CType(mode.Value, BT.Enums.ViewModes))
        ' Moving the track bar to 4 sets zoom to 4. Zoom's handler then sets mode back to 4 and
        ' calls ShowFiles with CType(4, ViewModes), so the list reloads only through zoom's
        ' handler.
        AddHandler mode.ValueChanged, Sub() zoom.Value = mode.Value
        AddHandler zoom.ValueChanged, Sub()
                                          mode.Value = CInt(zoom.Value)
                                          ShowFiles(thumbs.Checked, CType(mode.Value, BT.Enums.ViewModes))
                                      End Sub
        Dim strip As New ToolStrip
        strip.Items.AddRange(New ToolStripItem() {thumbs, New ToolStripLabel("View mode"), mode, zoom,
            New ToolStripButton("Thumbnail database", Nothing, Sub() ThumbnailDatabase())})
        Dim filesPage = AddPage("Files")
        ' Items are docked last-first, so the strip goes to the top, the tree goes to the left,
        ' and lvFiles fills the rest.
        filesPage.Controls.AddRange(New Control() {lvFiles, tree, strip})

        ' The older list and the plain tree view.
        Dim oldList As New BT.ListViewOld With {.Dock = DockStyle.Fill, .View = View.Details, .UsePathSizeDescription = True}
        Dim plainTree As New BT.TreeView With {.Dock = DockStyle.Left, .Width = 260}
        ' Only the top level of the folder is read. The list gets full paths, while the plain tree
        ' gets bare file names as unconnected root nodes.
        For Each file In Directory.GetFiles(folder)
            oldList.AddItem(file)
            plainTree.Nodes.Add(Path.GetFileName(file))
        Next
        AddPage("Old list, tree view").Controls.AddRange(New Control() {oldList, plainTree})

        ' Calls: each prints what came back, or the exception where the call needs Windows.
        AddButtons("Calls", {"Shortcuts", "Crypto", "Calendars", "Countdown timer (3 s)", "SingleFile, Enums, CMYK", "Network (needs a server on the URL below)", "Windows-only helpers", "Invoker (dialog on an STA thread)"},
            AddressOf Shortcuts, AddressOf Crypto, AddressOf Calendars,
            Sub()
                ' This counts down from 3. TimerTicked prints each tick's event arguments, and
                ' CountDownFinished prints once at the end.
                Timer1.Mode = BT.Enumerations.TimerModes.Countdown
                Timer1.Limit = 3
                Timer1.Start()
            End Sub,
            AddressOf FilesAndColours, AddressOf Network, AddressOf WindowsOnly,
            Sub() Print("Invoker: " & New BT.Invoker(New OpenFileDialog With {.InitialDirectory = folder}).Invoke().ToString()))
        AddHandler Timer1.TimerTicked, Sub(s, e) Print("CountdownTimer: " & e.ToString())
        AddHandler Timer1.CountDownFinished, Sub() Print("CountdownTimer: finished")
        ' AddButtons has just appended the Calls page, so TabCount - 1 is that page here. Network
        ' later finds this box by its name, searching recursively.
        Tabs.TabPages(Tabs.TabCount - 1).Controls.Add(New TextBox With {.Name = "txtUrl", .Text = "http://127.0.0.1:8765/", .Dock = DockStyle.Bottom})
        ' The hook is attached to the Calls page, which is why WindowsOnly tells the user to drag
        ' that page.
        Dim hook = New BT.BorderLessWindow(Tabs.TabPages(Tabs.TabCount - 1), Me)
    End Sub

    Private Sub Print(text As String)
        txtLog.AppendText(text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Any exception the action throws is printed instead of escaping the click handler. For
    ''' example, Shortcuts on an empty folder prints "Shortcuts: InvalidOperationException: …".
    ''' </summary>
    Private Sub Run(name As String, action As Action)
        Try
            action()
        Catch ex As Exception
            Print(name & ": " & ex.GetType().Name & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' TabPages.Add appends, so the last page is the one just created.
    ''' </summary>
    Private Function AddPage(title As String) As TabPage
        Tabs.TabPages.Add(title)
        Return Tabs.TabPages(Tabs.TabCount - 1)
    End Function

    ''' <summary>
    ''' Names and actions are paired by index. Actions must have at least as many entries as names,
    ''' or actions(i) throws IndexOutOfRangeException.
    ''' </summary>
    Private Sub AddButtons(title As String, names As String(), ParamArray actions As Action())
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        For i = 0 To names.Length - 1
            ' The pair is copied into loop locals so each button's lambda captures its own name
            ' and action rather than i, which would hold names.Length by the time anything is
            ' clicked.
            Dim name = names(i), action = actions(i)
            Dim button As New Button With {.Text = name, .AutoSize = True}
            AddHandler button.Click, Sub() Run(name, action)
            panel.Controls.Add(button)
        Next
        AddPage(title).Controls.Add(panel)
    End Sub

    ''' <summary>
    ''' Each item is {label text, control}. With two columns, the label and its control land side by
    ''' side in one row.
    ''' </summary>
    Private Sub AddControls(title As String, ParamArray items As Object()())
        Dim panel As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
        For Each item In items
            panel.Controls.Add(New Label With {.Text = CStr(item(0)), .AutoSize = True})
            panel.Controls.Add(CType(item(1), Control))
        Next
        AddPage(title).Controls.Add(panel)
    End Sub

    Private Sub ShowFiles(withThumbnails As Boolean, viewMode As BT.Enums.ViewModes)
        lvFiles.ViewMode = viewMode
        lvFiles.LoadThumbnail = withThumbnails
        ' If() falls back to Folder only when CurrentPath is Nothing. Any other value, an empty
        ' string included, is used as it is.
        lvFiles.LoadPath(If(lvFiles.CurrentPath, Folder))
        ' The sample thumbnail always comes from the first .jpg in Folder, not from the folder
        ' currently shown. With no .jpg, the thumbnail part of the line is left out.
        Dim picture = Directory.GetFiles(Folder, "*.jpg").FirstOrDefault()
        Print($"ListView: {viewMode} -> {lvFiles.View}, icons {BT.Enums.ViewModeToIconSize(viewMode)}, thumbnails {withThumbnails}" &
              If(withThumbnails AndAlso picture IsNot Nothing, $", thumbnail of {Path.GetFileName(picture)}: {lvFiles.GetThumbnail(picture).Size}", ""))
    End Sub

    ''' <summary>
    ''' The steps run in this order: prepare the database, save one thumbnail, load it back, clear
    ''' the database, then load again. Each load prints True or False depending on whether something
    ''' came back.
    ''' </summary>
    Private Async Sub ThumbnailDatabase()
        Dim file = Directory.GetFiles(Folder).First()
        ' Awaited so that saving and loading start only after the check has finished.
        Await lvFiles.CheckThumbDatabase()
        lvFiles.SaveThumbnail(file, lvFiles.GetThumbnail(file))
        Print("Thumbnail saved, loaded back: " & ((Await lvFiles.LoadThumbnailFromDb(file)) IsNot Nothing))
        lvFiles.ClearThumbDb()
        Print("After ClearThumbDb, loaded back: " & ((Await lvFiles.LoadThumbnailFromDb(file)) IsNot Nothing))
    End Sub

    Private Sub Shortcuts()
        Dim link As New BT.ShortcutLink(Directory.GetFiles(Folder).First())
        Print($"ShortcutLink: {link.Name} -> {link.Path} args '{link.Args}' in '{link.WorkingDirectory}'")
        ' Each .lnk replaces link in turn, so AddLnkShortcut below targets the last shortcut's
        ' Path. With no .lnk files, it targets the first file's Path.
        For Each lnk In Directory.GetFiles(Folder, "*.lnk")
            link = New BT.ShortcutLink(lnk)
            Print($"ShortcutLink {Path.GetFileName(lnk)}: {link.Path} args '{link.Args}' in '{link.WorkingDirectory}', '{link.Description}'")
        Next
        Run("AppShortcut", Sub() BT.AppShortcut.AddLnkShortcut("Example", link.Path, Folder, "", "", "", 0, Diagnostics.ProcessWindowStyle.Normal, Path.GetTempPath(), ""))
        Run("InternetShortcut", Sub() BT.InternetShortcut.AddUrlShortcut("Example", "http://127.0.0.1/", Path.GetTempPath(), ""))
    End Sub

    Private Sub Crypto()
        Dim secret = BT.Security.Encrypt("Größe 1920x1080", "key")
        Print($"Security: {secret} -> {BT.Security.Decrypt(secret, "key")}")
        Dim engine As New BT.TelvaLinSecurityEngine
        secret = engine.EncryptText("800x600", "key")
        ' If() prints the word Nothing when decrypting with the wrong key returns Nothing.
        Print($"TelvaLinSecurityEngine: {secret} -> {engine.DecryptText(secret, "key")}, wrong key -> {If(engine.DecryptText(secret, "other"), "Nothing")}")
        Dim des As New BT.TripleDES("key")
        secret = des.Encrypt("Größe 1920x1080")
        Print($"TripleDES: {secret} -> {des.Decrypt(secret)}")
        ' Wrapped in Run because a wrong password may throw. The exception type and message are
        ' then printed under this name.
        Run("TripleDES, wrong password", Sub() Print(des.Decrypt(secret, "other")))
    End Sub

    Private Sub Calendars()
        Dim cal As New BT.Calendar
        ' The dates are fixed strings, so the output can be compared between runs.
        Print($"Calendar: 2024/03/20 Gregorian -> Jalali {cal.GregorianToJalali("2024/03/20")}, Hijri {cal.GregorianToHijri("2024/03/20")}; Jalali 1403/01/01 -> {cal.JalaliToGregorian("1403/01/01")}")
        Print($"SunCalendar: 2024/03/20 -> {BT.SunCalendar.SunCalendar.Miladi2Shamsi("2024/03/20")}, 1403/01/01 -> {BT.SunCalendar.SunCalendar.Shamsi2Miladi("1403/01/01")}, long {BT.SunCalendar.SunCalendar.ShamsiForamt("1403/01/01", BT.SunCalendar.SunCalendar.DateFormat.LongDate)}")
        Print($"Now.Current: {BT.SunCalendar.Now.Current.ShortDate}, {BT.SunCalendar.Now.Current.LongDate}, month length {BT.SunCalendar.Now.Current.MonthLength}")
    End Sub

    Private Sub FilesAndColours()
        ' One path is an existing folder and the other does not exist, so two different Type
        ' results are shown.
        Print($"SingleFile: {Folder} is {New BT.SingleFile(Folder, BT.Enumerations.ChangeTypes.Modified).Type}, missing.txt is {New BT.SingleFile(Path.Combine(Folder, "missing.txt"), BT.Enumerations.ChangeTypes.Deleted).Type}")
        ' Every member of ViewModes is listed with both of its mappings.
        For Each m As BT.Enums.ViewModes In [Enum].GetValues(GetType(BT.Enums.ViewModes))
            Print($"Enums: {m} -> {BT.Enums.ViewModeToListViewMode(m)}, {BT.Enums.ViewModeToIconSize(m)}")
        Next
        ' Two of the four values lie outside 0 to 1, which shows how CMYK formats values it is
        ' given without clamping them here.
        Print("CMYK: " & New BT.CMYK(0.1, 0.456, 1.5, -1).ToString())
    End Sub

    Private Async Sub Network()
        ' The URL comes from the txtUrl box on the Calls page, found by name anywhere in the form.
        Dim url = Controls.Find("txtUrl", True).First().Text
        Dim file = Directory.GetFiles(Folder).First()
        Print("PHP_Async: " & Await BT.Communications.PHP_Async(url, "POST", "a=1"))
        Run("Web.Upload", Sub() Print("Web.Upload: " & BT.Web.Web.Upload(url, file)))
        Dim downloader As New BT.FileDownloader With {.URL = url, .Path = Path.Combine(Path.GetTempPath(), "BaseToolsExample.download")}
        AddHandler downloader.ProgressChanged, Sub(s, e) Print("FileDownloader: " & e.Progress & " %")
        AddHandler downloader.DownloadFinished, Sub() Print("FileDownloader: finished")
        ' Progress and completion are reported only through the two handlers attached above.
        downloader.StartDownload()
        BT.ErrorRecorder.RecordError("Example", "Network", 1, "a recorded error")
        BT.ErrorRecorder.Upload()
        Print("ErrorRecorder: recorded; uploads only when LicenseCodes.ShareErrors (" & BT.LicenseCodes.ShareErrors & ")")
    End Sub

    Private Sub WindowsOnly()
        Dim hotkeys As New BT.HotkeyControl With {.MainForm = Me}
        ' Each call goes through Run, so a platform that lacks the underlying Windows feature
        ' prints the exception instead of stopping the remaining calls.
        Run("HotkeyControl.RegisterKey", Sub() hotkeys.RegisterKey(New BT.Hotkey With {.Key = Keys.F9, .Modifiers = Keys.Control, .ID = 1}))
        Run("DesktopManagement.IsIconsVisible", Sub() Print("Desktop icons visible: " & New BT.DesktopManagement().IsIconsVisible()))
        Run("Storages.LoadHardwareDetails", Sub() Call New BT.Storages().LoadHardwareDetails())
        Run("MySystemWatcher.StartDetection", Sub() Call New BT.MySystemWatcher().StartDetection())
        Print("BorderLessWindow: drag this page to move the window.")
    End Sub
End Class

Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' Element 0 of GetCommandLineArgs is the program itself, so args(1) is the first user
            ' argument. Without one, the current directory is browsed.
            Dim args = Environment.GetCommandLineArgs()
            MainForm = New frmExample(If(args.Length > 1, args(1), Environment.CurrentDirectory))
        End Sub
    End Class
End Namespace
