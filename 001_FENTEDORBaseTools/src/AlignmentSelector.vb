' The AlignmentEditor's popup: nine buttons that pick a ContentAlignment.
Public Class AlignmentSelector
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' OK is raised on every click, after the new alignment is marked and Modified set, so one
    ''' click both picks a value and lets the editor close the popup.
    ''' </summary>
    Public Event OK(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Set True by a click and never reset here, so the owner must clear it before reusing the
    ''' popup.
    ''' </summary>
    Public Property Modified As Boolean
    Private _Alignment As ContentAlignment = ContentAlignment.MiddleCenter
    Private ReadOnly grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .RowCount = 3}

    Public Sub New()
        For i As Integer = 0 To 2
            grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3F))
            grid.RowStyles.Add(New RowStyle(SizeType.Percent, 33.3F))
        Next
        ' GetValues returns the nine values in ascending order (1, 2, 4 up to 1024), and the grid
        ' fills row by row, so the top row is TopLeft, TopCenter and TopRight.
        For Each value As ContentAlignment In [Enum].GetValues(GetType(ContentAlignment))
            Dim btn As New Button With {.Dock = DockStyle.Fill, .Tag = value}
            AddHandler btn.Click, AddressOf Button_Click
            grid.Controls.Add(btn)
        Next
        Controls.Add(grid)
        ' Running the setter marks the MiddleCenter button with "X" before anything is picked.
        Alignment = _Alignment
    End Sub

    Public Property Alignment As ContentAlignment
        Get
            Return _Alignment
        End Get
        Set(ByVal value As ContentAlignment)
            _Alignment = value
            For Each btn As Control In grid.Controls
                ' Only the button whose Tag equals the value shows "X"; the others are cleared.
                btn.Text = If(CType(btn.Tag, ContentAlignment) = value, "X", "")
            Next
        End Set
    End Property

    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        Alignment = CType(CType(sender, Control).Tag, ContentAlignment)
        Modified = True
        RaiseEvent OK(Me, e)
    End Sub
End Class
