' Shows a control in a drop-down under its Parent control.
Public Class Popup
    Inherits System.ComponentModel.Component

    Private _DropDown As ToolStripDropDown

    Public Property AnimationSpeed As Integer
    Public Property AutoClose As Boolean = True
    Public Property BorderColor As Color = SystemColors.ControlDark
    Public Property IsVisible As Boolean
    Public Property MinWidth As Integer = -1
    Public Property Parent As Control
    Public Property ShowShadow As Boolean
    Public Property UserControl As Control

    Public Sub Show()
        If _DropDown Is Nothing Then
            _DropDown = New DropDown With {.AutoClose = AutoClose, .DropShadowEnabled = ShowShadow, .Padding = Padding.Empty}
            _DropDown.Items.Add(New ToolStripControlHost(UserControl) With {.AutoSize = False, .Margin = Padding.Empty, .Padding = Padding.Empty})
            AddHandler _DropDown.Closed, Sub(s, e) IsVisible = False
            ' Mono leaves the hosted control's window at its old Location unless it is moved first.
            UserControl.Location = Point.Empty
        End If
        _DropDown.Items(0).Size = New Size(Math.Max(If(MinWidth < 0, Parent.Width, MinWidth), UserControl.Width), UserControl.Height)
        _DropDown.Show(Parent, New Point(0, Parent.Height))
        IsVisible = True
    End Sub

    Public Sub Hide()
        If _DropDown IsNot Nothing Then _DropDown.Close()
        IsVisible = False
    End Sub

    ''' <summary>
    ''' Mono's ToolStripDropDown.Close, called while the hosted control handles a click, leaves that
    ''' control holding the mouse (the rest of the click and its moves still reach it, hidden, and
    ''' change its pick) and the drop-down holding the keyboard (keys typed into the form are
    ''' dropped); Mono's ToolStrip.OnItemClicked ends that hold.
    ''' </summary>
    Private Class DropDown
        Inherits ToolStripDropDown

        Protected Overrides Sub OnClosed(e As ToolStripDropDownClosedEventArgs)
            DirectCast(Items(0), ToolStripControlHost).Control.Capture = False
            OnItemClicked(New ToolStripItemClickedEventArgs(Items(0)))
            MyBase.OnClosed(e)
        End Sub
    End Class
End Class
