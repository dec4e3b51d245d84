' Applies filters to images in two ways: most build a GDI+ ColorMatrix and redraw the source
' through ImageAttributes, while Sepia, XRay and Edge walk the pixels with GetPixel and SetPixel.
' SetOpacity, GrayScale, Tint, ColorOverlay and SetImageBackColor draw into a new Bitmap and leave
' the input as it was. GausianBlur, Sepia, Negative, XRay and Edge write into the Bitmap they are
' given and return that same instance. ColorOverlay chains the private helpers: ChangeBackColor
' blackens the image through ChangeColor, then Change2Colors shifts black to the requested color.
' GrayScale and SetImageBackColor turn any exception into Nothing.
Imports System.Drawing.Imaging

Namespace Global.FENTEDOR.ImageTools
Public Class Filters

    ''' <summary>
    ''' Keeps each channel and adds (i - e) / 255 to red, green and blue through the translation
    ''' row, so a pixel of color e comes out as color i and alpha is unchanged. With e black and i
    ''' (200, 100, 50), the offsets are about 0.78, 0.39 and 0.20, which turn black into (200, 100,
    ''' 50).
    ''' </summary>
    Private Shared Function Change2Colors(b As Image, e As Color, i As Color) As Bitmap


        Dim k As New ColorMatrix(
      New Single()() {
        New Single() {1, 0, 0, 0, 0},
        New Single() {0, 1, 0, 0, 0},
        New Single() {0, 0, 1, 0, 0},
        New Single() {0, 0, 0, 1, 0},
        New Single() {
          (CSng(i.R) - CSng(e.R)) / Byte.MaxValue,
          (CSng(i.G) - CSng(e.G)) / Byte.MaxValue,
          (CSng(i.B) - CSng(e.B)) / Byte.MaxValue,
          0, 1
        }
      })


        Dim j As New ImageAttributes()
        j.SetColorMatrix(k)
        Dim c As New Bitmap(b.Width, b.Height)
        Using g As Graphics = Graphics.FromImage(c)
            g.DrawImage(b, New Rectangle(0, 0, b.Width, b.Height), 0, 0, b.Width, b.Height, GraphicsUnit.Pixel, j)
        End Using
        Return c
    End Function

    ''' <summary>
    ''' All three color rows are zero, so red, green and blue come out as 0 while alpha passes
    ''' through. Every pixel becomes black with its own transparency, which leaves a silhouette of
    ''' the image's shape.
    ''' </summary>
    Private Shared Function ChangeColor(b As Image, e As Color) As Bitmap

        Dim k As New ColorMatrix(
     New Single()() {
       New [Single](4) {},
       New [Single](4) {},
       New [Single](4) {},
       New Single() {0, 0, 0, 1, 0},
       New Single() {0, 0, 0, 0, 1}
     })


        Dim j As New ImageAttributes()
        j.SetColorMatrix(k)
        Dim c As New Bitmap(b.Width, b.Height)
        Using g As Graphics = Graphics.FromImage(c)
            g.DrawImage(b, New Rectangle(0, 0, b.Width, b.Height), 0, 0, b.Width, b.Height, GraphicsUnit.Pixel, j)
        End Using
        Return c
    End Function
    Private Shared Function ChangeBackColor(b As Image, e As Color) As Image
        ' The cast requires b to be a Bitmap at run time; any other Image type makes it throw
        ' InvalidCastException.
        Dim c As Bitmap = CType(b, Bitmap)
        c = ChangeColor(c, e)
        Return c
    End Function

    ''' <summary>
    ''' Čiru aizpildīts fons, mazināms caurspīdīgums
    ''' </summary>
    Public Shared Function SetOpacity(ByVal sourceImage As Image, ByVal opacityPercent As Single) As Bitmap
        Dim newBitmap = New Bitmap(sourceImage.Width, sourceImage.Height)
        Using newGraphics = Graphics.FromImage(newBitmap)
            Using attributes = New ImageAttributes()
                ' A new ColorMatrix starts as the identity, so only alpha is scaled. A value of 50
                ' gives 0.5, which takes an opaque pixel's alpha of 255 down to about half, and
                ' the colors stay as they are.
                Dim colorMatrix = New ColorMatrix With {
                    .Matrix33 = opacityPercent / 100.0F
                }
                attributes.SetColorMatrix(colorMatrix)
                newGraphics.DrawImage(sourceImage, New Rectangle(Point.Empty, newBitmap.Size), 0, 0, newBitmap.Width, newBitmap.Height, GraphicsUnit.Pixel, attributes)
            End Using
        End Using

        Return newBitmap
    End Function
    Public Shared Function GrayScale(img As Image) As Image
        Try
            Dim a As New Bitmap(img.Width, img.Height)
            Using g As Graphics = Graphics.FromImage(a)
            ' Each input channel's row gives the same weight to all three outputs, so R, G and B
            ' each become 0.3R + 0.59G + 0.11B. Pure red (255, 0, 0) becomes a gray near 77, and
            ' alpha is unchanged.
            Dim cm As New ColorMatrix(New Single()() {New Single() {0.3F, 0.3F, 0.3F, 0, 0},
                                                    New Single() {0.59F, 0.59F, 0.59F, 0, 0},
                                                    New Single() {0.11F, 0.11F, 0.11F, 0, 0},
                                                    New Single() {0, 0, 0, 1, 0},
                                                    New Single() {0, 0, 0, 0, 1}})
            Dim ia As New ImageAttributes
            ia.SetColorMatrix(cm)
            g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
            End Using
            Return a
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gaussian Blur effect
    ''' </summary>
    ''' <param name="image">The image to be blured</param>
    ''' <param name="BlurForce">Force of blur, default 1</param>
    Public Shared Function GausianBlur(ByVal image As Bitmap, Optional BlurForce As Integer = 1) As Bitmap
        ' Draws on the input bitmap itself, so the blur is applied in place and the returned
        ' object is the argument.
        Dim g As Graphics = Graphics.FromImage(image)
        Dim ia As New ImageAttributes
        Dim cm As New ColorMatrix
        ' Each pass is drawn at half alpha, so it blends over what is already there rather than
        ' replacing it.
        cm.Matrix33 = 0.5
        ia.SetColorMatrix(cm)
        ' Offsets run from -BlurForce to BlurForce on both axes, giving (2n + 1)² passes. The
        ' default of 1 gives 9 shifted copies, 0 gives one unshifted pass, and a negative value
        ' gives none. Source and target are the same bitmap, so later passes read pixels that
        ' earlier passes already changed, and the smear builds up in loop order.
        For X As Integer = -BlurForce To BlurForce
            For y As Integer = -BlurForce To BlurForce
                g.DrawImage(image, New Rectangle(X, y, image.Width, image.Height), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, ia)
            Next
        Next
        ia.Dispose()
        g.Dispose()

        Return image
    End Function


    Public Shared Function Tint(b As Image, color As Color, intensity As [Single]) As Image
        Dim a As New Bitmap(b.Width, b.Height)
        Dim graphics As Graphics = Graphics.FromImage(a)
        Dim ia As New ImageAttributes
        ' The translation row adds color / 255 × intensity to each channel and leaves alpha alone.
        ' Red (255, 0, 0) at intensity 0.5 adds 0.5 to red, about 128 levels, and adds nothing to
        ' green or blue.
        Dim ac As New ColorMatrix(New Single()() {New Single() {1, 0, 0, 0, 0}, New Single() {0, 1, 0, 0, 0}, New Single() {0, 0, 1, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {color.R / 255.0 * intensity, color.G / 255.0 * intensity, color.B / 255.0 * intensity, 0, 1}})
        ia.SetColorMatrix(ac)
        graphics.DrawImage(b, New Rectangle(0, 0, b.Width, b.Height), 0, 0, b.Width, b.Height, GraphicsUnit.Pixel, ia)
        graphics.Dispose()
        ia.Dispose()

        Return a
    End Function

    Public Shared Function ColorOverlay(_img As Image, _Color As Color) As Image
        ' ChangeBackColor first turns every pixel black while keeping its alpha. Change2Colors,
        ' going from black to _Color, then moves each black pixel to exactly _Color, which gives a
        ' solid-colored silhouette of the image.
        Return Change2Colors(ChangeBackColor(_img, _Color), Color.Black, _Color)
    End Function


    Public Shared Function Sepia(bmpImage As Bitmap) As Bitmap
        ' Rows form the outer loop and columns the inner one; the bitmap is rewritten in place,
        ' one pixel at a time.
        For i As Integer = 0 To bmpImage.Height - 1
            For j As Integer = 0 To bmpImage.Width - 1
                Dim pixel As Color = bmpImage.GetPixel(j, i)
                Dim a = pixel.A
                Dim r As Integer, g As Integer, bl As Integer, rx As Integer, gx As Integer, blx As Integer
                r = pixel.R : g = pixel.G : bl = pixel.B
                ' Assigning the Double sums to Integer rounds them to whole numbers. All weights
                ' are positive, so only the upper bound needs clamping: white gives about 344.5,
                ' 306.8 and 238.9, which become (255, 255, 239).
                rx = 0.393 * r + 0.769 * g + 0.189 * bl
                gx = 0.349 * r + 0.686 * g + 0.168 * bl
                blx = 0.272 * r + 0.534 * g + 0.131 * bl
                r = If(rx > 255, 255, rx)
                g = If(gx > 255, 255, gx)
                bl = If(blx > 255, 255, blx)
                ' The original alpha is written back unchanged.
                bmpImage.SetPixel(j, i, Color.FromArgb(a, r, g, bl))
            Next
        Next
        Return bmpImage
    End Function
    Public Shared Function Negative(bmpImage As Bitmap) As Bitmap
        Dim ia As New ImageAttributes
        Dim cm As New ColorMatrix
        ' The -1 diagonal together with 1 in the translation row computes 1 - value for each
        ' channel, that is 255 - value, so 200 becomes 55. Alpha is untouched.
        cm.Matrix00 = -1
        cm.Matrix11 = -1
        cm.Matrix22 = -1
        cm.Matrix40 = 1
        cm.Matrix41 = 1
        cm.Matrix42 = 1
        ia.SetColorMatrix(cm)
        Dim r As New Rectangle(0, 0, bmpImage.Width, bmpImage.Height)
        ' Source and target are the same bitmap, so the image is inverted in place.
        Dim g As Graphics = Graphics.FromImage(bmpImage)
        g.DrawImage(bmpImage, r, r.X, r.Y, r.Width, r.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        ia.Dispose()
        Return bmpImage
    End Function
    Public Shared Function XRay(bmpImage As Bitmap) As Bitmap
        Dim x As Integer, y As Integer

        For x = 0 To bmpImage.Width - 1
            For y = 0 To bmpImage.Height - 1
                ' R is widened with CInt before the addition, because a sum of Byte values stays
                ' Byte in Visual Basic and would overflow past 255. Integer division then averages
                ' the three: (90, 120, 150) gives 120.
                Dim pixel As Integer = (CInt(bmpImage.GetPixel(x, y).R) + bmpImage.GetPixel(x, y).G + bmpImage.GetPixel(x, y).B) \ 3
                ' Color.FromArgb with three arguments makes the pixel fully opaque, so any
                ' transparency is dropped before the inversion.
                bmpImage.SetPixel(x, y, Color.FromArgb(pixel, pixel, pixel))
            Next
        Next
        Dim ia As New ImageAttributes
        Dim cm As New ColorMatrix
        ' Applies the same inversion as Negative to the gray result, so a gray of 120 becomes 135.
        cm.Matrix00 = -1
        cm.Matrix11 = -1
        cm.Matrix22 = -1
        cm.Matrix40 = 1
        cm.Matrix41 = 1
        cm.Matrix42 = 1
        ia.SetColorMatrix(cm)
        Dim r As New Rectangle(0, 0, bmpImage.Width, bmpImage.Height)
        Dim g As Graphics = Graphics.FromImage(bmpImage)
        g.DrawImage(bmpImage, r, r.X, r.Y, r.Width, r.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        ia.Dispose()
        Return bmpImage
    End Function
    Public Shared Function Edge(bmpImage As Bitmap) As Bitmap
        ' Reads come from this copy while results are written into bmpImage, so pixels already set
        ' to black or transparent never feed into later gradients.
        Dim bmp As New Bitmap(bmpImage)
        Dim w As Integer = bmp.Width
        Dim h As Integer = bmp.Height
        ' Sobel kernels indexed as (row, column) = (dy + 1, dx + 1): xS measures change from left
        ' to right, and yS measures it from top to bottom.
        Dim xS As Integer(,) = New Integer(,) {{-1, 0, 1}, {-2, 0, 2}, {-1, 0, 1}}
        Dim yS As Integer(,) = New Integer(,) {{1, 2, 1}, {0, 0, 0}, {-1, -2, -1}}
        ' Channel values are cached in [x, y] arrays so the 3×3 pass reads plain numbers instead
        ' of calling GetPixel nine times per pixel.
        Dim gxR As Integer(,) = New Integer(w - 1, h - 1) {}
        Dim gxG As Integer(,) = New Integer(w - 1, h - 1) {}
        Dim gxB As Integer(,) = New Integer(w - 1, h - 1) {}
        Dim threshold As Integer = 16384 ' 16384 = 128 * 128
        Dim i As Integer = 0
        Dim j As Integer = 0
        While i < w
            j = 0
            While j < h
                gxR(i, j) = bmp.GetPixel(i, j).R
                gxG(i, j) = bmp.GetPixel(i, j).G
                gxB(i, j) = bmp.GetPixel(i, j).B

                j += 1
            End While

            i += 1
        End While
        Dim hR As Integer = 0, vR As Integer = 0
        Dim hG As Integer = 0, vG As Integer = 0
        Dim hB As Integer = 0, vB As Integer = 0
        Dim u As Integer = 1
        ' Only interior pixels are visited, from 1 to size - 2, so the outer one-pixel border
        ' keeps its original colors. An image narrower or shorter than 3 pixels comes back
        ' unchanged.
        While u < bmp.Width - 1
            Dim v As Integer = 1
            While v < bmp.Height - 1
                hR = 0 : vR = 0
                hG = 0 : vG = 0
                hB = 0 : vB = 0
                Dim s As Integer = -1
                While s < 2
                    Dim t As Integer = -1
                    While t < 2
                        Dim pixR As Integer = gxR(u + t, v + s)
                        hR += xS(s + 1, t + 1) * pixR
                        vR += yS(s + 1, t + 1) * pixR


                        Dim pixG As Integer = gxG(u + t, v + s)
                        hG += xS(s + 1, t + 1) * pixG
                        vG += yS(s + 1, t + 1) * pixG


                        Dim pixB As Integer = gxB(u + t, v + s)
                        hB += xS(s + 1, t + 1) * pixB
                        vB += yS(s + 1, t + 1) * pixB

                        t += 1
                    End While

                    s += 1
                End While
                ' Squared magnitudes are compared, so no square root is needed. A pixel turns
                ' transparent only when all three channel gradients are at most 128, and black if
                ' any one exceeds that. A red step from 0 to 255 across the column gives hR = 4 ×
                ' 255 = 1020, far above the limit, so that pixel is drawn black.
                If hR * hR + vR * vR <= threshold AndAlso hG * hG + vG * vG <= threshold AndAlso hB * hB + vB * vB <= threshold Then
                    bmpImage.SetPixel(u, v, Color.Transparent)
                Else
                    bmpImage.SetPixel(u, v, Color.Black)
                End If
                v += 1
            End While

            u += 1
        End While
        bmp.Dispose()
        Return bmpImage
    End Function

    Public Shared Function SetImageBackColor(ByVal _bImg As Image, _c As Color) As Image
        Try
            ' Fills a canvas of the same size with _c and draws the source on top, so transparent
            ' or partly transparent pixels show the color behind them.
            Dim bmp As Bitmap = New Bitmap(_bImg.Width, _bImg.Height)
            Dim g As Graphics = Graphics.FromImage(bmp)
            With g
                .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            End With
            Using br As New SolidBrush(_c)
                g.FillRectangle(br, New RectangleF(0, 0, _bImg.Width, _bImg.Height))
            End Using
            g.DrawImage(_bImg, New Rectangle(0, 0, _bImg.Width, _bImg.Height), New Rectangle(0, 0, _bImg.Width, _bImg.Height), GraphicsUnit.Pixel)
            g.Dispose()
            g = Nothing
            Return bmp
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
End Namespace
