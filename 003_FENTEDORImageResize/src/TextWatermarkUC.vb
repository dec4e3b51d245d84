' Edits the text watermark settings in mduCodes.MySettings.WatermarkTextOptions and keeps the main
' window preview in step with them. On load the control fills the font list with installed font
' families and copies each stored option into its editor. After that, each editor's change handler
' writes its one value back into the same shared options object and asks the hosting form to
' redraw. Handlers write only while their editor is active, so values pushed in during load do not
' echo back into the settings.
Imports System.Collections.ObjectModel
Imports System.Drawing.Text
Imports DevExpress.XtraEditors
Imports FENTEDOR.Colors

Public Class TextWatermarkUC
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property Mainform As frmMainBasic = Nothing

    ''' <summary>
    ''' Collects the names of the installed font families in the order the system reports them. The
    ''' InstalledFontCollection is disposed when the Using block exits, but the returned string
    ''' collection stays usable.
    ''' </summary>
    Public Function InstalledFonts() As Collection(Of String)
        Using installedFontCollection As New InstalledFontCollection
            Dim collection As New Collection(Of String)
            For Each fontFamily As FontFamily In installedFontCollection.Families
                collection.Add(fontFamily.Name)
            Next
            Return collection
        End Using
    End Function

    ''' <summary>
    ''' The font list is filled first so that the saved font name set as EditValue matches an item.
    ''' Each assignment below raises that editor's change event, but no editor is active yet, so the
    ''' guarded handlers leave the settings untouched.
    ''' </summary>
    Private Sub TextWatermarkUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtFont.Properties.Items.AddRange(InstalledFonts.ToArray)
        Dim item = mduCodes.MySettings.WatermarkTextOptions
        Me.chkTextWatermark.Checked = item.Enabled
        Me.txtText.Text = item.Text
        Me.txtFont.EditValue = item.Font
        ' FontStyle and Alignment are stored as list positions, so the item order in these combo
        ' boxes must match the saved values: a stored 2 selects the third entry.
        Me.txtFontStyle.SelectedIndex = item.FontStyle
        Me.txtFontSize.Value = item.FontSize
        ' Colors are stored as hex strings, and the handlers below convert them back with
        ' ColorToHEX.
        Me.txtFontColor.Color = ColorHelper.HEXtoColor(item.FontColor)
        Me.txtTextOpacity.Value = item.FontOpacity
        Me.txtTextAlignment.SelectedIndex = item.Alignment
        Me.chkTextBackColor.Checked = item.TextBackColorEnabled
        Me.txtTextBackColor.Color = ColorHelper.HEXtoColor(item.TextBackColor)
        Me.txtBackColorOpacity.Value = item.TextBackColorOpacity
        Me.txtPadding.ObjectPadding = item.PaddingText
        item = Nothing
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Any exception is swallowed, so on a host form of another type, or with no form, the call has
    ''' no visible effect.
    ''' </summary>
    Public Sub RefreshMainWindowPreview()
        Try
            DirectCast(Me.FindForm, FENTEDOR.ImageResize.frmMainBasic).RefreshPreview()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Setting Color from code raises EditValueChanged while the editor is inactive. The editor is
    ''' therefore focused and its handler called directly, so the IsEditorActive check passes and
    ''' the picked color reaches the settings.
    ''' </summary>
    Private Sub txtFontColorPicker_SelectedColorChanged(sender As Object, e As EventArgs) Handles txtFontColorPicker.SelectedColorChanged
        Me.txtFontColor.Color = Me.txtFontColorPicker.SelectedColor
        Me.txtFontColor.Focus()
        txtFontColor_EditValueChanged(txtFontColor, New EventArgs)

    End Sub

    ''' <summary>
    ''' Follows the same path as the font color picker, for the text background color.
    ''' </summary>
    Private Sub txtTextBackColorPicker_SelectedColorChanged(sender As Object, e As EventArgs) Handles txtTextBackColorPicker.SelectedColorChanged
        Me.txtTextBackColor.Color = Me.txtTextBackColorPicker.SelectedColor
        Me.txtTextBackColor.Focus()
        txtTextBackColor_EditValueChanged(txtTextBackColor, New EventArgs)
    End Sub

    ''' <summary>
    ''' Each handler below follows one pattern: when its editor is active, it stores the new value
    ''' in the shared options and refreshes the preview.
    ''' </summary>
    Private Sub chkTextWatermark_CheckedChanged(sender As Object, e As EventArgs) Handles chkTextWatermark.CheckedChanged
        If chkTextWatermark.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.Enabled = chkTextWatermark.Checked
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtText_EditValueChanged(sender As Object, e As EventArgs) Handles txtText.EditValueChanged
        If txtText.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.Text = txtText.Text
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtFont_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtFont.SelectedIndexChanged
        If txtFont.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.Font = CStr(txtFont.EditValue)
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtFontStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtFontStyle.SelectedIndexChanged
        If txtFontStyle.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.FontStyle = txtFontStyle.SelectedIndex
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtFontSize_EditValueChanged(sender As Object, e As EventArgs) Handles txtFontSize.EditValueChanged
        If txtFontSize.IsEditorActive Then
            ' CInt rounds fractional spin values to the nearest whole number, with halves going to
            ' even, so 12.5 becomes 12.
            mduCodes.MySettings.WatermarkTextOptions.FontSize = CInt(txtFontSize.Value)
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtFontColor_EditValueChanged(sender As Object, e As EventArgs) Handles txtFontColor.EditValueChanged
        If txtFontColor.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.FontColor = ColorHelper.ColorToHEX(Me.txtFontColor.Color)
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtTextOpacity_EditValueChanged(sender As Object, e As EventArgs) Handles txtTextOpacity.EditValueChanged
        If txtTextOpacity.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.FontOpacity = CInt(txtTextOpacity.Value)
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtTextAlignment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtTextAlignment.SelectedIndexChanged
        If txtTextAlignment.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.Alignment = Me.txtTextAlignment.SelectedIndex
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub chkTextBackColor_CheckedChanged(sender As Object, e As EventArgs) Handles chkTextBackColor.CheckedChanged
        If chkTextBackColor.IsEditorActive Then

            mduCodes.MySettings.WatermarkTextOptions.TextBackColorEnabled = Me.chkTextBackColor.Checked
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtTextBackColor_EditValueChanged(sender As Object, e As EventArgs) Handles txtTextBackColor.EditValueChanged
        If txtTextBackColor.IsEditorActive Then

            mduCodes.MySettings.WatermarkTextOptions.TextBackColor = ColorHelper.ColorToHEX(Me.txtTextBackColor.Color)
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub txtBackColorOpacity_EditValueChanged(sender As Object, e As EventArgs) Handles txtBackColorOpacity.EditValueChanged
        If txtBackColorOpacity.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.TextBackColorOpacity = CInt(txtBackColorOpacity.Value)
            RefreshMainWindowPreview()
        End If
    End Sub

    ''' <summary>
    ''' Padding arrives through the editor's own ObjectPaddingChanged event instead of
    ''' EditValueChanged, and it is stored whole in PaddingText.
    ''' </summary>
    Private Sub txtPadding_ObjectPaddingChanged(sender As Object, e As EventArgs) Handles txtPadding.ObjectPaddingChanged
        If txtPadding.IsEditorActive Then
            mduCodes.MySettings.WatermarkTextOptions.PaddingText = txtPadding.ObjectPadding
            RefreshMainWindowPreview()
        End If
    End Sub
End Class
