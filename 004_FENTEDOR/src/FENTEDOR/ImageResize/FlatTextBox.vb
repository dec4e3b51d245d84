' A flat, rounded-box input control that wraps an inner edit box, paints its own background and
' border, and passes text, focus, clipboard, selection and autocomplete calls through to that box.
' ReSizePar places the edit box inside the rounded frame from Radius, Offset and Height. OnResize
' and OnFontChanged call it, and so does OnPaint whenever the edit box width no longer matches,
' which is how Radius and Offset changes (their setters only invalidate) reach the layout. The Up
' and Down arrows call Increase and Decrease within Maximum, Minimum and AllowNegativeValues,
' while KeyPress lets through only digits, period, minus and backspace. Entering or leaving the
' edit box sets _IsActive, which picks the border colour in OnPaint, and raises FocusChanged;
' SetValue stores a baseline that IsValueChanged compares with the current text.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace FENTEDOR.ImageResize
<DefaultEvent("TextChanged"), DefaultProperty("Text")>
<ToolboxBitmap(GetType(FlatTextBox), "TextBox_16x.png")>
Partial Public Class FlatTextBox

    <Browsable(True)>
    Public Event TextChanged(sender As Object, e As EventArgs)

    Public Event FocusChanged(sender As Object, e As FocusChangedEventArgs)


    ''' <summary>
    ''' Picks which bracket pair GetStartVar and GetEndVar return, and so which delimiters the click
    ''' auto-selection in EditBox_MouseUp looks for.
    ''' </summary>
    Public Enum VariableTypes
        Parenthesis = 0
        SquareBrakets = 1
        CurlyBrackets = 2
    End Enum

    Private P As Pen
    Private _IsActive As Boolean


    Private _AutoSelParameters As Boolean
    Private _VarType As VariableTypes
    ''' <summary>
    ''' Baseline text recorded by SetValue; IsValueChanged compares the current text against it.
    ''' </summary>
    Private _OldVal As String
    ''' <summary>
    ''' _parHeight is the control height ReSizePar last laid out for, so a resize that changes
    ''' neither height nor the expected edit box width skips the relayout.
    ''' </summary>
    Private _Radius, _parHeight As Integer
    Private _offset As Point
    Private _focusedColor As Color
    Private _bordercolor As Color
    Private _NullText As String
    ''' <summary>
    ''' Amount added or removed by one Up or Down arrow press in Increase and Decrease.
    ''' </summary>
    Private _Step As Single
    Private _Int As Boolean
    ''' <summary>
    ''' A value of 0 turns the limits off: Increase skips its check when Maximum is 0, and Decrease
    ''' skips its check only when both are 0.
    ''' </summary>
    Private _max, _min As Double
    Private _negative As Boolean
    Private _helptitle, _helpcntnt As String
    Private _helpicon As ToolTipIcon

    Private Sub FlatTextBox_Load(sender As Object, e As EventArgs)
        ReSizePar()
        EditBox.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub

    <Category("Appearance")>
    Public ReadOnly Property IsEditorActive As Boolean
        Get
            Return _IsActive
        End Get
    End Property

    <Browsable(True), Category("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Alignment As HorizontalAlignment
        Get
            Return EditBox.TextAlign
        End Get
        Set(value As HorizontalAlignment)
            EditBox.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base Text so reads and writes go straight to the edit box; EditBox_TextChanged
    ''' copies the value back into MyBase.Text.
    ''' </summary>
    <Browsable(True), Category("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Shadows Property Text As String
        Get
            Return EditBox.Text
        End Get
        Set(value As String)
            EditBox.Text = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Public Property AutoSelectParameters As Boolean
        Get
            Return _AutoSelParameters
        End Get
        Set(value As Boolean)
            _AutoSelParameters = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Public Property VariableType As VariableTypes
        Get
            Return _VarType
        End Get
        Set(value As VariableTypes)
            _VarType = value
        End Set
    End Property

    <Category("Appearance")>
    Public ReadOnly Property OldValue As String
        Get
            Return _OldVal
        End Get
    End Property

    <Category("Appearance")>
    Public Property Radius As Integer
        Get
            Return _Radius
        End Get
        Set(value As Integer)
            _Radius = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Public Property Offset As Point
        Get
            Return _offset
        End Get
        Set(value As Point)
            _offset = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Public Property FocusedColor As Color
        Get
            Return _focusedColor
        End Get
        Set(value As Color)
            _focusedColor = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Public Property BorderColor As Color
        Get
            Return _bordercolor
        End Get
        Set(value As Color)
            _bordercolor = value
            Me.P = New Pen(value)
            Invalidate()
        End Set
    End Property

    <Category("Behavior"), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overloads Property [ReadOnly] As Boolean
        Get
            Return EditBox.ReadOnly
        End Get
        Set(value As Boolean)
            EditBox.ReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' The getter also writes the value to the edit box hint, so the hint matches _NullText
    ''' whenever the property is read.
    ''' </summary>
    <Category("Appearance")>
    Public Overloads Property NullText As String
        Get
            EditBox.Hint = _NullText
            Return _NullText
        End Get
        Set(value As String)
            _NullText = value
            EditBox.Hint = _NullText
        End Set
    End Property

    <Category("Behavior"), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overloads Property AutoCompleteSource As AutoCompleteSource
        Get
            Return EditBox.AutoCompleteSource
        End Get
        Set(value As AutoCompleteSource)
            EditBox.AutoCompleteSource = value
        End Set
    End Property


    <Category("Appearance")>
    Public Property [Step] As Single
        Get
            Return _Step
        End Get
        Set(value As Single)
            _Step = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Public Property IsInteger As Boolean
        Get
            Return _Int
        End Get
        Set(value As Boolean)
            _Int = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Public Property Maximum As Double
        Get
            Return _max
        End Get
        Set(value As Double)
            _max = value
        End Set
    End Property

    <Category("Appearance")>
    Public Property Minimum As Double
        Get
            Return _min
        End Get
        Set(value As Double)
            _min = value
        End Set
    End Property

    Public Property AllowNegativeValues As Boolean
        Get
            Return _negative
        End Get
        Set(value As Boolean)
            _negative = value
        End Set
    End Property


    <Category("Help")>
    Public Property Title As String
        Get
            Return _helptitle
        End Get
        Set(value As String)
            _helptitle = value
            Me.tpHelp.ToolTipTitle = Me._helptitle
        End Set
    End Property

    ''' <summary>
    ''' The same tooltip is set on both the outer control and the edit box, so hovering over either
    ''' one shows the help text.
    ''' </summary>
    <Category("Help")>
    Public Property Content As String
        Get
            Return _helpcntnt
        End Get
        Set(value As String)
            _helpcntnt = value
            Me.tpHelp.SetToolTip(Me, Me._helpcntnt)
            Me.tpHelp.SetToolTip(Me.EditBox, Me._helpcntnt)
        End Set
    End Property

    <Category("Help")>
    Public Property HelpIcon As ToolTipIcon
        Get
            Return _helpicon
        End Get
        Set(value As ToolTipIcon)
            _helpicon = value
            Me.tpHelp.ToolTipIcon = Me._helpicon
        End Set
    End Property

    ''' <summary>
    ''' Moves focus to the edit box, so typing always reaches the inner box even when the outer
    ''' control is the one that received focus.
    ''' </summary>
    Protected Overloads Overrides Sub OnGotFocus(e As EventArgs)
        EditBox.Focus()
        MyBase.OnGotFocus(e)
    End Sub

    ''' <summary>
    ''' Fills the rounded path in dark gray and sets the edit box colours to match. The border is
    ''' steel blue while the editor is active and light gray otherwise. The width check then reruns
    ''' the layout whenever Radius, Offset or Width have changed since the last ReSizePar.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Try
            Dim B = GetFigurePath()
            Dim pn = New Pen(Color.FromArgb(200, 200, 200))
            Dim b1 = New SolidBrush(Color.FromArgb(70, 70, 70))
            Dim pselb = New Pen(Color.SteelBlue)
            Dim pselw = New Pen(Color.White)

            Dim gr = e.Graphics
            gr.InterpolationMode = InterpolationMode.HighQualityBicubic
            gr.CompositingQuality = CompositingQuality.HighQuality
            gr.SmoothingMode = SmoothingMode.HighQuality
            gr.FillPath(b1, B)
            EditBox.BackColor = b1.Color
            EditBox.ForeColor = pselw.Color
            If Me._IsActive Then
                gr.DrawPath(pselb, B)
            Else
                gr.DrawPath(pn, B)
            End If
            gr = Nothing
            If EditBox.Width <> Me.Width - Me.Offset.X * 2 - Me.Radius * Me.Height / 100 * 2 - 10 Then
                ReSizePar()
            End If
            B.Dispose()
            pn.Dispose()
            b1.Dispose()
            pselw.Dispose()
            pselb.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks for a missing EditBox first, because the font can change while the edit box does not
    ''' yet exist. The new height of EditBox.Height + 10 leaves 5 pixels above and below the box,
    ''' matching the Top of 5 set in ReSizePar.
    ''' </summary>
    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        If EditBox IsNot Nothing Then
            EditBox.Font = Me.Font
            ReSizePar()
            Me.Height = EditBox.Height + 10
        End If

    End Sub
    ''' <summary>
    ''' Me.Height is set before Left and Width are worked out, so the corner inset uses the new
    ''' height. Example with Width 200, Radius 10, Offset (0,0) and an edit box 20 high: Height
    ''' becomes 30, the inset is 10*30/100 = 3, Left is 3+0+5 = 8, and Width is 200-0-6-10 = 184.
    ''' </summary>
    Private Sub ReSizePar()
        Try
            If EditBox Is Nothing Then Exit Sub
            If _parHeight <> Me.Height OrElse EditBox.Width <> Me.Width - Me.Offset.X * 2 - Me.Radius * Me.Height / 100 * 2 - 10 Then
                Me.Height = EditBox.Height + 10
                EditBox.Top = 5 + Me.Offset.Y
                EditBox.Left = CDbl(Me.Radius * Me.Height) / 100 + Me.Offset.X + 5
                EditBox.Width = CDbl(Me.Width - Me.Offset.X * 2 - Me.Radius * Me.Height / 100 * 2 - 10)

                ' Edit boxes 11 pixels high or less get a smaller minimum margin of 6 instead of
                ' 10.
                If EditBox.Height <= 11 Then
                    Me.MinimumSize = New Size(10, EditBox.Height + 6)
                Else
                    Me.MinimumSize = New Size(10, EditBox.Height + 10)
                End If
                _parHeight = Me.Height
            End If


        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ReSizePar()
    End Sub

    Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
        MyBase.OnContextMenuStripChanged(e)
        If EditBox IsNot Nothing Then
            EditBox.ContextMenuStrip = Me.ContextMenuStrip
        End If
    End Sub

    ''' <summary>
    ''' Example with Maximum 10 and Step 1: from 9.5, Round(10.5) is more than 10, so the text stays
    ''' as it is; from 12, which is already above Maximum, it becomes 13. Double values are rounded
    ''' to three decimals so repeated fractional steps do not pile up binary noise.
    ''' </summary>
    Public Sub Increase()
        ' Empty or non-numeric text is left as it is.
        Dim val As Double
        If Not Double.TryParse(EditBox.Text, val) Then Exit Sub
        ' A Maximum of 0 disables this check. From Maximum or below, a step that would go past it is
        ' not taken; a value typed above it steps on.
        If Maximum <> 0 AndAlso val <= Maximum AndAlso Math.Round(val + [Step], 3) > Maximum Then
            Exit Sub
        End If
        If IsInteger Then
            Dim inval = Integer.Parse(EditBox.Text)
            EditBox.Text = CType(inval + [Step], String)
        Else
            Dim inval = Double.Parse(EditBox.Text)
            EditBox.Text = CType(Math.Round(inval + [Step], 3), String)
        End If
    End Sub

    ''' <summary>
    ''' Example with Minimum 2 and Step 1: from 2.5 the result 1.5 is below Minimum, so nothing
    ''' changes. With AllowNegativeValues off and both limits 0, a value of 0.5 also stays the same,
    ''' because 0.5 - 1 would be below 0.
    ''' </summary>
    Public Sub Decrease()
        Dim val As Double
        If Not Double.TryParse(EditBox.Text, val) Then Exit Sub
        ' With Maximum and Minimum both 0 this check is off. From Minimum or above, a step that would
        ' go below it is not taken; a value typed below it steps on.
        If (Maximum <> 0 OrElse Minimum <> 0) AndAlso val >= Minimum AndAlso Math.Round(val - [Step], 3) < Minimum Then
            Exit Sub
        End If
        ' When negative values are off, a step that would go below 0 is not taken.
        If val - [Step] < 0 AndAlso Not AllowNegativeValues Then Exit Sub
        If IsInteger Then
            Dim inval = Integer.Parse(EditBox.Text)
            EditBox.Text = CType(inval - [Step], String)
        Else
            Dim inval = Double.Parse(EditBox.Text)
            EditBox.Text = CType(Math.Round(inval - [Step], 3), String)
        End If
    End Sub

    ''' <summary>
    ''' The rectangle is shrunk by Padding and by one more pixel on the right and bottom, so the
    ''' border pen stays inside the client area. A Radius of 5 or less gives square corners.
    ''' </summary>
    Private Function GetFigurePath() As GraphicsPath
        Dim B = New GraphicsPath()
        Dim won As Rectangle = New Rectangle(Me.Padding.Left, Me.Padding.Top, Me.Width - (Me.Padding.Left + Me.Padding.Right) - 1, Me.Height - (Me.Padding.Top + Me.Padding.Bottom) - 1)
        If Radius <= 5 Then
            With B
                .AddRectangle(won)
            End With
            Return B
        End If

        B = GetFigurePath(won)
        Return B
    End Function

    ''' <summary>
    ''' The corner size is Radius percent of the shorter side; a 199x29 rectangle with Radius 20
    ''' gives 5.8, so each arc is drawn in an 11.6 square. The arcs run clockwise from the top-left,
    ''' and CloseFigure joins them with straight edges.
    ''' </summary>
    Private Function GetFigurePath(rect As RectangleF) As GraphicsPath
        Dim path = New GraphicsPath()
        With path
            If Radius = 0 Then
                .AddRectangle(rect)
            Else
                Dim size As Single = Math.Min(rect.Width, rect.Height) * Radius / 100
                Dim arc As New RectangleF(rect.Location, New SizeF(size * 2, size * 2))
                .AddArc(arc, 180, 90)
                arc.X = rect.Right - size * 2
                .AddArc(arc, 270, 90)
                arc.Y = rect.Bottom - size * 2
                .AddArc(arc, 0, 90)
                arc.X = rect.Left
                .AddArc(arc, 90, 90)
            End If
            .CloseFigure()
        End With
        Return path
    End Function

    Private Sub FlatTextBox_Click(sender As Object, e As EventArgs)
        EditBox.Focus()
    End Sub

    Private Sub FlatTextBox_BackColorChanged(sender As Object, e As EventArgs)
        EditBox.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' Marks the editor active so OnPaint draws the focused border, then tells FocusChanged
    ''' subscribers that focus was gained.
    ''' </summary>
    Private Sub EditBox_Enter(sender As Object, e As EventArgs) Handles EditBox.Enter
        Me.P = New Pen(FocusedColor)
        Me._IsActive = True
        Me.Invalidate()
        RaiseEvent FocusChanged(Me, New FocusChangedEventArgs(True))
    End Sub

    ''' <summary>
    ''' Reverses EditBox_Enter: clears the active flag, repaints with the normal border and raises
    ''' FocusChanged with False.
    ''' </summary>
    Private Sub EditBox_Leave(sender As Object, e As EventArgs) Handles EditBox.Leave
        Me.P = New Pen(Me.BorderColor)
        Me._IsActive = False
        Me.Invalidate()
        RaiseEvent FocusChanged(Me, New FocusChangedEventArgs(False))

    End Sub


    Private Sub _DrawLines(ByVal g As Graphics, ByVal X As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal r As Integer)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.CompositingQuality = CompositingQuality.HighQuality
        g.SmoothingMode = SmoothingMode.HighQuality

        Dim rectF1 As RectangleF = New RectangleF(X, y, w, h)
        Dim rectF2 As RectangleF = New RectangleF(rectF1.Location, New SizeF(r, r))
        g.DrawArc(Me.P, rectF2, 180, 90)
        g.DrawLine(Me.P, X + CInt(r / 2), y, X + w - CInt(r / 2), y)
        rectF2.X = rectF1.Right - r
        g.DrawArc(Me.P, rectF2, 270, 90)
        g.DrawLine(Me.P, X + w, y + CInt(r / 2), X + w, y + h - CInt(r / 2))
        rectF2.Y = rectF1.Bottom - r
        g.DrawArc(Me.P, rectF2, 0, 90)
        g.DrawLine(Me.P, X + CInt(r / 2), y + h, X + w - CInt(r / 2), y + h)
        rectF2.X = rectF1.Left
        g.DrawArc(Me.P, rectF2, 90, 90)
        g.DrawLine(Me.P, X, y + CInt(r / 2), X, y + h - CInt(r / 2))
    End Sub

    ''' <summary>
    ''' Keeps the base Text in step with the edit box and raises this control's TextChanged with the
    ''' edit box as sender.
    ''' </summary>
    Private Sub EditBox_TextChanged(sender As Object, e As EventArgs) Handles EditBox.TextChanged
        MyBase.Text = EditBox.Text
        RaiseEvent TextChanged(EditBox, e)
    End Sub

    Private Sub EditBox_Paint(sender As Object, e As PaintEventArgs) Handles EditBox.Paint

    End Sub

    Public Overloads Sub Focus()
        EditBox.Focus()
    End Sub

    Public Sub Copy()
        EditBox.Copy()
    End Sub

    Public Sub Cut()
        EditBox.Cut()
    End Sub

    Public Sub SelectAll()
        Me.EditBox.SelectAll()
    End Sub

    Public Sub Paste()
        EditBox.Paste()
    End Sub


    ''' <summary>
    ''' Sets both the baseline and the text, so IsValueChanged returns False straight after this
    ''' call.
    ''' </summary>
    Public Sub SetValue(val As String)
        _OldVal = val
        Me.Text = val
    End Sub

    ''' <summary>
    ''' Example: after SetValue("5"), typing "6" returns True, and typing "5" again returns False.
    ''' This is a plain string comparison, so "5.0" counts as changed.
    ''' </summary>
    Public Function IsValueChanged() As Boolean
        If Me._OldVal <> Me.Text Then Return True Else Return False
    End Function

    Public Overloads Sub [Select](start As Integer, length As Integer)
        Me.EditBox.[Select](start, length)
    End Sub

    Public Sub ClearSelection()
        Me.EditBox.SelectionLength = 0
    End Sub

    Public Sub AddToAutoComplete(str As String)
        EditBox.AutoCompleteCustomSource.Add(str)
    End Sub

    Public Sub ClearAutoComplete()
        EditBox.AutoCompleteCustomSource.Clear()
    End Sub

    Public Sub AddToAutoComplete(str As String())
        EditBox.AutoCompleteCustomSource.AddRange(str)
    End Sub

    Public Sub AddToAutoComplete(str As List(Of String))
        EditBox.AutoCompleteCustomSource.AddRange(str.ToArray())
    End Sub

    ''' <summary>
    ''' Scans left from the caret, including the character at the caret, for the nearest opening
    ''' delimiter, then scans right for the nearest closing one, and selects both with everything
    ''' between them. Example: in "a(bc)d", clicking at index 3 selects "(bc)", from 1 with length
    ''' 4. The two ends are the nearest ones found, not a checked matching pair.
    ''' </summary>
    Private Sub EditBox_MouseUp(sender As Object, e As MouseEventArgs) Handles EditBox.MouseUp
        If AutoSelectParameters Then
            ' A caret at the end of the text is skipped, because Chars(TextLength) would fall
            ' outside the string.
            If EditBox.SelectionStart <> EditBox.TextLength Then
                Dim lInd As Integer = -1
                Dim rInd As Integer = -1
                Dim startCount As Integer = EditBox.SelectionStart
                For i As Integer = startCount To 0 Step -1
                    If EditBox.Text.Chars(i) = GetStartVar() Then
                        lInd = i
                        Exit For
                    End If
                Next
                For i As Integer = EditBox.SelectionStart To EditBox.TextLength - 1
                    If EditBox.Text.Chars(i) = GetEndVar() Then
                        rInd = i
                        Exit For
                    End If
                Next
                If lInd <> -1 AndAlso rInd <> -1 Then
                    EditBox.SelectionStart = lInd
                    EditBox.SelectionLength = rInd - lInd + 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any other VariableType value returns an empty string; the same holds for GetEndVar.
    ''' </summary>
    Public Function GetStartVar() As String
        Select Case VariableType
            Case VariableTypes.CurlyBrackets
                Return "{"
            Case VariableTypes.Parenthesis
                Return "("
            Case VariableTypes.SquareBrakets
                Return "["
            Case Else
                Return ""
        End Select
    End Function

    Public Function GetEndVar() As String
        Select Case VariableType
            Case VariableTypes.CurlyBrackets
                Return "}"
            Case VariableTypes.Parenthesis
                Return ")"
            Case VariableTypes.SquareBrakets
                Return "]"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Setting Handled stops the edit box from also moving the caret for Up and Down. Each step
    ''' puts the caret at the end of the new value. All other keys are raised through this control's
    ''' OnKeyDown so its own KeyDown subscribers see them.
    ''' </summary>
    Private Sub EditBox_KeyDown(sender As Object, e As KeyEventArgs) Handles EditBox.KeyDown
        If e.KeyCode = Keys.Up Then
            Me.Increase()
            Me.GoToEnd()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Down Then
            Me.Decrease()
            Me.GoToEnd()
            e.Handled = True
        Else
            Me.OnKeyDown(e)
        End If

    End Sub
    Public Sub GoToEnd()
        Try
            EditBox.SelectionStart = EditBox.TextLength
            EditBox.SelectionLength = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inserts at the selection start without replacing any selected text, then puts the caret just
    ''' after the inserted text.
    ''' </summary>
    Public Overloads Sub Insert(Text As String)
        Dim index = EditBox.SelectionStart
        EditBox.Text = EditBox.Text.Insert(index, Text)
        EditBox.SelectionStart = index + Text.Length
        EditBox.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' InsertLoc must lie between 0 and the text length, or String.Insert throws.
    ''' </summary>
    Public Overloads Sub Insert(InsertLoc As Integer, Text As String)
        EditBox.Text = EditBox.Text.Insert(InsertLoc, Text)
        EditBox.SelectionStart = InsertLoc + Text.Length
        EditBox.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Using ASCII codes, backspace (8) and the digits (48 to 57) are always allowed. Minus (45) is
    ''' allowed only with AllowNegativeValues, and the period (46) only when IsInteger is off. Every
    ''' other character is blocked by setting Handled.
    ''' </summary>
    Private Sub EditBox_KeyPressNum(sender As Object, e As KeyPressEventArgs) Handles EditBox.KeyPress
        If Asc(e.KeyChar) <> 8 AndAlso Asc(e.KeyChar) <> 45 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                If Asc(e.KeyChar) <> 46 Then
                    e.Handled = True
                Else '46 == . And double is
                    If IsInteger Then e.Handled = True
                End If
            End If
        ElseIf Asc(e.KeyChar) = 45 Then
            If Not AllowNegativeValues Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Passes edit box clicks on to this control's OnClick, so Click handlers attached to the outer
    ''' control fire when the inner box is clicked.
    ''' </summary>
    Private Sub EditBox_Click(sender As Object, e As EventArgs) Handles EditBox.Click
        Me.OnClick(e)
    End Sub

End Class
End Namespace
