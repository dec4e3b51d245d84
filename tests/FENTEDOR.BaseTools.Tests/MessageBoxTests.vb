Imports FENTEDOR.BaseTools

' The library's message boxes show the buttons asked for and return the one chosen.
<Collection("BaseTools windows")>
Public Class MessageBoxTests

    ''' <summary>Clicks the named button of the first other open window once it shows.</summary>
    Friend Shared Function Answer(buttonText As String, Optional check As Action(Of Form) = Nothing) As Timer
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                        Dim button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = buttonText AndAlso b.Visible)
                                        If button Is Nothing Then Continue For
                                        ' Stopped before check and click, so a later tick cannot
                                        ' click again while the click's handler runs.
                                        closer.Stop()
                                        ' check sees the window before the click closes it.
                                        If check IsNot Nothing Then check(f)
                                        button.PerformClick()
                                        Return
                                    Next
                                End Sub
        closer.Start()
        ' Returned running; the caller's Using disposes it, which stops it if no button ever
        ' showed.
        Return closer
    End Function

    Friend Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        ' Depth-first, each control before its children, the parent itself excluded; lazy, so each
        ' enumeration walks the tree anew.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Public Sub MessageShowsTheButtonsAskedForAndReturnsTheAnswer()
        Dim shown As String() = Nothing
        ' The visible button texts are sorted, so their order on the window does not matter.
        Using closer = Answer("No", Sub(f) shown = AllControls(f).OfType(Of Button)().Where(Function(b) b.Visible).Select(Function(b) b.Text).OrderBy(Function(t) t).ToArray())
            Dim box As New Message With {.Title = "Keep", .Text = "Keep the originals?", .Buttons = MessageBoxButtons.YesNoCancel}
            ' Show blocks until the closer clicks No, then returns that result.
            Assert.Equal(DialogResult.No, box.Show())
        End Using
        Assert.Equal({"Cancel", "No", "Yes"}, shown)
    End Sub

End Class
