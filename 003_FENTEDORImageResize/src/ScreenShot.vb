' Captures images of the primary screen in two ways. FullScreenImage copies what is currently
' shown, using Graphics.CopyFromScreen. EmptyDesktopImage finds the top-level window with class
' "progman" and title "program manager" and passes it to CaptureWindow. CaptureWindow BitBlts that
' window's device context into a new Bitmap the size of the primary screen.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class ScreenShot

    <DllImport("user32.dll", EntryPoint:="FindWindow", SetLastError:=True)>
    Public Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImportAttribute("user32.dll", SetLastError:=True)>
    Private Shared Function FindWindowEx(ByVal hwndParent As IntPtr, ByVal hwndChildAfter As IntPtr,
                                         ByVal lpszClass As String, ByVal lpszWindow As String) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetDC(ByVal hwnd As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Shared Function GetDesktopWindow() As IntPtr
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function GetWindowDC(ByVal hWnd As IntPtr) As IntPtr
    End Function

    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer,
                                   ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr,
                                   ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Shared Function ReleaseDC(ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The bitmap's HDC is taken from its Graphics, and the window DC is copied into it starting at
    ''' offset p. The window DC is then returned with ReleaseDC, and the bitmap HDC with ReleaseHdc
    ''' before Dispose. The Graphics must not draw while its HDC is held.
    ''' </summary>
    Private Shared Function CaptureWindow(ByVal hWnd As IntPtr, ByVal p As Point, ByVal _s As Size) As Image
        Const SRCCOPY As Integer = &HCC0020
        Dim img As Image = New Bitmap(_s.Width, _s.Height)
        Dim g As Graphics = Graphics.FromImage(img)
        Dim dc1 As IntPtr = g.GetHdc()
        Dim dc2 As IntPtr = GetWindowDC(hWnd)
        BitBlt(dc1, 0, 0, _s.Width, _s.Height, dc2, p.X, p.Y, SRCCOPY)
        ReleaseDC(hWnd, dc2)
        g.ReleaseHdc(dc1)
        g.Dispose()
        Return img
    End Function

    Public Shared Function EmptyDesktopImage() As Image
        Dim hdlWnd As IntPtr = FindWindow("progman", "program manager")
        ' The capture covers the primary screen's bounds, starting at the window's top-left
        ' corner.
        Return CaptureWindow(hdlWnd, New Point(0, 0), Screen.PrimaryScreen.Bounds.Size)
    End Function

    Public Shared Function FullScreenImage() As Image
        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Dim _bmp = New Bitmap(bounds.Width, bounds.Height)
        Dim _g = Graphics.FromImage(_bmp)
        ' Both points are (0, 0), so the screen area starting at its top-left corner and matching
        ' the bitmap's size lands at the top-left of the bitmap.
        _g.CopyFromScreen(New Point(0, 0), New Point(0, 0), _bmp.Size)
        _g.Dispose()

        Return _bmp

    End Function
End Class
