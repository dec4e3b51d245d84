' Edits the image-watermark settings in MySettings.WatermarkImageOptions and asks the hosting main
' form to redraw its preview after each change. Load copies the saved options into the editors.
' Each change handler writes back only while its editor is active, so values assigned in code
' during load neither overwrite settings nor trigger refreshes. The chosen PNG is loaded into
' pbPreview, and its pixel size drives the aspect-ratio link between width and height and the
' original-size reset.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports FENTEDOR.Colors.Tools
Public Class ImageWatermarkUC
    ''' <summary>
    ''' RefreshMainWindowPreview finds the host through FindForm and does not read this field.
    ''' </summary>
    Dim _mainform As frmMainBasic = Nothing


    Property Mainform() As frmMainBasic
        Get
            Return _mainform
        End Get
        Set(ByVal value As frmMainBasic)
            _mainform = value
        End Set
    End Property




    Private Sub ImageWatermarkUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim o As WatermarkImage = MySettings.WatermarkImageOptions
        chkEnable.Checked = o.Enabled
        ' Width and height are captured before the image path is set, because setting the path
        ' loads the image and resets both stored values to the image's original size.
        Dim savedWidth = o.Width
        Dim savedHeight = o.Height
        txtImagePath.Text = o.ImagePath
        txtAlignment.SelectedIndex = o.Alignment
        txtOpacity.Value = o.Opacity
        txtWidth.Value = savedWidth
        txtHeight.Value = savedHeight
        ' Writes the captured size back over the original-size values that loading the path
        ' stored.
        MySettings.WatermarkImageOptions.Width = savedWidth
        MySettings.WatermarkImageOptions.Height = savedHeight
        chkAspectRatio.Checked = o.AspectRatio
        o = Nothing
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub

    Sub RefreshMainWindowPreview()
        Try
            ' Before the control is placed on a form there is nothing to refresh.
            If Me.FindForm Is Nothing Then
                Return
            End If
            ' Any exception here, including a host that is not a frmMainBasic, is swallowed, so
            ' editing a value never raises an error.
            CType(Me.FindForm(), frmMainBasic).RefreshPreview()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnable.CheckedChanged
        ' IsEditorActive separates user edits from values assigned in code, such as those set
        ' during Load.
        If chkEnable.IsEditorActive Then
            MySettings.WatermarkImageOptions.Enabled = chkEnable.Checked
            RefreshMainWindowPreview()
        End If
    End Sub


    Private Sub OnImagePathChange(sender As Object, e As EventArgs) Handles txtImagePath.EditValueChanged
        ' A blank path or a missing file leaves the preview image and the stored path unchanged.
        If txtImagePath.Text.Trim() <> "" AndAlso FileIO.FileSystem.FileExists(txtImagePath.Text.Trim()) Then
            Dim previousImage As Image = pbPreview.Image
            pbPreview.Image = FENTEDOR.ImageTools.Codes.LoadImage(txtImagePath.Text.Trim())
            ' The old image is disposed only when it is a different object from the newly loaded
            ' one.
            If previousImage IsNot Nothing AndAlso previousImage IsNot pbPreview.Image Then previousImage.Dispose()
            MySettings.WatermarkImageOptions.ImagePath = txtImagePath.Text
            RefreshMainWindowPreview()
            ' A newly chosen image resets the watermark size to the image's own pixel dimensions.
            lblOriginalSize_Click(Nothing, Nothing)
        End If


    End Sub

    Private Sub txtImagePath_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles txtImagePath.ButtonClick
        Using o As OpenFileDialog = New OpenFileDialog()

        With o
            .Filter = "Image Files(*.PNG)|*.PNG"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Setting EditValue raises EditValueChanged, so OnImagePathChange loads and stores
                ' the file.
                txtImagePath.EditValue = .FileName
                RefreshMainWindowPreview()
            End If
        End With

        End Using

    End Sub

    Private Sub OnAlignmentChange(sender As Object, e As EventArgs) Handles txtAlignment.SelectedIndexChanged
        If txtAlignment.IsEditorActive Then
            MySettings.WatermarkImageOptions.Alignment = txtAlignment.SelectedIndex
            RefreshMainWindowPreview()
        End If
    End Sub


    Private Sub OnOpacityChange(sender As Object, e As EventArgs) Handles txtOpacity.EditValueChanged
        If txtOpacity.IsEditorActive Then
            MySettings.WatermarkImageOptions.Opacity = txtOpacity.Value
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub OnWidthChange(sender As Object, e As EventArgs) Handles txtWidth.EditValueChanged
        If txtWidth.IsEditorActive Then
            '-- user changed the value in width change event.
            If chkAspectRatio.Checked AndAlso pbPreview.Image IsNot Nothing Then
                ' Height follows width in proportion to the image. For a 200x100 image, a width of
                ' 50 gives (50 / 200) * 100 = 25.
                txtHeight.Text = (txtWidth.Value / pbPreview.Image.Width) * pbPreview.Image.Height
            End If
            MySettings.WatermarkImageOptions.Width = txtWidth.Value
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub OnHeightChange(sender As Object, e As EventArgs) Handles txtHeight.EditValueChanged
        If txtHeight.IsEditorActive Then
            If chkAspectRatio.Checked AndAlso pbPreview.Image IsNot Nothing Then
                ' Width follows height. For a 200x100 image, a height of 40 gives (40 / 100) * 200
                ' = 80.
                txtWidth.Text = (txtHeight.Value / pbPreview.Image.Height) * pbPreview.Image.Width
            End If
            MySettings.WatermarkImageOptions.Height = txtHeight.Value
            RefreshMainWindowPreview()
        End If
    End Sub


    Private Sub lblOriginalSize_Click(sender As Object, e As EventArgs) Handles lblOriginalSize.Click
        If pbPreview.Image IsNot Nothing Then
            txtWidth.Value = pbPreview.Image.Width
            txtHeight.Value = pbPreview.Image.Height

            MySettings.WatermarkImageOptions.Width = pbPreview.Image.Width
            MySettings.WatermarkImageOptions.Height = pbPreview.Image.Height
            RefreshMainWindowPreview()
        End If
    End Sub

    Private Sub chkAspectRatio_CheckedChanged(sender As Object, e As EventArgs) Handles chkAspectRatio.CheckedChanged
        If chkAspectRatio.IsEditorActive Then
            MySettings.WatermarkImageOptions.AspectRatio = chkAspectRatio.Checked
            ' OnWidthChange does nothing unless txtWidth is the active editor, so focus is moved
            ' there first. With the box ticked, the height is then recalculated from the current
            ' width.
            txtWidth.Focus()
            OnWidthChange(Nothing, Nothing)
            RefreshMainWindowPreview()
        End If

    End Sub

    ''' <summary>
    ''' Runs before the new width is committed and stores the proposed e.NewValue, so the settings
    ''' track the value while it is still being edited.
    ''' </summary>
    Private Sub txtWidth_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles txtWidth.EditValueChanging
        '-- change height based on aspect ratio.
        If txtWidth.IsEditorActive Then
            If chkAspectRatio.Checked AndAlso pbPreview.Image IsNot Nothing Then

                txtHeight.Text = (e.NewValue / pbPreview.Image.Width) * pbPreview.Image.Height
                ' The text just computed is converted implicitly when it is stored as the height.
                MySettings.WatermarkImageOptions.Height = txtHeight.Text
            End If
            MySettings.WatermarkImageOptions.Width = e.NewValue
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the width-changing handler: the proposed height is stored, and with the box ticked
    ''' the width is recalculated from it.
    ''' </summary>
    Private Sub txtHeight_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles txtHeight.EditValueChanging
        '-- change Width based on aspect ratio.
        If txtHeight.IsEditorActive Then
            If chkAspectRatio.Checked AndAlso pbPreview.Image IsNot Nothing Then

                txtWidth.Text = (e.NewValue / pbPreview.Image.Height) * pbPreview.Image.Width
                MySettings.WatermarkImageOptions.Width = txtWidth.Text
            End If
            MySettings.WatermarkImageOptions.Height = e.NewValue
        End If
    End Sub
End Class
