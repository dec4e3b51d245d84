' Keeps the preview and size label in step with the list selection, clearing both unless exactly
' one item is selected. For one item it either starts ProcessSelectedItem in the background or
' loads the image off the UI thread and shows its dimensions.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Ribbon.Gallery
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraLayout
Imports FENTEDOR.BaseTools.v3._0
Imports FENTEDOR.DataBase.v3._0

Partial Public Class frmMainBasic
    Inherits RibbonForm

    Private Async Sub lvItems_SelectionChanged(b As Object, e As EventArgs) Handles lvItems.SelectionChanged
        ' With nothing selected, the label is reset only if an image was showing.
        If lvItems.NumberOfSelection = 0 Then
            If pbPreview.Image IsNot Nothing Then
                pbPreview.Image.Dispose()
                pbPreview.Image = Nothing
                ucResizeOptions.lblSize.Tag = Nothing
                ucResizeOptions.lblSize.Text = MLangT.GetMessage(33450, langID:=Language)
            End If
        ElseIf lvItems.NumberOfSelection > 1 Then
            If pbPreview.Image IsNot Nothing Then pbPreview.Image.Dispose()
            pbPreview.Image = Nothing
            ucResizeOptions.lblSize.Tag = Nothing
            ucResizeOptions.lblSize.Text = MLangT.GetMessage(33450, langID:=Language)
            ' Leaving here skips the file-count update at the end.
            Exit Sub
        Else
            If chkPreview.Checked = True Then
                ' The task is started but not awaited, so the handler goes straight on to the file
                ' count.
                Dim MyTask As New Task(AddressOf ProcessSelectedItem)
                MyTask.Start()
            Else
                ' Await resumes on the UI thread, so the picture box is set from there.
                pbPreview.Image = Await Task.Run(AddressOf LoadSelectedImage)
                If pbPreview.Image Is Nothing Then
                    ucResizeOptions.lblSize.Tag = Nothing
                    ucResizeOptions.lblSize.Text = ""
                Else
                    ' The Tag keeps the size as a value alongside the formatted text.
                    ucResizeOptions.lblSize.Tag = pbPreview.Image.Size
                    ucResizeOptions.lblSize.Text = String.Format(MLangT.GetMessage(14036, langID:=Language), pbPreview.Image.Size.Width, pbPreview.Image.Size.Height)
                End If
            End If
        End If
        ucResizeOptions.NumberOfFiles = lvItems.ItemCount()
    End Sub

End Class
