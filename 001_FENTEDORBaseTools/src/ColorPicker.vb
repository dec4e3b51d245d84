' A DevExpress button that works as a screen eyedropper. A left press starts a drag, and each
' mouse move while the button is held copies a small screen region centred on the cursor into bmp
' and takes its centre pixel as the selected colour. Release raises SelectedColorChanged. OnPaint
' either shows bmp enlarged by Zoom or, when AllowDraw is off, shows the dropper icon on a
' background in the selected colour. bmp is rebuilt whenever the size or Zoom changes.
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports DevExpress.XtraEditors

<DefaultEvent("SelectedColorChanged")>
Public Class ColorPicker
    Inherits SimpleButton

    ''' <summary>
    ''' Raised only from OnMouseUp, with Nothing as the event arguments, so handlers must read
    ''' SelectedColor rather than e.
    ''' </summary>
    Public Event SelectedColorChanged As EventHandler


    Private bmp As Bitmap 'Вспомогательная битмапа
    Private dropperImage As Bitmap
    Private _selectedColor As Color
    Private _zoom As Single = 4
    ''' <summary>
    ''' Stored as Single but exposed as an integer; setting it rebuilds the sample so that sample
    ''' pixels times Zoom fit the client area again.
    ''' </summary>
    Public Property Zoom As Integer
        Get
            Return CInt(_zoom)
        End Get
        Set(ByVal Value As Integer)
            _zoom = Value
            RecreateBitmap()
        End Set
    End Property
    ''' <summary>
    ''' Neither this setter nor SetColor raises SelectedColorChanged or repaints; only a mouse
    ''' release raises the event.
    ''' </summary>
    Public Property SelectedColor As Color
        Get
            Return _selectedColor
        End Get
        Set(ByVal Value As Color)
            If _selectedColor = Value Then
            End If
            _selectedColor = Value
        End Set
    End Property

    Private ReadOnly Property ImageRect As RectangleF
        Get
            Return CalcRect(ClientRectangle)
        End Get
    End Property

    Private _allowDraw As Boolean = True
    ''' <summary>
    ''' True shows the enlarged sample; False shows the dropper icon over the selected colour.
    ''' </summary>
    Public Property AllowDraw As Boolean
        Get
            Return _allowDraw
        End Get
        Set(ByVal value As Boolean)
            _allowDraw = value
        End Set
    End Property

    Private tempBitmap As Bitmap = New Bitmap(16, 16)


    ''' <summary>
    ''' Returns the physical desktop height divided by the logical height GDI reports, e.g. 2160
    ''' over 1440 gives 1.5, used to map the cursor into physical pixels.
    ''' </summary>
    Private Function GetScreenDpi() As Single
        Dim hDC As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim hWnd As IntPtr = hDC.GetHdc()


        Dim obtainableColors As Integer = GetDeviceCaps(hWnd, DeviceCap.VERTRES)
        Dim obtainedColors As Integer = GetDeviceCaps(hWnd, DeviceCap.DESKTOPVERTRES)
        Return CSng(obtainedColors) / CSng(obtainableColors)
    End Function
    Public Function GetSceenSize() As Size

        Dim hDC As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim hWnd As IntPtr = hDC.GetHdc()
        Dim height As Integer = GetDeviceCaps(hWnd, DeviceCap.DESKTOPHORTRES)


        Dim width As Integer = GetDeviceCaps(hWnd, DeviceCap.DESKTOPVERTRES)
        Return New Size(height, width)
    End Function


    <DllImport("gdi32.dll", EntryPoint:="GetDeviceCaps")>
    Private Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
    End Function


    ''' <summary>
    ''' Index values for GDI GetDeviceCaps; VERTRES is the logical screen height and the DESKTOP
    ''' entries are the physical resolution.
    ''' </summary>
    Public Enum DeviceCap
        VERTRES = 10
        DESKTOPVERTRES = 117
        DESKTOPHORTRES = 118


    End Enum

    ''' <summary>
    ''' Set between a left press and the next release; OnPaint draws the centre marker only while it
    ''' is True.
    ''' </summary>
    Private _mouseDown As Boolean = False

    Public Sub New()
        ' Double buffering keeps the enlarged view from flickering as it is redrawn on every drag
        ' step.
        DoubleBuffered = True
        dropperImage = ImageResources.Resources.color_dropper_16px
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        RecreateBitmap()
    End Sub
    ''' <summary>
    ''' cornerRadius is the size of each corner arc's bounding box, clamped to two less than the
    ''' width and the height, so a 20x10 frame asked for 12 gets 8; zero or less draws a plain
    ''' rectangle.
    ''' </summary>
    Public Shared Sub DrawFrame(ByVal dc As Graphics, ByVal r As RectangleF, ByVal cornerRadius As Single, ByVal color As Color)
        Dim pn As Pen = New Pen(color)

        If cornerRadius <= 0 Then
            dc.DrawRectangle(pn, CalcRect(r))
        Else
            cornerRadius = CSng(Math.Min(cornerRadius, Math.Floor(r.Width) - 2))
            cornerRadius = CSng(Math.Min(cornerRadius, Math.Floor(r.Height) - 2))

            Dim gp As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
            ' Arcs run top-left, top-right, bottom-right, bottom-left so that CloseAllFigures
            ' joins them into one rounded outline.
            gp.AddArc(r.X, r.Y, cornerRadius, cornerRadius, 180, 90)
            gp.AddArc(r.Right - cornerRadius, r.Y, cornerRadius, cornerRadius, 270, 90)
            gp.AddArc(r.Right - cornerRadius, r.Bottom - cornerRadius, cornerRadius, cornerRadius, 0, 90)
            gp.AddArc(r.X, r.Bottom - cornerRadius, cornerRadius, cornerRadius, 90, 90)
            gp.CloseAllFigures()
            dc.DrawPath(pn, gp)
        End If
    End Sub

    Public Shared Function CalcRect(ByVal r As Rectangle) As RectangleF
        Return New RectangleF With {
            .X = r.X,
            .Y = r.Y,
            .Width = r.Width,
            .Height = r.Height
        }
    End Function

    Public Sub SetColor(ByVal _c As Color)
        _selectedColor = _c
    End Sub

    ''' <summary>
    ''' CInt rounds halves to even, so a field of 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public Shared Function CalcRect(ByVal r As RectangleF) As Rectangle
        Return New Rectangle With {
            .X = CInt(r.X),
            .Y = CInt(r.Y),
            .Width = CInt(r.Width),
            .Height = CInt(r.Height)
        }
    End Function


    ''' <summary>
    ''' Sizes the sample to the screen pixels that fit the client area at the current zoom, e.g.
    ''' a 100x60 client at zoom 4 gives 25x15. A client narrower or shorter than Zoom still gets
    ''' one pixel on that side.
    ''' </summary>
    Private Sub RecreateBitmap()
        ' Frees the previous sample first, since this runs on every resize and Zoom change.
        If bmp IsNot Nothing Then
            bmp.Dispose()
        End If
        Dim rc As RectangleF = ImageRect
        Dim w As Integer = Math.Max(1, CInt(Math.Floor(rc.Width / Zoom)))
        Dim h As Integer = Math.Max(1, CInt(Math.Floor(rc.Height / Zoom)))
        bmp = New Bitmap(w, h)
    End Sub

    Public Shared Function CalcCenter(ByVal r As RectangleF) As PointF
        Dim res As PointF = r.Location
        res.X += r.Width / 2
        res.Y += r.Height / 2
        Return res
    End Function

    ''' <summary>
    ''' Runs on each drag step: grabs a bmp-sized screen region centred on the cursor and keeps its
    ''' centre pixel as the selected colour.
    ''' </summary>
    Private Sub UpdateSample()
        Dim caretPos As Point = MousePosition

        ' When this version comparison holds, the cursor is scaled into physical pixels before
        ' centring, e.g. (100,200) at scale 1.5 becomes (150,300), and a 25x15 sample then
        ' subtracts 12 and 8, giving (138,292).
        If My.Computer.Info.OSVersion > Strings2.StringTable.GetString(6758) Then
            Dim dpiScale As Double = GetScreenDpi()
            caretPos.X = CInt(caretPos.X * dpiScale)
            caretPos.Y = CInt(caretPos.Y * dpiScale)
            caretPos.X -= CInt(bmp.Width / 2)
            caretPos.Y -= CInt(bmp.Height / 2)
        Else
            caretPos.X -= CInt(bmp.Width / 2)
            caretPos.Y -= CInt(bmp.Height / 2)
        End If
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(caretPos, New Point(0, 0), bmp.Size)
            ' Repaints at once so the enlarged view follows the cursor while the drag is still in
            ' progress.
            MyBase.Refresh()
            Dim center As PointF = CalcCenter(New RectangleF(0, 0, bmp.Size.Width, bmp.Size.Height))
            ' For a 25x15 sample the centre (12.5, 7.5) rounds to pixel (12, 8).
            Dim cl As Color = bmp.GetPixel(CInt(center.X), CInt(center.Y))
            If cl <> _selectedColor Then
                _selectedColor = cl
            End If
        End Using
    End Sub

    Public Shared Function CalcPoint(ByVal pf As PointF) As Point
        Return New Point(CInt(pf.X), CInt(pf.Y))
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _allowDraw Then
            If bmp IsNot Nothing Then
                ' Nearest-neighbour scaling keeps each sampled pixel a sharp Zoom-by-Zoom block
                ' instead of blurring it.
                e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Dim rectf As RectangleF = RectangleF.Empty
                rectf.Width = bmp.Size.Width * Zoom
                rectf.Height = bmp.Size.Height * Zoom
                rectf.X = 0
                rectf.Y = 0
                e.Graphics.DrawImage(bmp, rectf)
                If _mouseDown Then
                    Dim p As PointF = CalcCenter(rectf)
                    ' Outlines a Zoom-sized square at the centre of the drawn image, e.g. at zoom
                    ' 4 over 100x60 it starts at (49,29).
                    Dim r1 As Rectangle = New Rectangle(CalcPoint(p), New Size(0, 0))
                    r1.X -= CInt((Zoom / 2 - 1))
                    r1.Y -= CInt((Zoom / 2 - 1))
                    r1.Width = Zoom
                    r1.Height = Zoom
                    e.Graphics.DrawRectangle(Pens.Black, r1)
                End If
            End If
        Else
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            ' The icon is centred in the control; the background set below shows the current
            ' selection.
            e.Graphics.DrawImage(dropperImage, CSng(((Me.Width - dropperImage.Width) / 2)), CSng(((Me.Height - dropperImage.Height) / 2)))
            Appearance.Options.UseBackColor = True
            MyBase.Appearance.BackColor = _selectedColor
        End If

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Cursor = Cursors.Cross
            _mouseDown = True
            Invalidate()
        End If
    End Sub


    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Samples only while the left button is held; WinForms captures the mouse on press, so
        ' moves beyond the control's bounds still arrive here.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            UpdateSample()
        End If
    End Sub


    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        Dim closeOnMouseUp As Boolean = True
        Cursor = Cursors.Arrow
        _mouseDown = False
        ' Raised on every release, whichever button was used and whether or not the colour
        ' changed.
        RaiseEvent SelectedColorChanged(Me, Nothing)
        Invalidate()

    End Sub
End Class
