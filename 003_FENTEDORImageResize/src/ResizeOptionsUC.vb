' Shows a panel of resize options. A combo of resize modes decides which size, percentage and icon
' fields are visible and whether width and height can be edited. Edits in each field are written
' to MySettings, and then the hosting main window refreshes its preview. Mode changes, the Load
' handler and the ResizeMode setter all run the same mode handler, so the layout follows the
' selected mode however it was set. Settings are written only while the user is actively editing a
' field, so values pushed in by code do not overwrite stored choices.
Imports DevExpress.XtraEditors.ColorPick.Picker
Imports DevExpress.XtraEditors.Repository
Imports FENTEDOR.BaseTools
Imports FENTEDOR.ImageTools

Public Class ResizeOptionsUC
    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Count of selected files as set by the host; only the value 1 enables the aspect-ratio sync
    ''' between width and height below. Defaults to 0.
    ''' </summary>
    Private _numberOfFiles As Integer = 0
    Public Property ResizeMode As mduCodes.ResizeModes
        Get
            ' Returns the combo's raw EditValue, the Long held by the selected item, converted to
            ' the enum on return.
            Return txtResizeMode.EditValue
        End Get
        Set(value As mduCodes.ResizeModes)
            ' The items store Long values (0L to 10L), so the enum is converted to Long to match
            ' an item's value.
            txtResizeMode.EditValue = CLng(value)
            ' Runs the mode handler explicitly so the layout and preview follow the new mode;
            ' because the editor is not active, the mode is not saved to settings.
            txtResizeMode_SelectedIndexChanged(Nothing, Nothing)
        End Set
    End Property

    Public Property NumberOfFiles As Integer
        Get
            Return _numberOfFiles
        End Get
        Set(value As Integer)
            _numberOfFiles = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the mode list: basic mode offers values 0 to 5, and the full mode adds 6 to 10.
    ''' Clearing first keeps repeated calls from duplicating items. The -1 image index means the
    ''' items show no image.
    ''' </summary>
    Public Sub SetOptionMode(ByVal IsBasic As Boolean)
        txtResizeMode.Properties.Items.Clear()
        With txtResizeMode.Properties.Items
            If IsBasic = True Then
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("None", 0L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Percentage", 1L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Small (480p)", 2L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Medium (720p)", 3L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Large (1080p)", 4L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Custom", 5L, -1))

            Else
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("None", 0L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Percentage", 1L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Small (480p)", 2L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Medium (720p)", 3L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Large (1080p)", 4L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Custom", 5L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Icon", 6L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fixed width", 7L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fixed height", 8L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Largest side", 9L, -1))
                .Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Insta Fit", 10L, -1))
            End If
        End With
    End Sub

    Private Sub ResizeOptionsUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both handlers run once with Nothing arguments so the layout and the compression field
        ' match the initial values; neither saves settings because no editor is active.
        txtResizeMode_SelectedIndexChanged(Nothing, Nothing)
        chkCompression_CheckedChanged(Nothing, Nothing)
    End Sub

    Public Sub RefreshMainWindowPreview()
        Try
            ' FindForm returns Nothing while the control is not yet on a form, so there is no
            ' window to refresh.
            If Me.FindForm Is Nothing Then Exit Sub
            ' Casts the host to frmMainBasic; if the cast or the refresh throws, the empty Catch
            ' swallows it and the preview is not refreshed.
            CType(Me.FindForm, ImageResize.frmMainBasic).RefreshPreview()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Central layout switch. It first resets shared state (background selector off, width and
    ''' height editable, LayoutControlItem4 content hidden), then each case shows only the fields
    ''' its mode uses.
    ''' </summary>
    Private Sub txtResizeMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtResizeMode.SelectedIndexChanged
        txtBack.Enabled = False
        txtWidth.Enabled = True
        txtHeight.Enabled = True
        LayoutControlItem4.ContentVisible = False
        ' Each case sets itmHeight, itmWidth, itmPercentage, itmIcon and LayoutControlItem3
        ' explicitly, so no visibility carries over from the previous mode for those items.
        Select Case CType(txtResizeMode.EditValue, mduCodes.ResizeModes)
            Case mduCodes.ResizeModes.CustomSize
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                ' Custom mode restores the user's last custom size from settings.
                txtWidth.Value = MySettings.CustomWidth
                txtHeight.Value = MySettings.CustomHeight
                LayoutControlItem2.ContentVisible = True
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                ' LayoutControlItem4 was hidden by the reset above; this re-evaluates it, and in
                ' custom mode it shows only while aspect ratio is unchecked.
                chkRatio_CheckedChanged(Nothing, Nothing)
            Case mduCodes.ResizeModes.FixedHeight
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = False
                ' Fixed height reuses txtHeight to show the stored fixed height; in this mode
                ' txtHeight_ValueChanged writes to FixedHeight rather than CustomHeight.
                txtHeight.Text = MySettings.FixedHeight
            Case mduCodes.ResizeModes.FixedWidth
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = False
                ' Fixed width likewise reuses txtWidth, and txtWidth_ValueChanged then stores to
                ' FixedWidth.
                txtWidth.Text = MySettings.FixedWidth
            Case mduCodes.ResizeModes.IconSize
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = True
            Case mduCodes.ResizeModes.InstaFit
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = False
                ' Only InstaFit enables the background selector; every other mode leaves it
                ' disabled by the reset.
                txtBack.Enabled = True
            Case mduCodes.ResizeModes.Large
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                ' Preset modes fill in fixed dimensions and lock both editors. These values are
                ' not written to settings, because the change handlers skip inactive editors.
                txtWidth.Value = 1920
                txtHeight.Value = 1080
                txtWidth.Enabled = False
                txtHeight.Enabled = False
                LayoutControlItem2.ContentVisible = True
            Case mduCodes.ResizeModes.LimitToLargestSide
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                ' Shows only the width field and loads no stored value, so it keeps whatever the
                ' previous mode left there.
                LayoutControlItem2.ContentVisible = False
            Case mduCodes.ResizeModes.Medium
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = True
                ' Medium preset: 1366 x 768, locked like the other presets.
                txtWidth.Value = 1366
                txtHeight.Value = 768
                txtWidth.Enabled = False
                txtHeight.Enabled = False
            Case mduCodes.ResizeModes.None
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = False
            Case mduCodes.ResizeModes.Percentage
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = False
            Case mduCodes.ResizeModes.Small
                itmHeight.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmWidth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                itmPercentage.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                itmIcon.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                LayoutControlItem2.ContentVisible = True
                ' Small preset: 854 x 480, locked.
                txtWidth.Value = 854
                txtHeight.Value = 480
                txtWidth.Enabled = False
                txtHeight.Enabled = False
        End Select

        ' The mode is saved only when the user picks it; calls from Load, the setter or other
        ' handlers pass through without saving.
        If txtResizeMode.IsEditorActive Then
            MySettings.ResizeMode = txtResizeMode.EditValue
            MySettings.SaveSettings()
        End If

        ' Every mode change refreshes the preview, whether or not it was saved.
        RefreshMainWindowPreview()
    End Sub

    Private Sub txtPercent_ValueChanged(sender As Object, e As EventArgs) Handles txtPercent.EditValueChanged
        ' Ignores value changes made by code, so only user edits reach settings.
        If txtPercent.IsEditorActive = False Then Exit Sub
        MySettings.Percentage = Convert.ToInt32(txtPercent.Value)
        RefreshMainWindowPreview()
    End Sub

    Private Sub txtWidth_ValueChanged(sender As Object, e As EventArgs) Handles txtWidth.EditValueChanged
        If txtWidth.IsEditorActive = False Then Exit Sub
        ' The width field is shared by several modes, so the mode picks the setting: FixedWidth
        ' stores an Int32, and every other mode stores the text as CustomWidth.
        If txtResizeMode.EditValue = mduCodes.ResizeModes.FixedWidth Then
            MySettings.FixedWidth = Convert.ToInt32(txtWidth.Value)
        Else
            MySettings.CustomWidth = txtWidth.Text
        End If
        RefreshMainWindowPreview()
    End Sub

    Private Sub txtHeight_ValueChanged(sender As Object, e As EventArgs) Handles txtHeight.EditValueChanged
        If txtHeight.IsEditorActive = False Then Exit Sub
        ' Same split for height: FixedHeight mode stores to FixedHeight, and all others store to
        ' CustomHeight.
        If txtResizeMode.EditValue = mduCodes.ResizeModes.FixedHeight Then
            MySettings.FixedHeight = Convert.ToInt32(txtHeight.Value)
        Else
            MySettings.CustomHeight = txtHeight.Text
        End If
        RefreshMainWindowPreview()
    End Sub

    Private Sub txtIconSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtIconSize.SelectedIndexChanged
        If txtIconSize.IsEditorActive = False Then Exit Sub
        ' Stores the selected icon size only for a user selection.
        MySettings.IconSize = txtIconSize.EditValue
        RefreshMainWindowPreview()
    End Sub

    Private Sub chkRatio_CheckedChanged(sender As Object, e As EventArgs) Handles chkRatio.CheckedChanged
        ' Saves only on a user click; the visibility logic below still runs when the mode handler
        ' calls this with Nothing arguments.
        If chkRatio.IsEditorActive Then
            MySettings.AspectRatio = chkRatio.Checked
            RefreshMainWindowPreview()
        End If


        ' LayoutControlItem4 shows only in custom mode with the ratio unchecked; in every other
        ' case it stays hidden.
        If txtResizeMode.EditValue = mduCodes.ResizeModes.CustomSize Then
            If chkRatio.Checked = True Then
                LayoutControlItem4.ContentVisible = False
            Else
                LayoutControlItem4.ContentVisible = True
            End If
        Else
            LayoutControlItem4.ContentVisible = False

        End If


    End Sub

    Private Sub chkCompression_CheckedChanged(sender As Object, e As EventArgs) Handles chkCompression.CheckedChanged
        ' Saves only on a user click, but the quality editor is always enabled or disabled to
        ' match the checkbox, including at Load.
        If chkCompression.IsEditorActive Then MySettings.JpgCompression = chkCompression.Checked
        txtCompress.Enabled = chkCompression.Checked
        RefreshMainWindowPreview()
    End Sub

    Private Sub txtCompress_ValueChanged(sender As Object, e As EventArgs) Handles txtCompress.EditValueChanged
        If txtCompress.IsEditorActive = False Then Exit Sub
        ' Stores the compression value as an Int32 for user edits only.
        MySettings.JpgCompressionValue = Convert.ToInt32(txtCompress.Value)
        RefreshMainWindowPreview()
    End Sub

    Private Sub lblSize_HyperlinkClick(sender As Object, e As DevExpress.Utils.HyperlinkClickEventArgs) Handles lblSize.HyperlinkClick
        ' lblSize.Tag holds the original Size of the single selected image. If it is set, the
        ' click copies that size into width and height; otherwise the user is asked to select one
        ' file.
        If lblSize.Tag IsNot Nothing Then
            txtWidth.Value = CType(lblSize.Tag, Size).Width
            txtHeight.Value = CType(lblSize.Tag, Size).Height
            ' Values set by code don't pass the active-editor checks in the change handlers, so
            ' the custom size is saved here directly.
            MySettings.CustomWidth = txtWidth.Value
            MySettings.CustomHeight = txtHeight.Value
            RefreshMainWindowPreview()
        Else
            MessageBoxMdu.ShowMessage(Me.FindForm, "Please select a single file to get image dimensions.", "Original Image", MessageBoxButtons.OK)
        End If

    End Sub

    ''' <summary>
    ''' Runs while txtWidth is changing. If exactly one file is selected, its original size is
    ''' known, the user is typing in width and the ratio is locked, height is recomputed from the
    ''' new width. Example: original 4000 x 3000, new width 800 gives 800 / 4000 * 3000 = 600.
    ''' </summary>
    Private Sub txtHeight_ValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles txtWidth.EditValueChanging
        If NumberOfFiles = 1 Then
            If lblSize.Tag IsNot Nothing Then
                If txtWidth.IsEditorActive = True Then
                    If chkRatio.Checked Then
                        ' Errors such as a zero original width, which overflows in CInt, or a
                        ' result outside the editor's range are swallowed and leave height
                        ' unchanged.
                        Try
                            ' e.NewValue is used because txtWidth.Value still holds the old value
                            ' during the Changing event. CInt rounds halves to even.
                            txtHeight.Value = CInt(e.NewValue / CType(lblSize.Tag, Size).Width * CType(lblSize.Tag, Size).Height)
                            MySettings.CustomHeight = txtHeight.Value
                        Catch ex As Exception
                        End Try

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the width case for txtHeight changes. Example: original 4000 x 3000, new height 1500
    ''' gives 1500 / 3000 * 4000 = 2000.
    ''' </summary>
    Private Sub txtWidth_ValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles txtHeight.EditValueChanging
        If NumberOfFiles = 1 Then
            If lblSize.Tag IsNot Nothing Then
                If txtHeight.IsEditorActive = True Then
                    If chkRatio.Checked Then
                        Try
                            ' Setting txtWidth.Value here does not start the width sync, because
                            ' txtWidth is not the active editor.
                            txtWidth.Value = CInt(e.NewValue / CType(lblSize.Tag, Size).Height * CType(lblSize.Tag, Size).Width)
                            MySettings.CustomWidth = txtWidth.Value
                        Catch ex As Exception
                        End Try

                    End If
                End If
            End If

        End If
    End Sub

    Private Sub cpPicker_SelectedColorChanged(sender As Object, e As EventArgs) Handles cpPicker.SelectedColorChanged
        ' Copying the picker color into cpBack raises cpBack.ColorChanged, which refreshes the
        ' preview.
        cpBack.Color = cpPicker.SelectedColor
    End Sub

    Private Sub cpBack_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles cpBack.ButtonClick
        ' Button 1 opens a color dialog; button 2 sets the color to transparent. Other button
        ' indexes do nothing.
        If e.Button.Index = 1 Then
            ' This repository item is passed to FrmColorPicker to configure it with transparency
            ' turned off.
            Dim _btn As DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit = New RepositoryItemColorPickEdit()
            _btn.ColorDialogOptions.AllowTransparency = False

            Dim frmm As FrmColorPicker = New FrmColorPicker(_btn)
            frmm.StartPosition = FormStartPosition.CenterScreen
            ' The alpha channel is dropped when seeding the dialog, so a transparent current color
            ' opens as its opaque RGB.
            frmm.SelectedColor = Color.FromArgb(sender.Color.R, sender.Color.G, sender.Color.B)
            frmm.TopMost = True
            If frmm.ShowDialog(Me) = DialogResult.OK Then
                sender.Color = frmm.SelectedColor
            End If
            ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
            frmm.Dispose()
        ElseIf e.Button.Index = 2 Then
            cpBack.Color = Color.Transparent
        End If
    End Sub

    Private Sub txtBack_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtBack.ButtonClick
        ' Button 0 picks a background image; any other button clears it after confirmation.
        If e.Button.Index = 0 Then

            Dim frm As frmBackgrounds = New frmBackgrounds()
            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' The loaded image is kept in txtBack.Tag; a non-Nothing Tag is what marks a
                ' background as set, as the clear branch checks.
                txtBack.Tag = ImageCodes.LoadImage(frm.Path)
                ' The tinted button marks that a background is present; clearing resets the color
                ' to Nothing.
                e.Button.Appearance.ForeColor = Color.Tomato

                RefreshMainWindowPreview()

            End If
        Else
            If txtBack.Tag IsNot Nothing Then
                If MessageBoxMdu.ShowMessage(Me, "Are you sure you want to clear the background?", "Clear Background", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    txtBack.Tag = Nothing
                    txtBack.Properties.Buttons(0).Appearance.ForeColor = Nothing
                    RefreshMainWindowPreview()
                End If
            Else

                MessageBoxMdu.ShowMessage(Me, "No Background is added!", "No background", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub cpBack_ColorChanged(sender As Object, e As EventArgs) Handles cpBack.ColorChanged
        ' Every color change, whether from the picker, the dialog or the transparent button,
        ' refreshes the preview.
        RefreshMainWindowPreview()
    End Sub
End Class
