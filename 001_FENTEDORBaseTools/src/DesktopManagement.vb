' Finds the desktop's icon list window by walking shell window classes, then shows, hides or
' toggles it with ShowWindow. GetSysListView32 looks for SHELLDLL_DefView under Progman first and
' then under each top-level WorkerW. The instance methods Toggle, HideIcons, ShowIcons and
' IsIconsVisible act on whatever that search returns, while the Shared overloads skip the search
' and use a handle the caller already has. Nothing is cached between calls.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class DesktopManagement

    Private Const SW_HIDE As Integer = &H0
    Private Const SW_SHOW As Integer = &H5

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function FindWindowEx(ByVal hwndParent As IntPtr, ByVal hwndChildAfter As IntPtr, ByVal lpszClass As String, ByVal lpszWindow As String) As IntPtr
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function IsWindowVisible(ByVal hWnd As IntPtr) As Boolean
    End Function

    Public Function GetProgmanHandle() As IntPtr
        Return FindWindow("Progman", Nothing)
    End Function

    Public Function GetSHELLDLL_DefView() As IntPtr
        Dim tempHandle As IntPtr = IntPtr.Zero
        Dim SHELLDLL_DefViewhndl As IntPtr = IntPtr.Zero

        ' Every integer from 1 upward is tried as a parent handle until one has a SHELLDLL_DefView
        ' child, so the method returns only after a match; DoEvents keeps the calling UI thread
        ' pumping messages during the scan.
        Do Until SHELLDLL_DefViewhndl <> IntPtr.Zero
            tempHandle = New IntPtr(tempHandle.ToInt32 + 1)
            SHELLDLL_DefViewhndl = FindWindowEx(tempHandle, IntPtr.Zero, "SHELLDLL_DefView", Nothing)
            Application.DoEvents()
        Loop

        Return SHELLDLL_DefViewhndl
    End Function

    Public Function GetShellViewHandle_Parent() As IntPtr
        Dim tempHandle As IntPtr = IntPtr.Zero
        Dim shellviewhndl As IntPtr = IntPtr.Zero

        Do Until shellviewhndl <> IntPtr.Zero
            tempHandle = New IntPtr(tempHandle.ToInt32 + 1)
            shellviewhndl = FindWindowEx(tempHandle, IntPtr.Zero, "SHELLDLL_DefView", Nothing)
            Application.DoEvents()
        Loop

        ' Same scan as GetSHELLDLL_DefView, but the parent value that matched is returned instead
        ' of the child handle.
        Return tempHandle
    End Function

    ''' <summary>
    ''' The SysListView32 under the desktop's SHELLDLL_DefView (in Progman or a WorkerW) is returned,
    ''' or IntPtr.Zero if there is none. Every method here that takes no handle goes through this scan.
    ''' </summary>
    Public Function GetSysListView32() As IntPtr
        Dim tempHandle As IntPtr = IntPtr.Zero
        Dim defViewHndl As IntPtr = IntPtr.Zero
        Dim progmanHndl As IntPtr = GetProgmanHandle()

        If progmanHndl <> IntPtr.Zero Then
            defViewHndl = FindWindowEx(progmanHndl, IntPtr.Zero, "SHELLDLL_DefView", Nothing)
        End If

        ' When Progman has no SHELLDLL_DefView, each pass steps to the next top-level WorkerW
        ' after the previous one; running out of WorkerW windows returns zero.
        Do Until defViewHndl <> IntPtr.Zero
            tempHandle = FindWindowEx(IntPtr.Zero, tempHandle, "WorkerW", Nothing)
            If tempHandle = IntPtr.Zero Then Return IntPtr.Zero
            defViewHndl = FindWindowEx(tempHandle, IntPtr.Zero, "SHELLDLL_DefView", Nothing)
        Loop

        ' Zero comes back if the SHELLDLL_DefView that was found has no SysListView32 child.
        Return FindWindowEx(defViewHndl, IntPtr.Zero, "SysListView32", Nothing)
    End Function

    Public Function GetWorkerHandle() As IntPtr
        ' Only the first top-level WorkerW is returned, whether or not it holds the desktop view.
        Return FindWindowEx(IntPtr.Zero, IntPtr.Zero, "WorkerW", Nothing)
    End Function

    Public Sub Toggle()
        Dim hndl As IntPtr = GetSysListView32()

        ' Current visibility is read first and the opposite is applied; each call repeats the
        ' window search.
        If IsWindowVisible(hndl) Then
            ShowWindow(hndl, SW_HIDE)
        Else
            ShowWindow(hndl, SW_SHOW)
        End If
    End Sub

    Public Function HideIcons() As Boolean
        Try
            ' ShowWindow reports whether the window was visible before the call, not whether
            ' hiding worked, so True means the icons had been showing; any exception gives False.
            Return ShowWindow(GetSysListView32(), SW_HIDE)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The Shared overloads act on a handle supplied by the caller, such as one kept from
    ''' GetSysListView32, and skip the search.
    ''' </summary>
    Public Shared Function HideIcons(hndl As IntPtr) As Boolean
        Try
            Return ShowWindow(hndl, SW_HIDE)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function ShowIcons(hndl As IntPtr) As Boolean
        Try
            Return ShowWindow(hndl, SW_SHOW)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ShowIcons() As Boolean
        Try
            Return ShowWindow(GetSysListView32(), SW_SHOW)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsIconsVisible() As Boolean
        Dim hndl As IntPtr = GetSysListView32()
        ' False when the search finds nothing, because a zero handle is not a visible window.
        Return IsWindowVisible(hndl)
    End Function

    Public Shared Function IsIconsVisible(hndl As IntPtr) As Boolean
        Return IsWindowVisible(hndl)
    End Function

End Class
