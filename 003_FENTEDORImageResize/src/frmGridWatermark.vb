' Shows the grid watermark options held in mduCodes.MySettings.WatermarkGridOptions and writes
' each user change straight back to that shared object. Load copies every option into its editor
' once. After that, each change handler stores one value and asks the main form to redraw its
' preview. The handlers act only while their editor is active, so values set in code, as during
' Load, are not written back or previewed. Mainform must be assigned before the user edits
' anything, since every handler calls RefreshPreview on it.
Imports DevExpress.XtraEditors
Imports MG.Colors
Public Class frmGridWatermark
    Inherits XtraForm

    Public Sub New()

        ' The form starts with no main form, so whoever creates it has to set Mainform after
        ' construction.
        _mainform = Nothing

        InitializeComponent()

        Me.Icon = mduCodes.SoftwareIcon
    End Sub

#Region ""
    Private _mainform As frmMainBasic
    Public Property Mainform() As frmMainBasic
        Get
            Return _mainform
        End Get
        Set(ByVal value As frmMainBasic)
            _mainform = value
        End Set
    End Property
#End Region


    Private Sub frmLogoSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the user only hides the form, so the same instance is reused and Load runs just once, on
        ' its first Show.
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub frmLogoSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With mduCodes.MySettings.WatermarkGridOptions


            chkEnable.Checked = .Enabled
            chkRotatedGrid.Checked = .RotatedGrid
            ' Settings keep the color as a hex string, converted to a Color here and back to hex
            ' on every color edit.
            txtGridColor.Color = ColorHelper.HEXtoColor(.GridColor)
            txtGridColorOpacity.Value = .GridOpacity
            txtThickness.Value = .Thickness
            txtCellWidth.Value = .CellWidth

        End With

    End Sub

    ''' <summary>
    ''' Hiding rather than closing keeps this instance and its editor values for the next Show.
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.Hide()
    End Sub

    Private Sub chkEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnable.CheckedChanged
        ' Every handler below uses this same guard before touching settings.
        If chkEnable.IsEditorActive Then
            mduCodes.MySettings.WatermarkGridOptions.Enabled = chkEnable.Checked
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub chkRotatedGrid_CheckedChanged(sender As Object, e As EventArgs) Handles chkRotatedGrid.CheckedChanged
        If chkRotatedGrid.IsEditorActive Then
            mduCodes.MySettings.WatermarkGridOptions.RotatedGrid = chkRotatedGrid.Checked
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtGridColor_EditValueChanged(sender As Object, e As EventArgs) Handles txtGridColor.EditValueChanged
        If txtGridColor.IsEditorActive Then
            mduCodes.MySettings.WatermarkGridOptions.GridColor = ColorHelper.ColorToHEX(txtGridColor.Color)
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtGridOpacity_EditValueChanged(sender As Object, e As EventArgs) Handles txtGridColorOpacity.EditValueChanged
        If txtGridColorOpacity.IsEditorActive Then
            ' Convert.ToInt32 rounds a fractional value to the nearest whole number, halves to
            ' even, so 12.5 is stored as 12.
            mduCodes.MySettings.WatermarkGridOptions.GridOpacity = Convert.ToInt32(txtGridColorOpacity.Value)
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtThickness_EditValueChanged(sender As Object, e As EventArgs) Handles txtThickness.EditValueChanged
        If txtThickness.IsEditorActive Then
            mduCodes.MySettings.WatermarkGridOptions.Thickness = Convert.ToInt32(txtThickness.Value)
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtCellWidth_EditValueChanged(sender As Object, e As EventArgs) Handles txtCellWidth.EditValueChanged
        If txtCellWidth.IsEditorActive Then
            mduCodes.MySettings.WatermarkGridOptions.CellWidth = Convert.ToInt32(txtCellWidth.Value)
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtGridColorPicker_SelectedColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtGridColorPicker.SelectedColorChanged
        Me.txtGridColor.Color = Me.txtGridColorPicker.SelectedColor
        ' Focusing the color box makes it the active editor, so the handler called next passes its
        ' IsEditorActive check and saves the picked color.
        Me.txtGridColor.Focus()
        Me.txtGridColor_EditValueChanged(Me.txtGridColor, New EventArgs())
    End Sub
End Class
