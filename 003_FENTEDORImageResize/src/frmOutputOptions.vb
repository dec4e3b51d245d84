' Edits the output settings held in MySettings: the file-naming template, the default format and
' the list of output folders. Load copies the settings into the controls, and each handler then
' writes its change straight back to MySettings. The list box is kept parallel to
' MySettings.Outputs, so an index in one names the same path in the other. Menu items build the
' naming template by inserting placeholder tokens at the caret. Settings are saved on every close,
' so changes made before pressing Back are kept as well.
Imports System.ComponentModel
Imports FENTEDOR.BaseTools

Public Class frmOutputOptions
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Me.Icon = SoftwareIcon
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Setting SelectionLength to 0 first makes the SelectedText assignment insert at the caret
    ''' instead of replacing highlighted text. For example, with the caret at the end of "%n%" and
    ''' "n" highlighted, inserting "-" gives "%-n%" rather than "%-%".
    ''' </summary>
    Public Sub InsertText(ByVal txt As String)
        txtNaminOptions.SelectionLength = 0
        txtNaminOptions.SelectedText = txt
    End Sub

    ''' <summary>
    ''' Outputs is added to lstPaths in its own order, which keeps the two indexes aligned for
    ''' btnRemove.
    ''' </summary>
    Private Sub frmOutputOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With MySettings
            txtNaminOptions.Text = .NamingFormat
            txtFormat.EditValue = .DefaultFormat
            lstPaths.Items.AddRange(.Outputs.ToArray)
        End With
    End Sub

    ''' <summary>
    ''' The editor's button opens the token menu at the current mouse pointer.
    ''' </summary>
    Private Sub txtNaminOptions_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtNaminOptions.ButtonClick
        cmsMenuSettings.Show(MousePosition)
    End Sub

    Private Sub FullDateyyyyMMddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullDateyyyyMMddToolStripMenuItem.Click
        InsertText("%YYY%%MM%%DD%")
    End Sub

    Private Sub FullDateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullDateToolStripMenuItem.Click
        InsertText("%DD%-%MM%-%YYY%")
    End Sub

    Private Sub YearyyyyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YearyyyyToolStripMenuItem.Click
        InsertText("%YYY%")
    End Sub

    Private Sub YearyyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YearyyToolStripMenuItem.Click
        InsertText("%yy%")
    End Sub

    Private Sub MonthMMMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MonthMMMToolStripMenuItem.Click
        InsertText("%MMM%")
    End Sub

    Private Sub MonthMMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MonthMMToolStripMenuItem.Click
        InsertText("%MM%")
    End Sub

    Private Sub DaydddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaydddToolStripMenuItem.Click
        InsertText("%DDD%")
    End Sub

    Private Sub DatddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatddToolStripMenuItem.Click
        InsertText("%DD%")
    End Sub

    Private Sub FillTimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillTimeToolStripMenuItem.Click
        InsertText("%hh%%mm%%ss%")
    End Sub

    Private Sub HourHHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HourHHToolStripMenuItem.Click
        InsertText("%hh%")
    End Sub

    Private Sub MinutemmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MinutemmToolStripMenuItem.Click
        InsertText("%mm%")
    End Sub

    Private Sub SecondssToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SecondssToolStripMenuItem.Click
        InsertText("%ss%")
    End Sub
    ''' <summary>
    ''' Unlike the other menu items, this one replaces the whole template with the single
    ''' original-name token.
    ''' </summary>
    Private Sub DefaultFormatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefaultFormatToolStripMenuItem.Click
        txtNaminOptions.Text = "%n%"
    End Sub

    Private Sub OriginalNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OriginalNameToolStripMenuItem.Click
        InsertText("%n%")
    End Sub

    Private Sub OriginalExtensionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OriginalExtensionToolStripMenuItem.Click
        InsertText("%c%")
    End Sub

    Private Sub DashToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DashToolStripMenuItem.Click
        InsertText("-")
    End Sub

    Private Sub SpaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpaceToolStripMenuItem.Click
        InsertText(" ")
    End Sub

    Private Sub UnderlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnderlineToolStripMenuItem.Click
        InsertText("_")
    End Sub

    Private Sub FileIndexToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileIndexToolStripMenuItem.Click
        InsertText("%#%")
    End Sub

    Private Sub FullSizeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullSizeToolStripMenuItem.Click
        InsertText("%os%")
    End Sub

    Private Sub WidthToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WidthToolStripMenuItem.Click
        InsertText("%ow%")
    End Sub

    Private Sub HeightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HeightToolStripMenuItem.Click
        InsertText("%oh%")
    End Sub
    ''' <summary>
    ''' Rebuilds Outputs as the four default locations in a fixed order. btnRemove treats those
    ''' first four positions as protected.
    ''' </summary>
    Private Sub BtnDefault_Click(sender As Object, e As EventArgs) Handles BtnDefault.Click
        If MessageBoxMdu.ShowMessage(Me, "Do you want to reset to default settings? (This procedure cannot undo)", "Set Default Settings", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' The list is cleared before it is refilled, so the old entries are not kept alongside
            ' the defaults.
            lstPaths.Items.Clear()
            With MySettings
                .Outputs.Clear()
                .Outputs.Add(mduResources.Str_Text_SameFolder)
                .Outputs.Add(mduResources.Str_Text_Documents)
                .Outputs.Add(mduResources.Str_Text_Images)
                .Outputs.Add(mduResources.Str_Text_Desktop)
            End With
            lstPaths.Items.AddRange(MySettings.Outputs.ToArray)
        End If
    End Sub

    ''' <summary>
    ''' A new folder is added to both Outputs and lstPaths so their indexes stay aligned. A
    ''' cancelled dialog changes nothing.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Using dlg As New OpenFolderDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' A path already in Outputs is skipped, so the same folder is never listed twice.
                If MySettings.Outputs.Contains(dlg.SelectedPath) = False Then
                    MySettings.Outputs.Add(dlg.SelectedPath)
                    lstPaths.Items.Add(dlg.SelectedPath)
                End If
            End If
        End Using
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        If lstPaths.SelectedIndex = -1 Then
            MessageBoxMdu.ShowMessage(Me, "No path has been selected for removing", "Remove Saving Location", MessageBoxButtons.OK)
            Return
        End If
        ' Indexes 0 to 3 hold the four defaults that the reset puts first, so they are refused
        ' here. This relies on Outputs starting with those entries.
        If lstPaths.SelectedIndex <= 3 Then
            MessageBoxMdu.ShowMessage(Me, "Default locations cannot be removed", "Remove Saving Location", MessageBoxButtons.OK)
            Return
        End If
        If MessageBoxMdu.ShowMessage(Me, "Do you want to remove the selected path?", "Remove Saving Location", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' Removal from the settings comes first because removing the list item changes
            ' SelectedIndex. In the reverse order, the second removal would use a different index
            ' or -1.
            MySettings.Outputs.RemoveAt(lstPaths.SelectedIndex)
            lstPaths.Items.RemoveAt(lstPaths.SelectedIndex)
        End If
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtNaminOptions_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaminOptions.EditValueChanged
        ' The setting is written only while the editor is active, so the assignment made in Load
        ' does not write the same value back.
        If txtNaminOptions.IsEditorActive Then
            MySettings.NamingFormat = txtNaminOptions.Text
        End If

    End Sub

    Private Sub txtFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtFormat.SelectedIndexChanged
        If txtFormat.IsEditorActive Then
            ' EditValue is an Object, so CStr converts it before it is stored as the default
            ' format.
            MySettings.DefaultFormat = CStr(txtFormat.EditValue)
        End If
    End Sub

    ''' <summary>
    ''' This runs on every close, so Back saves the settings too, even though it reports Cancel.
    ''' </summary>
    Private Sub frmOutputOptions_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        MySettings.SaveSettings()
    End Sub
End Class
