' Edits the image-watermark options in MySettings.WatermarkImageOptions. Load copies the stored
' values into the editors, and each editor's change handler writes its value back and asks
' Mainform to redraw its preview. Most handlers act only when their editor is active, so values
' set from code are not written back. pbPreview holds the watermark image read from the chosen
' path and supplies the pixel size used for the original-size and aspect-ratio calculations.
' Mainform must be assigned before any change handler runs, because each one calls its
' RefreshPreview.
Imports FENTEDOR.BaseTools.My

Public Class frmImageWatermark

    Private var_Mainform As frmMainBasic = Nothing
    ''' <summary>
    ''' Set only while Load fills the editors. If setting the path there loads an image,
    ''' lblOriginalSize_Click runs, and this flag stops the saved Width and Height from being
    ''' replaced by the image's pixel size.
    ''' </summary>
    Private var_Loading As Boolean = False
    Public Property Mainform() As frmMainBasic
        Get
            Return var_Mainform
        End Get
        Set(value As frmMainBasic)
            var_Mainform = value
        End Set
    End Property


    Public Sub New()
        InitializeComponent()
        Icon = mduCodes.SoftwareIcon
    End Sub

    ''' <summary>
    ''' Closing by the user only hides, so this instance keeps its preview image and Mainform reference
    ''' for the next show.
    ''' </summary>
    Private Sub frmImageWatermark_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub frmImageWatermark_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        var_Loading = True
        With MySettings.WatermarkImageOptions
            Me.chkEnable.Checked = .Enabled

            Me.txtImagePath.Text = .ImagePath

            ' Alignment is stored as an index, so it depends on the order of the combo's items.
            Me.txtAlignment.SelectedIndex = .Alignment

            Me.txtOpacity.Value = .Opacity

            Me.txtWidth.Value = .Width
            Me.txtHeight.Value = .Height

            Me.chkAspectRatio.Checked = .AspectRatio
        End With
        var_Loading = False
    End Sub

    Private Sub btnHide_Click(sender As Object, e As EventArgs) Handles btnHide.Click
        Me.Hide()
    End Sub

    Private Sub chkEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnable.CheckedChanged
        If Me.chkEnable.IsEditorActive Then
            MySettings.WatermarkImageOptions.Enabled = Me.chkEnable.Checked
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtImagePath_EditValueChanged(sender As Object, e As EventArgs) Handles txtImagePath.EditValueChanged
        ' Only a non-blank path to an existing file is applied; otherwise the preview image and
        ' the stored path are left as they were. The stored path keeps the untrimmed text.
        If Me.txtImagePath.Text.Trim <> "" AndAlso FileIO.FileSystem.FileExists(Me.txtImagePath.Text.Trim) Then
            Dim oldImage As System.Drawing.Image = Me.pbPreview.Image
            Me.pbPreview.Image = FENTEDOR.ImageTools.Codes.LoadImage(Me.txtImagePath.Text.Trim)
            ' The old image is disposed only after the new one is in place, so the preview never
            ' shows a disposed image.
            If oldImage IsNot Nothing Then oldImage.Dispose()
            MySettings.WatermarkImageOptions.ImagePath = Me.txtImagePath.Text
            Mainform.RefreshPreview()

            ' Resets the size editors to the new image's pixel size.
            lblOriginalSize_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtImagePath_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtImagePath.ButtonClick
        Using openDialog As New OpenFileDialog
        With openDialog
            .Filter = "Image files(*.png)|*.png"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Setting EditValue raises EditValueChanged, which loads the image and stores the
                ' path.
                Me.txtImagePath.EditValue = .FileName
                Mainform.RefreshPreview()
            End If
        End With
        End Using
    End Sub

    Private Sub txtAlignment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtAlignment.SelectedIndexChanged
        If Me.txtAlignment.IsEditorActive Then
            MySettings.WatermarkImageOptions.Alignment = Me.txtAlignment.SelectedIndex
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtOpacity_EditValueChanged(sender As Object, e As EventArgs) Handles txtOpacity.EditValueChanged
        If Me.txtOpacity.IsEditorActive Then
            MySettings.WatermarkImageOptions.Opacity = txtOpacity.Value
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub txtWidth_EditValueChanged(sender As Object, e As EventArgs) Handles txtWidth.EditValueChanged
        If Me.txtWidth.IsEditorActive Then
            If chkAspectRatio.Checked AndAlso pbPreview.Image IsNot Nothing Then
                ' Keeps the image's proportions. For a 200x100 image and a width of 50, the height
                ' is 50 / 200 * 100 = 25. txtHeight is not the active editor, so its own handler
                ' skips the write, and the setting is stored directly on the next line.
                Me.txtHeight.Text = CStr(Me.txtWidth.Value / pbPreview.Image.Width * pbPreview.Image.Height)
                MySettings.WatermarkImageOptions.Height = Me.txtWidth.Value / pbPreview.Image.Width * pbPreview.Image.Height
            End If
            MySettings.WatermarkImageOptions.Width = txtWidth.Value
            Mainform.RefreshPreview()
        End If

    End Sub

    Private Sub txtHeight_EditValueChanged(sender As Object, e As EventArgs) Handles txtHeight.EditValueChanged
        If Me.txtHeight.IsEditorActive Then
            If chkAspectRatio.Checked AndAlso pbPreview.Image IsNot Nothing Then
                ' Mirror of the width case: for a 200x100 image and a height of 25, the width is
                ' 25 / 100 * 200 = 50.
                Me.txtWidth.Text = CStr(Me.txtHeight.Value / pbPreview.Image.Height * pbPreview.Image.Width)
                MySettings.WatermarkImageOptions.Width = Me.txtHeight.Value / pbPreview.Image.Height * pbPreview.Image.Width
            End If
            MySettings.WatermarkImageOptions.Height = txtHeight.Value
            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub lblOriginalSize_Click(sender As Object, e As EventArgs) Handles lblOriginalSize.Click
        If pbPreview.Image IsNot Nothing Then
            Me.txtWidth.Value = pbPreview.Image.Width
            Me.txtHeight.Value = pbPreview.Image.Height
            If Not var_Loading Then
                MySettings.WatermarkImageOptions.Width = Me.txtWidth.Value
                MySettings.WatermarkImageOptions.Height = Me.txtHeight.Value
            End If

            Mainform.RefreshPreview()
        End If
    End Sub

    Private Sub chkAspectRatio_CheckedChanged(sender As Object, e As EventArgs) Handles chkAspectRatio.CheckedChanged
        If Me.chkAspectRatio.IsEditorActive Then
            MySettings.WatermarkImageOptions.AspectRatio = Me.chkAspectRatio.Checked

            ' Focusing txtWidth lets the direct call below pass its IsEditorActive check. When the
            ' ratio has just been turned on, that call recomputes the height from the current
            ' width.
            txtWidth.Focus()
            txtWidth_EditValueChanged(Nothing, Nothing)

            Mainform.RefreshPreview()
        End If
    End Sub
End Class
