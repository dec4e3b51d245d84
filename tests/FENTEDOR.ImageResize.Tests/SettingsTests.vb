Imports System.Reflection
Imports FENTEDOR.ImageResize

' The Settings page (theme, Explorer menu, Output Options, Options), each choice
' saved when the main window closes and back when it opens again.
<Collection("mgir settings")>
Public Class SettingsTests

    ' Opens the main window, runs the user's steps in it, and closes it (which saves the settings).
    Private Shared Sub InMainWindow(steps As Action(Of frmMainBasic))
        mduCodes.ListPath = ""
        Using form As New frmMainBasic()
            form.Show()
            Application.DoEvents()
            steps(form)
            ' Close runs before the Using block ends, so the window's closing path, which saves
            ' the settings, runs as it would for the user.
            form.Close()
        End Using
    End Sub

    ' Runs the user's steps in the first other window that opens (a dialog over the main window).
    Private Shared Sub WhenShown(Of T As Form)(steps As Action(Of T), ParamArray notThese() As Form)
        ' A WinForms timer ticks on the UI thread, even while a modal dialog runs its own message
        ' loop. So this polls every 100 ms for the window that the caller's next call opens.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Windows listed in notThese are skipped, which lets a nested
                                   ' call find a box opened over both the main window and a
                                   ' dialog.
                                   Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) Not notThese.Contains(f))
                                   If dialog Is Nothing Then Return
                                   ' The timer is disposed before the steps run, so a later tick
                                   ' can't start them a second time while they wait on a dialog.
                                   timer.Dispose()
                                   steps(dialog)
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub ThemeAndExplorerMenuAreSavedAndBackAfterARestart()
        ' resize.exe is not part of the project: a script in its place notes how it was started.
        Dim folder = Path.GetDirectoryName(GetType(frmMainBasic).Assembly.Location)
        Dim log = Path.Combine(folder, "resize.log")
        ' The script appends its first argument to the log, one line per start.
        File.WriteAllText(Path.Combine(folder, "resize.exe"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & log & """" & vbLf)
        ' chmod marks the script executable so the program can start it.
        Diagnostics.Process.Start("chmod", "+x """ & Path.Combine(folder, "resize.exe") & """").WaitForExit()
        File.Delete(log)
        Dim logged = Function(lines As Integer) As String()
                         ' Polls up to 100 times at 100 ms, about ten seconds, until the log has
                         ' the wanted number of lines. It then returns whatever is there, or an
                         ' empty array if there is no file.
                         For i = 1 To 100
                             If File.Exists(log) AndAlso File.ReadAllLines(log).Length >= lines Then Exit For
                             Threading.Thread.Sleep(100)
                         Next
                         Return If(File.Exists(log), File.ReadAllLines(log), {})
                     End Function

        ' Each start restores the saved choice, which runs resize.exe once with it.
        InMainWindow(Sub(form)
                         ' Waits for the run made at start-up, so the next line counted comes from
                         ' the menu click.
                         logged(1)
                         form.chkDark.Checked = True
                         form.bbiEnabled.Checked = True
                         ' Turning the menu on adds REGISTERMENU as the second line.
                         Assert.Equal("REGISTERMENU", logged(2).Last())
                     End Sub)

        ' A new settings object means the next window gets its choices only from what the closed
        ' window saved.
        mduCodes.MySettings = New ImageResizeSettings()
        File.Delete(log)
        InMainWindow(Sub(form)
                         Assert.True(form.chkDark.Checked)
                         Assert.True(form.bbiEnabled.Checked)
                         ' The restored dark choice puts this palette name into the DevExpress
                         ' default look.
                         Assert.Equal("290317385554600489", DevExpress.XtraEditors.WindowsFormsSettings.DefaultLookAndFeel.PaletteName)
                         ' The restored menu choice runs the script once, at start, with
                         ' REGISTERMENU.
                         Assert.Equal({"REGISTERMENU"}, logged(1))
                         form.chkLight.Checked = True
                         form.bbiDisabled.Checked = True
                         ' Turning the menu off appends UNREGISTERMENU.
                         Assert.Equal({"REGISTERMENU", "UNREGISTERMENU"}, logged(2))
                     End Sub)

        mduCodes.MySettings = New ImageResizeSettings()
        InMainWindow(Sub(form)
                         Assert.True(form.chkLight.Checked)
                         Assert.True(form.bbiDisabled.Checked)
                     End Sub)
        File.Delete(Path.Combine(folder, "resize.exe"))
    End Sub

    <Fact>
    Public Sub WithNothingSavedARunNamesTheFileAfterTheOriginalAndIconModeHasASize()
        ' Clears the stored options so the defaults are in force.
        FENTEDOR.DataBase.Transactions.SaveOptions("ResizeOptions", "")
        mduCodes.MySettings = New ImageResizeSettings()
        InMainWindow(Sub(form)
                         Dim run = Function(method As String, args As Object()) GetType(frmMainBasic).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
                         Dim name = run("BuildOutputFileName", {"/nowhere/photo.jpg", 1, New Size(400, 300)})
                         ' With the default naming and format, the output path is the source path
                         ' unchanged.
                         Assert.Equal("/nowhere/photo.jpg", run("BuildOutputPath", {"/nowhere/photo.jpg", name, form.txtFormat.Text}))
                         form.ucResizeOptions.ResizeMode = ResizeModes.IconSize
                         ' Icon mode with the defaults gives 64x64 whatever the source size.
                         Assert.Equal(New Size(64, 64), run("CalculateTargetSize", {form.ucResizeOptions.ResizeMode, New Size(400, 300)}))
                     End Sub)
    End Sub

    <Fact>
    Public Sub OutputOptionsNameTheFileAndAreBackAfterARestart()
        InMainWindow(Sub(form)
                         WhenShown(Of frmOutputOptions)(Sub(dialog)
                                                            ' Set Default asks first: the question is answered Yes.
                                                            WhenShown(Of Form)(Sub(box) box.DialogResult = DialogResult.Yes, form, dialog)
                                                            dialog.BtnDefault.PerformClick()
                                                            ' Focus sends the menu's tokens into
                                                            ' txtNaminOptions.
                                                            dialog.txtNaminOptions.Focus()
                                                            dialog.DefaultFormatToolStripMenuItem.PerformClick()
                                                            ' Putting the caret at the end makes the next tokens
                                                            ' append in click order.
                                                            dialog.txtNaminOptions.SelectionStart = dialog.txtNaminOptions.Text.Length
                                                            dialog.UnderlineToolStripMenuItem.PerformClick()
                                                            dialog.FileIndexToolStripMenuItem.PerformClick()
                                                            dialog.DashToolStripMenuItem.PerformClick()
                                                            dialog.FullSizeToolStripMenuItem.PerformClick()
                                                            dialog.txtFormat.ShowPopup()
                                                            dialog.txtFormat.SelectedIndex = dialog.txtFormat.Properties.Items.IndexOf(".bmp")
                                                            dialog.txtFormat.ClosePopup()
                                                            dialog.btnBack.PerformClick()
                                                        End Sub)
                         ' Opens the Output Options dialog; the timer started above runs the steps
                         ' once the dialog appears.
                         GetType(frmMainBasic).GetMethod("OnOutputOptionsClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {Nothing, Nothing})
                     End Sub)

        mduCodes.MySettings = New ImageResizeSettings()
        InMainWindow(Sub(form)
                         ' The field holds %n% from the default format, then _, %#%, - and %os% in
                         ' click order.
                         Assert.Equal("%n%_%#%-%os%", form.txtNaminOptions.Text)
                         Assert.Equal(".bmp", form.txtFormat.EditValue)
                         Assert.Equal({"{FOLDER}", "{DOCUMENTS}", "{PICTURES}", "{DESKTOP}"}, form.txtSaveTo.Properties.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                         Dim name = GetType(frmMainBasic).GetMethod("BuildOutputFileName", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {"/tmp/photo.jpg", 7, New Size(400, 300)})
                         ' For /tmp/photo.jpg, %n% gives photo, %#% gives the index 7 and %os%
                         ' gives 400x300.
                         Assert.Equal("photo_7-400x300", name)
                     End Sub)
    End Sub

End Class
