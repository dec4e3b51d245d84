Imports FENTEDOR.BaseTools

' The popup editors hand the value edited in their popup to the caller, and the colour
' picker takes the colour under the cursor.
<Collection("BaseTools windows")>
Public Class EditorTests

    <Fact>
    Public Sub PopupEditorsRaiseTheValueEditedInTheirPopup()
        ' The editors sit on a shown form, so their popups open against a live window.
        Using form As New Form With {.Size = New Size(400, 300)}
            Dim padding As New PaddingEditor With {.Location = New Point(10, 10)}
            Dim alignment As New AlignmentEditor With {.Location = New Point(10, 40)}
            Dim fontStyle As New FontStyleEditor With {.Location = New Point(10, 70)}
            form.Controls.AddRange(New Control() {padding, alignment, fontStyle})
            form.Show()
            Dim raised As New List(Of Padding)
            ' The handler records each value raised, and the last one is checked after the popup
            ' closes.
            AddHandler padding.ObjectPaddingChanged, Sub() raised.Add(padding.ObjectPadding)

            padding.ShowPopup()
            ' The popup's first child is the PaddingController, and it starts from the editor's
            ' current padding, 3 on every side.
            Dim controller = CType(padding.Properties.PopupControl.Controls(0), PaddingController)
            Assert.Equal(New Padding(3), controller.ObjectPadding)
            ' Only the controller changes here, and the editor picks up the new value once the
            ' popup closes.
            controller.SetPadding(New Padding(2, 5, 3, 0))
            padding.ClosePopup()
            ' DoEvents runs the messages queued by the close before the raised value is read.
            Application.DoEvents()
            Assert.Equal(New Padding(2, 5, 3, 0), raised.Last())
            ' The editor text is the standard Padding.ToString form of the new value.
            Assert.Equal(New Padding(2, 5, 3, 0).ToString(), padding.Text)

            alignment.ShowPopup()
            Dim selector = CType(alignment.Properties.PopupControl.Controls(0), AlignmentSelector)
            ' AllControls walks the nested children, and each button carries its ContentAlignment
            ' in Tag, so the click chooses BottomRight.
            MessageBoxTests.AllControls(selector).OfType(Of Button)().First(Function(b) CType(b.Tag, ContentAlignment) = ContentAlignment.BottomRight).PerformClick()
            Application.DoEvents()
            Assert.Equal(ContentAlignment.BottomRight, alignment.Alignment)
            Assert.Equal("BottomRight", alignment.Text)

            fontStyle.SetFontStyle(True, False, True, False)
            ' Setting the first and third flags gives Bold Or Underline, and the text lists the
            ' flags in the enum's comma format.
            Assert.Equal(Drawing.FontStyle.Bold Or Drawing.FontStyle.Underline, fontStyle.FontStyle)
            Assert.Equal("Bold, Underline", fontStyle.Text)
            form.Close()
        End Using
    End Sub

    ''' <summary>Presses, drags and releases the picker as the mouse does.</summary>
    Private Class DraggedPicker
        Inherits ColorPicker
        Public Sub Drag()
            ' The mouse handlers are protected, so a subclass calls them: press at (5,5), move
            ' with the left button held to (6,6), then release.
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, 6, 6, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, 6, 6, 0))
        End Sub
    End Class

    <Fact>
    Public Sub ColorPickerTakesTheColourUnderTheCursor()
        ' The form is placed manually at the screen origin, so the red panel's screen position is
        ' fixed.
        Using form As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(400, 300)}
            Dim red As New Panel With {.BackColor = Color.Red, .Location = New Point(0, 0), .Size = New Size(400, 150)}
            Dim picker As New DraggedPicker With {.Location = New Point(10, 200), .Size = New Size(60, 40)}
            form.Controls.AddRange(New Control() {red, picker})
            form.Show()
            ' Ten rounds of pumping, each followed by a 50 ms sleep, give the form about half a
            ' second to paint before a screen pixel is read.
            For i = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Next
            Dim picked As Color = Color.Empty
            AddHandler picker.SelectedColorChanged, Sub() picked = picker.SelectedColor
            ' Point (200,75) is the centre of the 400x150 red panel, so the pixel under the cursor
            ' during the drag is red.
            Cursor.Position = red.PointToScreen(New Point(200, 75))
            picker.Drag()
            ' ARGB integers are compared because Color.Equals also compares names, and a named
            ' Color.Red is not equal to an unnamed red colour.
            Assert.Equal(Color.Red.ToArgb(), picked.ToArgb())
            form.Close()
        End Using
    End Sub

End Class
