' The splash screen shown while the program starts: the logo on a plain borderless form.
Public Class frmSplash
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        Size = New Size(400, 250)
        Controls.Add(New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.CenterImage, .Image = Global.ImageResize.Resources.Resources2.logo})
    End Sub

End Class
