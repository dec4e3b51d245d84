' Adds an empty click handler for Label1 to the partial ucResize class.
Namespace FENTEDOR.ImageResize
<CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
Partial Public Class ucResize

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub
End Class
End Namespace
