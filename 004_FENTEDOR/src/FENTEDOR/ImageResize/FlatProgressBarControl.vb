' Draws a flat, rounded progress bar by rendering its whole appearance into a bitmap and assigning
' that bitmap as the control's BackgroundImage, rather than painting in a paint handler. Each
' appearance setter, and the font, size and fore-color overrides, stores its value and calls
' SetBitmap, which rebuilds the bitmap from the current fields. SetBitmap uses GapRoundedRectangle
' for both the outline and the filled bar, with corner size taken as the Radius percentage of the
' smaller inner dimension. The help properties pass their values straight to the tpHelp tooltip.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms.ToolTipIcon

Namespace FENTEDOR.ImageResize
<Serializable, ToolboxBitmap(GetType(FlatProgressBarControl), "ProgressBar_16x.png")>
Partial Public Class FlatProgressBarControl
    Inherits Control

#Region "定义变量和控件"

    '进度条占整个区域的百分比
    Private percent As Double

    '背景
    Private Bm As Bitmap

    '画图形的画布
    Private G As Graphics

    '进度条背景颜色
    Private m_ProgressBackColor As Color

    '进度条前景颜色
    Private m_ProgressBarColor As Color

    '值
    Private m_Value As Integer

    '是否显示百分比值
    Private m_ShowText As Boolean

    '角度
    Private m_Radius As Integer

    '采用默认样式，直接采用控件的结构宽度绘制
    Private m_UseDefaultStyle As Boolean

    ''' <summary>
    ''' 帮助提示标题
    ''' </summary>
    Private m_Title As String

    ''' <summary>
    ''' 帮助提示内容
    ''' </summary>
    Private m_Content As String

    ''' <summary>
    ''' 帮助提示图标
    ''' </summary>
    Private m_HelpIcon As ToolTipIcon

#End Region

#Region "公共属性"

    ''' <summary>
    ''' 进度条的百分比值
    ''' </summary>
    <Category("Appearance")>
    Public Property Value As Integer
        Get
            Return m_Value
        End Get
        Set(ByVal value As Integer)
            m_Value = value
            SetBitmap()
        End Set
    End Property

    ''' <summary>
    ''' 进度条颜色
    ''' </summary>
    <Category("Appearance")>
    Public Property ProgressBarColor As Color
        Get
            Return m_ProgressBarColor
        End Get
        Set(ByVal value As Color)
            m_ProgressBarColor = value
            SetBitmap()
        End Set
    End Property

    ''' <summary>
    ''' 进度条背景颜色
    ''' </summary>
    <Category("Appearance")>
    Public Property ProgressBackColor As Color
        Get
            Return m_ProgressBackColor
        End Get
        Set(ByVal value As Color)
            m_ProgressBackColor = value
            SetBitmap()
        End Set
    End Property

    ''' <summary>
    ''' 是否显示百分比值
    ''' </summary>
    <Category("Appearance")>
    Public Property ShowText As Boolean
        Get
            Return m_ShowText
        End Get
        Set(ByVal value As Boolean)
            m_ShowText = value
            SetBitmap()
        End Set
    End Property

    ''' <summary>
    ''' 百分角度半径大小
    ''' </summary>
    <Category("Appearance")>
    Public Property Radius As Integer
        Get
            Return m_Radius
        End Get
        Set(ByVal value As Integer)
            ' Radius is a percentage of the smaller inner dimension, not a pixel count, and
            ' anything below 5 is raised to 5.
            m_Radius = Math.Max(5, value)
            SetBitmap()
        End Set
    End Property

    ''' <summary>
    ''' 采用默认样式，直接采用控件的结构宽度绘制
    ''' </summary>
    <Category("Appearance")>
    Public Property UseDefaultStyle() As Boolean
        Get
            Return m_UseDefaultStyle
        End Get
        Set(ByVal value As Boolean)
            m_UseDefaultStyle = value
            ' Only invalidates, because SetBitmap never reads this flag, so changing it does not
            ' rebuild the background bitmap.
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 帮助标题
    ''' </summary>
    <Category("Help")>
    Public Property Title() As String
        Get
            Return Me.m_Title
        End Get
        Set(ByVal value As String)
            Me.m_Title = value
            ' The title is pushed to the tooltip at once, so it changes without any other call.
            Me.tpHelp.ToolTipTitle = Me.m_Title
        End Set
    End Property
    ''' <summary>
    ''' 帮助内容
    ''' </summary>
    <Category("Help")>
    Public Property Content() As String
        Get
            Return Me.m_Content
        End Get
        Set(ByVal value As String)
            Me.m_Content = value
            '设定控件的帮助提示信息
            Me.tpHelp.SetToolTip(Me, Me.m_Content)
        End Set
    End Property

    ''' <summary>
    ''' 帮助图标
    ''' </summary>
    <Category("Help")>
    Public Property HelpIcon() As ToolTipIcon
        Get
            Return Me.m_HelpIcon
        End Get
        Set(ByVal value As ToolTipIcon)
            Me.m_HelpIcon = value
            ' The icon is applied to the whole tooltip, not just to this control's entry.
            Me.tpHelp.ToolTipIcon = Me.m_HelpIcon
        End Set
    End Property

#End Region

#Region "事件"

    ''' <summary>
    ''' Builds the same rounded outline as GapRoundedRectangle and wraps it in a Region. It has no
    ''' guard for r &lt;= 0.
    ''' </summary>
    Private Function GapRoundedRectangleRegion(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal r As Integer) As Region
        Dim r1 As System.Drawing.RectangleF
        Dim r2 As System.Drawing.RectangleF


        r1 = New System.Drawing.RectangleF(CType(x, Single), CType(y, Single), CType(w, Single), CType(h, Single))
        r2 = New System.Drawing.RectangleF(r1.Location, New SizeF(CType(r, Single), CType(r, Single)))

        Dim gp As System.Drawing.Drawing2D.GraphicsPath
        gp = New System.Drawing.Drawing2D.GraphicsPath
        ' Each arc's bounding box is r by r, so the real corner radius is r / 2. The straight
        ' lines start and end r / 2 in from each edge so they join the arc ends. For example, with
        ' x=1, w=200 and r=10, the top line runs from 6 to 196.
        gp.AddArc(r2, 180, 90)
        gp.AddLine(x + CInt(r / 2), y, x + w - CInt(r / 2), y)
        r2.X = r1.Right - r
        gp.AddArc(r2, 270, 90)
        gp.AddLine(x + w, y + CInt(r / 2), x + w, y + h - CInt(r / 2))
        r2.Y = r1.Bottom - r
        gp.AddArc(r2, 0, 90)
        gp.AddLine(x + CInt(r / 2), y + h, x + w - CInt(r / 2), y + h)
        r2.X = r1.Left
        gp.AddArc(r2, 90, 90)
        gp.AddLine(x, y + CInt(r / 2), x, y + h - CInt(r / 2))
        Return New System.Drawing.Region(gp)
    End Function

    Private Function GapRoundedRectangle(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal r As Integer) As Drawing2D.GraphicsPath
        Dim r1 As System.Drawing.RectangleF
        Dim r2 As System.Drawing.RectangleF
        r1 = New System.Drawing.RectangleF(CType(x, Single), CType(y, Single), CType(w, Single), CType(h, Single))
        r2 = New System.Drawing.RectangleF(r1.Location, New SizeF(CType(r, Single), CType(r, Single)))
        Dim gp As System.Drawing.Drawing2D.GraphicsPath
        gp = New System.Drawing.Drawing2D.GraphicsPath
        ' A zero or negative corner size falls back to a plain rectangle, which avoids zero-sized
        ' arcs.
        If r <= 0 Then
            gp.AddRectangle(r1)
            Return gp
        End If
        gp.AddArc(r2, 180, 90)
        gp.AddLine(x + CInt(r / 2), y, x + w - CInt(r / 2), y)
        r2.X = r1.Right - r
        gp.AddArc(r2, 270, 90)
        gp.AddLine(x + w, y + CInt(r / 2), x + w, y + h - CInt(r / 2))
        r2.Y = r1.Bottom - r
        gp.AddArc(r2, 0, 90)
        gp.AddLine(x + CInt(r / 2), y + h, x + w - CInt(r / 2), y + h)
        r2.X = r1.Left
        gp.AddArc(r2, 90, 90)
        gp.AddLine(x, y + CInt(r / 2), x, y + h - CInt(r / 2))
        Return gp
    End Function

    Private Function GetRoundedRectangle(ByVal rectf As RectangleF) As GraphicsPath
        Try
            Dim gp As New GraphicsPath()
            Dim radius As Integer = 0

            ' The corner size here is a percentage of Height, unlike the other helpers, which use
            ' the smaller of width and height.
            radius = CInt(Me.Height * Me.Radius / 100)

            gp.AddArc(rectf.X, rectf.Y, radius, radius, 180, 90)
            gp.AddArc(rectf.X + rectf.Width - Me.Radius, rectf.Y, radius, radius, 270, 90)
            gp.AddArc(rectf.X + rectf.Width - Me.Radius, rectf.Y + rectf.Height - radius, radius, radius, 0, 90)
            gp.AddArc(rectf.X, rectf.Y + rectf.Height - radius, radius, radius, 90, 90)
            gp.CloseAllFigures()
            Return gp
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub FlatProgressBarControl_Resize()
        Try
            ' Shapes the control's window to the same 1-pixel-inset rounded outline that SetBitmap
            ' fills, so corners outside the curve are cut away.
            Me.Region = GapRoundedRectangleRegion(1, 1, Me.Width - 2, Me.Height - 2, CInt((Math.Min(Me.Width - 2, Me.Height - 2) * Me.Radius / 100)))

            SetBitmap()

        Catch ex As Exception

        End Try
    End Sub

    '设置背景图
    Private Sub SetBitmap()
        ' Every drawing error is swallowed, which leaves the previous BackgroundImage in place.
        Try

            Using bkb As SolidBrush = New SolidBrush(Me.ProgressBackColor),
                  barb As SolidBrush = New SolidBrush(Me.ProgressBarColor),
                  forb As SolidBrush = New SolidBrush(Me.ForeColor),
                  pen As New Pen(Me.ProgressBackColor)

            ' A Bitmap cannot have a zero dimension, for example while the control is minimised.
            ' Returning here still disposes the brushes and pen through the Using block.
            If Me.Width = 0 OrElse Me.Height = 0 Then Return

            ' The old bitmap is kept so it can be disposed only after the new one has replaced it
            ' as the background.
            Dim oldBm As Bitmap = Bm
            Bm = New Bitmap(Me.Width, Me.Height)

            ' Gives the number of pixels per percentage point. For example, a width of 202 gives
            ' 2.02.
            Me.percent = Me.Width / 100.0

            G = Graphics.FromImage(Bm)

            G.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            G.SmoothingMode = SmoothingMode.HighQuality
            G.CompositingQuality = CompositingQuality.HighQuality
            G.InterpolationMode = InterpolationMode.HighQualityBicubic

            G.SmoothingMode = SmoothingMode.HighQuality

            Dim path As Drawing2D.GraphicsPath

            ' The outline is inset 1 pixel. For example, at 202 by 22 with Radius 50: Min(200, 20)
            ' * 50 / 100 = 10, so the arc box is 10 and the corner radius is 5.
            path = GapRoundedRectangle(1, 1, Me.Width - 2, Me.Height - 2, CInt((Math.Min(Me.Width - 2, Me.Height - 2) * Me.Radius / 100)))

            Using bkRegion As New Region(path)
                G.FillRegion(bkb, bkRegion)
            End Using

            Dim s As Drawing2D.GraphicsPath

            ' The bar is inset 2 pixels, and its width is Value * percent - 4. For example, Value
            ' 50 at width 202 gives CInt(50 * 2.02 - 4) = 97 pixels.
            s = GapRoundedRectangle(2, 2, CInt(Me.Value * Me.percent - 4), Me.Height - 5, CInt((Math.Min(Me.Width - 4, Me.Height - 4) * Me.Radius / 100)))

            ' Clipping to the outline keeps the bar inside the rounded shape, even when Value
            ' above 100 makes it wider than the control.
            G.SetClip(path, CombineMode.Replace)

            ' A Value of zero or below would give a bar of zero or negative width, so nothing is
            ' drawn for it.
            If (Me.Value > 0) Then
                Using barRegion As New Region(s)
                    G.FillRegion(barb, barRegion)
                End Using
                G.DrawPath(pen, s)
            End If

            ' The outline is drawn after the bar so that its border lies on top of the bar's
            ' edges.
            G.DrawPath(pen, path)

            If (Me.ShowText) Then
                Dim sf = New StringFormat()

                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                ' The text is centred over the whole control, not over the bar, and it is drawn in
                ' ForeColor with the control's Font.
                G.DrawString(Me.Value & "%", Me.Font, forb, New RectangleF(0, 0, Me.Width, Me.Height), sf)
            End If

            ' The new image is assigned before the old one is disposed, so the control never
            ' refers to a disposed bitmap.
            Me.BackgroundImage = Bm
            If oldBm IsNot Nothing Then oldBm.Dispose()

            G.Dispose()
            path.Dispose()
            s.Dispose()
            End Using
        Catch

        End Try
    End Sub

    Protected Overrides Sub OnFontChanged(e As System.EventArgs)
        MyBase.OnFontChanged(e)
        ' The percentage text depends on Font, so the bitmap must be redrawn when the font
        ' changes.
        SetBitmap()
    End Sub

    Protected Overrides Sub OnSizeChanged(e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        ' The bitmap is sized to the control, so every resize needs a new one.
        SetBitmap()
    End Sub

    Protected Overrides Sub OnForeColorChanged(e As System.EventArgs)
        MyBase.OnForeColorChanged(e)
        ' The text brush is built from ForeColor, so a colour change requires a redraw.
        SetBitmap()
    End Sub

#End Region

End Class
End Namespace
