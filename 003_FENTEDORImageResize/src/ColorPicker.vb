' A DevExpress button that works as a screen eyedropper. Pressing the left button sets a
' mouse-down flag and a cross cursor. Each move with the left button held copies a small screen
' patch around the cursor into a back buffer and takes its centre pixel as the selected color,
' while painting shows that patch magnified by Zoom. Releasing the button clears the flag and
' raises SelectedColorChanged. The back buffer is rebuilt whenever the control is resized or Zoom
' changes, because its size depends on both.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports DevExpress.XtraEditors

<DefaultEvent("SelectedColorChanged")>
Partial Public Class ColorPicker
    Inherits SimpleButton

    Class NativeMethods

        <DllImport("gdi32.dll")>
        Friend Shared Function GetDeviceCaps(ByVal p0 As IntPtr, ByVal p1 As Integer) As Integer

        End Function

    End Class

    ''' <summary>
    ''' Values are GetDeviceCaps index constants; only these three are passed by the shown code.
    ''' </summary>
    Public Enum DeviceCap As Integer
        VERTRES = 10
        DESKTOPVERTRES = 117
        'http://pinvoke.net/default.aspx/gdi32/GetDeviceCaps.html
        'https://www.pinvoke.net/default.aspx/user32/getsystemmetrics.html
        'http://www.vbforums.com/showthread.php?196501-Get-True-Resolution-of-Screen-and-Scale-accordingly

        DESKTOPHORTRES = 118
    End Enum

    Public Event SelectedColorChanged As EventHandler

    ''' <summary>
    ''' Zoom is stored as a Single but exposed as an integer; setting it rebuilds the back buffer so
    ''' the buffer size stays equal to client size divided by the new zoom.
    ''' </summary>
    Public Property Zoom As Int32
        Get
            Return CInt(_zoom)
        End Get
        Set(ByVal value As Int32)
            _zoom = value
            CreateBackBuffer()
        End Set
    End Property

    ''' <summary>
    ''' The setter skips equal values and raises no event; SelectedColorChanged is raised only from
    ''' OnMouseUp.
    ''' </summary>
    Public Property SelectedColor As Color
        Get
            Return _selectedColor
        End Get
        Set(ByVal value As Color)
            If _selectedColor = value Then
                Return
            End If
            _selectedColor = value
        End Set
    End Property

    Private ReadOnly Property ClientArea As RectangleF
        Get
            Return Rectangle2RectangleF(ClientRectangle)
        End Get
    End Property

    Public Property AllowDraw As Boolean
        Get
            Return _allowDraw
        End Get
        Set(ByVal value As Boolean)
            _allowDraw = value
        End Set
    End Property

    Private _backBuffer As Bitmap
    Private _overlay As Bitmap
    Private _selectedColor As Color
    Private _zoom As Single = 4.0F

    ''' <summary>
    ''' Divides the desktop's physical vertical resolution by its logical one, so a 1440-line screen
    ''' reported as 960 logical lines gives 1.5. The HDC is released before the Graphics is
    ''' disposed.
    ''' </summary>
    Private Function GetScaleFactor() As Single
        'https://www.codeproject.com/Tips/777257/Screen-Scale-in-Csharp
        Dim grVar As Graphics = Graphics.FromHwnd(IntPtr.Zero)

        Dim desktopHDC As IntPtr = grVar.GetHdc()

        Dim logicalScreenHeight As Integer =
            NativeMethods.GetDeviceCaps(desktopHDC, DeviceCap.VERTRES)

        Dim physicalScreenHeight As Integer =
            NativeMethods.GetDeviceCaps(desktopHDC, DeviceCap.DESKTOPVERTRES)

        Dim screenScalingFactor As Single = CSng(physicalScreenHeight) / CSng(logicalScreenHeight)

        grVar.ReleaseHdc(desktopHDC)
        grVar.Dispose()

        Return screenScalingFactor
    End Function

    ''' <summary>
    ''' Width comes from DESKTOPHORTRES and height from DESKTOPVERTRES, so the size is in physical
    ''' pixels.
    ''' </summary>
    Public Function GetSceenSize() As Size
        Dim r As Size

        Dim grVar As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim desktopHDC As IntPtr = grVar.GetHdc()

        Dim logicalScreenHeight As Integer =
            NativeMethods.GetDeviceCaps(desktopHDC, DeviceCap.DESKTOPHORTRES)

        Dim physicalScreenHeight As Integer =
            NativeMethods.GetDeviceCaps(desktopHDC, DeviceCap.DESKTOPVERTRES)

        r = New Size(logicalScreenHeight, physicalScreenHeight)

        grVar.ReleaseHdc(desktopHDC)
        grVar.Dispose()

        Return r
    End Function

    Private _allowDraw As Boolean = True

    ''' <summary>
    ''' Double buffering keeps the magnified view from flickering, since it is repainted on every
    ''' mouse move.
    ''' </summary>
    Public Sub New()
        DoubleBuffered = True
        _overlay = Global.ImageResize.Resources.Resources2.colorpicker

    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        CreateBackBuffer()
    End Sub

    ''' <summary>
    ''' The radius is used as the arc's width and height and is clamped to two less than each
    ''' floored side; a 10x6 rectangle asked for radius 8 gets min(8, 8) and then min(8, 4), so 4.
    ''' </summary>
    Public Shared Sub DrawFrame(ByVal dc As Graphics, ByVal r As RectangleF, ByVal cornerRadius As Single, ByVal color As Color)
        Dim pen As Pen = New Pen(color)

        If cornerRadius <= 0 Then
            dc.DrawRectangle(pen, CalcRect(r))
        Else
            cornerRadius = CSng(Math.Min(cornerRadius, Math.Floor(r.Width) - 2))
            cornerRadius = CSng(Math.Min(cornerRadius, Math.Floor(r.Height) - 2))

            Dim gr As GraphicsPath = New GraphicsPath()

            gr.AddArc(r.X, r.Y, cornerRadius, cornerRadius, 180, 90)
            gr.AddArc(r.Right - cornerRadius, r.Y, cornerRadius, cornerRadius, 270, 90)
            gr.AddArc(r.Right - cornerRadius, r.Bottom - cornerRadius, cornerRadius, cornerRadius, 0, 90)
            gr.AddArc(r.X, r.Bottom - cornerRadius, cornerRadius, cornerRadius, 90, 90)
            gr.CloseAllFigures()

            dc.DrawPath(pen, gr)
            gr.Dispose()
        End If
        pen.Dispose()
    End Sub

    Function Rectangle2RectangleF(ByVal rect As Rectangle) As RectangleF
        Dim r1 = New RectangleF()
        r1.X = CSng(rect.X)
        r1.Y = CSng(rect.Y)
        r1.Width = CSng(rect.Width)
        r1.Height = CSng(rect.Height)
        Return r1
    End Function

    Public Sub SetColor(ByVal _c As Color)
        Me._selectedColor = _c
    End Sub

    ''' <summary>
    ''' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4 rather than truncating.
    ''' </summary>
    Public Shared Function CalcRect(ByVal r As RectangleF) As Rectangle
        Dim r1 = New Rectangle()
        r1.X = CInt(r.X)
        r1.Y = CInt(r.Y)
        r1.Width = CInt(r.Width)
        r1.Height = CInt(r.Height)
        Return r1
    End Function

    Private Sub CreateBackBuffer()
        If _backBuffer IsNot Nothing Then
            _backBuffer.Dispose()
        End If

        Dim rect As RectangleF = ClientArea
        ' The buffer holds client size divided by Zoom, floored but at least 1, so drawing it scaled back by
        ' Zoom fits the client area. A 100x60 client at Zoom 4 gives a 25x15 buffer drawn at
        ' 100x60.
        Dim w As Int32 = Math.Max(1, CInt(Math.Floor(rect.Width / Zoom)))
        Dim h As Int32 = Math.Max(1, CInt(Math.Floor(rect.Height / Zoom)))
        _backBuffer = New Bitmap(w, h)
    End Sub

    ''' <summary>
    ''' A 25x15 rectangle at the origin gives (12.5, 7.5); callers convert it with CInt, landing on
    ''' (12, 8).
    ''' </summary>
    Public Shared Function CalcCenter(ByVal r As RectangleF) As PointF
        Dim pf1 As PointF = r.Location
        pf1.X += r.Width / 2
        pf1.Y += r.Height / 2
        Return pf1
    End Function

    ''' <summary>
    ''' Cursor coordinates are scaled to physical pixels and then offset by half the buffer so the
    ''' cursor sits at the copy's centre. For a cursor at (400, 300), scale 1.5 and a 25x15 buffer,
    ''' the point becomes (600, 450), then (588, 442) after subtracting CInt(12.5) and CInt(7.5).
    ''' The pixel read at (12, 8) is then screen pixel (600, 450).
    ''' </summary>
    Private Sub SetColor()
        'https://www.codeproject.com/Tips/777257/Screen-Scale-in-Csharp
        Dim pt0 = MousePosition

        Dim sc1 As Double = GetScaleFactor()

        ' Scaling is applied only when the OS version is above 6.2.9200; otherwise the raw cursor
        ' position is only offset.
        If New Version(My.Computer.Info.OSVersion) > New Version("6.2.9200") Then
            pt0.X *= sc1
            pt0.Y *= sc1

            pt0.X -= CInt(_backBuffer.Width / 2)
            pt0.Y -= CInt(_backBuffer.Height / 2)
        Else
            pt0.X -= CInt(_backBuffer.Width / 2)
            pt0.Y -= CInt(_backBuffer.Height / 2)

        End If

        Using dc As Graphics = Graphics.FromImage(_backBuffer)
            dc.CopyFromScreen(pt0,
                              New Point(0, 0),
                              _backBuffer.Size)
            ' Repaints the control so the magnified view shows the patch just captured before its
            ' centre pixel is read.
            Refresh()
            Dim pf As PointF = CalcCenter(New RectangleF(0.0F, 0.0F, _backBuffer.Size.Width, _backBuffer.Size.Height))
            Dim c As Color = _backBuffer.GetPixel(CInt(pf.X), CInt(pf.Y))

            If c <> _selectedColor Then
                _selectedColor = c
            End If
            'saat bu kod çalışıyor - fare menüde olsa bile oradaki bir menü maddesinin rengini okuyor.
        End Using
    End Sub

    Public Shared Function CalcPoint(ByVal pf As PointF) As Point
        Dim pt1 As Point = New Point(CInt(pf.X), CInt(pf.Y))
        Return pt1
    End Function

    ''' <summary>
    ''' Everything is drawn only while the left button is held. With AllowDraw set, the buffer is
    ''' stretched by Zoom with nearest-neighbour sampling so each screen pixel stays a sharp square.
    ''' Without it, a small swatch of the selected color is drawn and the button's back color is set
    ''' to it.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _isMouseDown Then
            Dim r As Rectangle = ClientRectangle
            If _allowDraw Then
                If _backBuffer IsNot Nothing Then
                    e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor
                    Dim r3 As RectangleF = RectangleF.Empty
                    r3.Width = _backBuffer.Size.Width * Zoom
                    r3.Height = _backBuffer.Size.Height * Zoom
                    r3.X = 0
                    r3.Y = 0
                    e.Graphics.DrawImage(_backBuffer, r3)
                    If _isMouseDown Then
                        Dim pf As PointF = CalcCenter(r3)
                        Dim r4 As Rectangle = New Rectangle(CalcPoint(pf), New Size(0, 0))
                        ' Centres a Zoom-sized box on the magnified centre pixel; at Zoom 4 on a
                        ' 100x60 view the centre (50, 30) shifts by CInt(1) to (49, 29), giving a
                        ' 4x4 box.
                        r4.X -= CInt(Zoom / 2 - 1)
                        r4.Y -= CInt(Zoom / 2 - 1)
                        r4.Width = Zoom
                        r4.Height = Zoom
                        e.Graphics.DrawRectangle(Pens.Black, r4)
                    Else
                    End If
                End If


                r.Inflate(-1, -1)
            Else
                e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
                e.Graphics.SmoothingMode = SmoothingMode.HighQuality
                Using br As New SolidBrush(_selectedColor)
                    e.Graphics.FillEllipse(br, New Rectangle(1, 1, 8, 8))
                End Using
                Using pn As New Pen(Color.FromArgb(60, 60, 60), 1.6F)
                    e.Graphics.DrawEllipse(pn, New Rectangle(1, 1, 8, 8))
                End Using

                Appearance.Options.UseBackColor = True
                Appearance.BackColor = _selectedColor
            End If
        End If
    End Sub

    Private _isMouseDown As Boolean = False
    Private _backBufferOpacity As Bitmap = New Bitmap(16, 16)

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Only the left button starts picking; Invalidate makes OnPaint switch to the magnified
        ' view at once.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Cursor = Cursors.Cross
            _isMouseDown = True
            Invalidate()
        End If
    End Sub


    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Sampling happens only while the left button is held, so plain hovering never changes the
        ' color.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            SetColor()
        End If
    End Sub

    ''' <summary>
    ''' Runs for any button release, so the event fires even when no color was sampled.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        Cursor = Cursors.Arrow
        _isMouseDown = False
        RaiseEvent SelectedColorChanged(Me, Nothing)
        Invalidate()
    End Sub
End Class
