Partial Class TreeView
    Inherits System.Windows.Forms.TreeView

    Private Sub InitializeComponent()

        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
