' A panel that double-buffers its painting to avoid flicker and draws a border whose color and
' thickness can be changed at run time. Setting either property invalidates the control, so
' OnPaint redraws the border straight away.
Imports System.Drawing
Imports System.Windows.Forms
Namespace FENTEDOR.ImageResize
Public Class BufferedPanel
    Inherits Panel

    Dim _Bordercolor As Color = Color.FromArgb(112, 95, 229)
    Dim _bordersize As Integer = 1

    Public Property BorderColor() As Color
        Get
            Return _Bordercolor
        End Get
        Set(value As Color)
            _Bordercolor = value
            Invalidate()
        End Set
    End Property

    Public Property BorderSize() As Integer
        Get
            Return _bordersize
        End Get
        Set(value As Integer)
            _bordersize = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        MyBase.New

        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        DoubleBuffered = True
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        Using p As New Pen(BorderColor)
            p.Alignment = Drawing2D.PenAlignment.Inset
            p.Width = BorderSize
            ' The rectangle is one pixel short of Width and Height because DrawRectangle covers
            ' one extra pixel on the right and bottom, and Inset alignment keeps thicker pens
            ' inside the control.
            e.Graphics.DrawRectangle(p, New Rectangle(0, 0, Width - 1, Height - 1))
        End Using
    End Sub

End Class
End Namespace
