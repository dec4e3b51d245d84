' Edits the watermark grid settings held in MySettings.WatermarkGridOptions. On load, each stored
' value is copied into its editor. Each editor's change handler writes its value back and asks the
' hosting form to redraw its preview. The handlers ignore changes made while their editor is not
' active, so the values set during load do not write back or trigger redraws. The color picker
' feeds the color editor and then runs that editor's handler directly.
Imports DevExpress.XtraEditors
Imports FENTEDOR.Colors

Public Class GridWatermarkUC
    Private _Mainform As frmMainBasic = Nothing
    Public Property Mainform As frmMainBasic
        Get
            Return _Mainform
        End Get
        Set(value As frmMainBasic)
            _Mainform = value
        End Set
    End Property
    Private Sub GridWatermarkUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim config As WatermarkGrid = MySettings.WatermarkGridOptions
        Me.chkEnable.Checked = config.Enabled
        Me.chkRotatedGrid.Checked = config.RotatedGrid
        ' The grid color is stored as a hex string, and ColorHelper converts it in both
        ' directions: here to a Color, and back to hex in the color handler.
        Me.txtGridColor.Color = ColorHelper.HEXtoColor(config.GridColor)
        Me.txtGridColorOpacity.Value = config.GridOpacity
        Me.txtThickness.Value = config.Thickness
        Me.txtCellWidth.Value = config.CellWidth
        config = Nothing
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub
    Sub RefreshMainWindowPreview()
        Try
            ' If the host form is missing or is not a frmMainBasic, the exception is swallowed and
            ' the preview is simply not refreshed.
            Dim mainWindow As frmMainBasic = Me.FindForm
            mainWindow.RefreshPreview()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub chkEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnable.CheckedChanged
        ' Values assigned in code while the editor is not active, as in Load, stop here and do not
        ' touch the settings.
        If Me.chkEnable.IsEditorActive = False Then Exit Sub
        MySettings.WatermarkGridOptions.Enabled = Me.chkEnable.Checked
        RefreshMainWindowPreview()
    End Sub
    Private Sub chkRotatedGridCellWidth_CheckedChanged(sender As Object, e As EventArgs) Handles chkRotatedGrid.CheckedChanged
        If Me.chkRotatedGrid.IsEditorActive = False Then Exit Sub
        MySettings.WatermarkGridOptions.RotatedGrid = Me.chkRotatedGrid.Checked
        RefreshMainWindowPreview()
    End Sub
    Private Sub txtGridColor_EditValueChanged(sender As Object, e As EventArgs) Handles txtGridColor.EditValueChanged
        If Me.txtGridColor.IsEditorActive = False Then Exit Sub
        MySettings.WatermarkGridOptions.GridColor = ColorHelper.ColorToHEX(Me.txtGridColor.Color)
        RefreshMainWindowPreview()
    End Sub
    Private Sub txtGridColorOpacity_EditValueChanged(sender As Object, e As EventArgs) Handles txtGridColorOpacity.EditValueChanged
        If Me.txtGridColorOpacity.IsEditorActive = False Then Exit Sub
        MySettings.WatermarkGridOptions.GridOpacity = Me.txtGridColorOpacity.Value
        RefreshMainWindowPreview()
    End Sub
    Private Sub txtThickness_EditValueChanged(sender As Object, e As EventArgs) Handles txtThickness.EditValueChanged
        If Me.txtThickness.IsEditorActive = False Then Exit Sub
        MySettings.WatermarkGridOptions.Thickness = Me.txtThickness.Value
        RefreshMainWindowPreview()
    End Sub
    Private Sub txtCellWidth_EditValueChanged(sender As Object, e As EventArgs) Handles txtCellWidth.EditValueChanged
        If Me.txtCellWidth.IsEditorActive = False Then Exit Sub
        MySettings.WatermarkGridOptions.CellWidth = Me.txtCellWidth.Value
        RefreshMainWindowPreview()
    End Sub

    Private Sub txtGridColorPicker_SelectedColorChanged(sender As Object, e As EventArgs) Handles txtGridColorPicker.SelectedColorChanged
        Me.txtGridColor.Color = Me.txtGridColorPicker.SelectedColor
        ' Focusing the color editor activates it, so the guard in its handler lets the picked
        ' color through to the settings and preview.
        Me.txtGridColor.Focus()
        txtGridColor_EditValueChanged(Me.txtGridColor, New EventArgs)
    End Sub
End Class
