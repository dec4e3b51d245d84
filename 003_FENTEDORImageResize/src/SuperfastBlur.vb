' SuperfastBlur.GaussianBlur: blurs a copy of an image with three box
' blurs in a row (a close approximation of a gaussian blur); Process(radius) returns the copy.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace SuperfastBlur

    Public Class GaussianBlur

        Private ReadOnly _source As Image

        Public Sub New(image As Image)
            _source = image
        End Sub

        ''' <summary>
        ''' Returns a 32-bit ARGB copy of the source; a radius below 1 returns that copy unblurred.
        ''' </summary>
        Public Function Process(radius As Integer) As Bitmap
            Dim result As New Bitmap(_source.Width, _source.Height, PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(result)
                g.DrawImage(_source, 0, 0, _source.Width, _source.Height)
            End Using
            If radius < 1 Then Return result

            Dim rect As New Rectangle(0, 0, result.Width, result.Height)
            Dim data As BitmapData = result.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
            ' Stride is the number of bytes per row, padding included. The array holds all rows,
            ' so row y starts at y * stride and each pixel takes 4 bytes.
            Dim pixels(data.Stride * data.Height - 1) As Byte
            Marshal.Copy(data.Scan0, pixels, 0, pixels.Length)
            Dim buffer(pixels.Length - 1) As Byte
            ' Each pass blurs rows from pixels into buffer, then columns from buffer back into
            ' pixels, so pixels holds the result that is copied back before unlocking.
            For pass As Integer = 1 To 3
                BoxBlur(pixels, buffer, data.Stride, result.Width, result.Height, radius, True)
                BoxBlur(buffer, pixels, data.Stride, result.Width, result.Height, radius, False)
            Next
            Marshal.Copy(pixels, 0, data.Scan0, pixels.Length)
            result.UnlockBits(data)
            Return result
        End Function

        ''' <summary>
        ''' Averages each channel over 2 * radius + 1 pixels along rows (horizontal) or columns,
        ''' with a running sum; pixels past the edges count as the edge pixel.
        ''' </summary>
        Private Shared Sub BoxBlur(source As Byte(), target As Byte(), stride As Integer, width As Integer, height As Integer, radius As Integer, horizontal As Boolean)
            Dim lines As Integer = If(horizontal, height, width)
            Dim length As Integer = If(horizontal, width, height)
            Dim [step] As Integer = If(horizontal, 4, stride)
            Dim span As Integer = 2 * radius + 1
            For line As Integer = 0 To lines - 1
                Dim start As Integer = If(horizontal, line * stride, line * 4)
                For channel As Integer = 0 To 3
                    Dim sum As Integer = 0
                    ' This primes the window sum for position 0, with indices clamped to the line.
                    ' For example, radius 2 counts pixel 0 three times, then adds pixels 1 and 2.
                    For k As Integer = -radius To radius
                        sum += source(start + Math.Min(Math.Max(k, 0), length - 1) * [step] + channel)
                    Next
                    For i As Integer = 0 To length - 1
                        ' Integer division truncates, so a span of 5 and a sum of 1003 write 200.
                        target(start + i * [step] + channel) = CByte(sum \ span)
                        ' The window slides one step: it adds the pixel at i + radius + 1 and
                        ' drops the one at i - radius, both clamped to the ends of the line.
                        Dim leaving As Integer = Math.Max(i - radius, 0)
                        Dim entering As Integer = Math.Min(i + radius + 1, length - 1)
                        sum += CInt(source(start + entering * [step] + channel)) - source(start + leaving * [step] + channel)
                    Next
                Next
            Next
        End Sub

    End Class

End Namespace
