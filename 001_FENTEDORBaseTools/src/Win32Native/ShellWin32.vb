Imports FENTEDOR.BaseTools
Imports System.Runtime.InteropServices.ComTypes
Imports System.Runtime.InteropServices
Imports System.Runtime.ConstrainedExecution
Imports Microsoft.Win32.SafeHandles
Imports System.Text
Imports System.ComponentModel
Imports System.Windows.Forms
Imports FENTEDOR.BaseTools.Dialog.Native
Imports Win32Native
Imports NativeHandles


Namespace Global.Win32Native

    Partial Friend Class NativeMethods

#Region "Const"

        ''' <summary>
        ''' Win32 message numbers, style bits and an error code, held as plain Integers so they can
        ''' be passed straight to the Integer overload of SendMessage.
        ''' </summary>
        Public Const WmGetTextLength As Integer = 14
        Public Const BcmSetNote As Integer = 5641
        Public Const BcmSetShield As Integer = 5644
        Public Const TvFirst As Integer = 4352
        Public Const TvmSetExtendedStyle As Integer = 4396
        Public Const TvmGetExtendedStyle As Integer = 4397
        Public Const TvmSetAutoScrollInfo As Integer = 4411
        Public Const TvsNoHScroll As Integer = 32768
        Public Const TvsExAutoHScroll As Integer = 32
        Public Const TvsExFadeInOutExpandos As Integer = 64
        Public Const GwlStyle As Integer = -16
        Public Const ErrorCancelled As Integer = -2147023673
        Friend Const MessageFlag1024 As Integer = 1024
        Friend Const WmEnterIdle As Integer = 289
        Friend Const FlagPage4096 As Integer = 4096

#End Region

#Region "Native Methods"

        <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Unicode)>
        Friend Shared Function SendMessage(hWnd As IntPtr, msg As UInteger, wParam As Integer, lParam As Integer) As Integer
        End Function

        ''' <summary>
        ''' Overload for messages whose lParam is text; the string is marshalled as a Unicode
        ''' pointer.
        ''' </summary>
        <DllImport("user32", EntryPoint:="SendMessage", CharSet:=CharSet.Unicode)>
        Friend Shared Function SendMessage(hWnd As IntPtr, msg As UInteger, wParam As IntPtr, lParam As String) As IntPtr
        End Function

        <DllImport("uxtheme.dll", EntryPoint:="SetWindowTheme", CharSet:=CharSet.Unicode)>
        Public Shared Function SetWindowTheme(hWnd As IntPtr, appName As String, idList As String) As Integer
        End Function

        ''' <summary>
        ''' Returning LibraryHandle makes the marshaller wrap the module handle in a SafeHandle,
        ''' which later frees it through FreeLibrary.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="LoadLibrary", CharSet:=CharSet.Auto, SetLastError:=True)>
        Public Shared Function LoadLibrary(fileName As String) As LibraryHandle
        End Function

        ''' <summary>
        ''' The reliability contract lets this be called from LibraryHandle.ReleaseHandle during
        ''' SafeHandle cleanup.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="FreeLibrary", SetLastError:=True)>
        <ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)>
        Public Shared Function FreeLibrary(hModule As IntPtr) As Boolean
        End Function

        ''' <summary>
        ''' Copies the resource string with the given id into the buffer and returns the number of
        ''' characters copied, or 0 on failure.
        ''' </summary>
        <DllImport("user32.dll", EntryPoint:="LoadString", CharSet:=CharSet.Auto, SetLastError:=True)>
        Public Shared Function LoadString(hInstance As LibraryHandle, id As UInteger, buffer As StringBuilder, bufferSize As Integer) As Integer
        End Function

        ''' <summary>
        ''' With the AllocateBuffer flag, the system allocates the output and writes its pointer
        ''' into the ByRef buffer.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="FormatMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
        Public Shared Function FormatMessage(<MarshalAs(UnmanagedType.U4)> flags As FormatMessageFlags, source As IntPtr, messageId As UInteger, languageId As UInteger, ByRef buffer As IntPtr, size As UInteger, arguments As String()) As UInteger
        End Function

        ''' <summary>
        ''' Returns an HRESULT; the interface matching riid comes back through the Object out
        ''' parameter.
        ''' </summary>
        <DllImport("shell32.dll", EntryPoint:="SHCreateItemFromParsingName", CharSet:=CharSet.Unicode)>
        Public Shared Function SHCreateItemFromParsingName(<MarshalAs(UnmanagedType.LPWStr)> path As String, bindContext As IntPtr, ByRef riid As Guid, <Out(), MarshalAs(UnmanagedType.Interface)> ByRef item As Object) As Integer
        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' Hidden from designer property grids. True on NT platforms with major version 6 or
        ''' higher, so 6.0, 6.1 and 10.0 all pass.
        ''' </summary>
        <Browsable(False)>
        Public Shared ReadOnly Property IsWindowsVistaOrLater() As Boolean
            Get
                Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Not (Environment.OSVersion.Version.Major < 6)
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Requests IShellItem by the GUID declared on the interface type. A nonzero HRESULT is
        ''' thrown as Win32Exception before the cast, so callers never receive Nothing.
        ''' </summary>
        Public Shared Function GetShellItemFromPath(path As String) As IShellItem
            Dim item As Object = Nothing
            Dim riid As Guid = GetType(IShellItem).GUID
            Dim hr As Integer = SHCreateItemFromParsingName(path, IntPtr.Zero, riid, item)
            If hr <> 0 Then Throw New Win32Exception(hr)
            Return CType(item, IShellItem)
        End Function 'GetShellItemFromPath

#End Region

#Region "Structures"

        ''' <summary>
        ''' Sequential layout with 4-byte packing; each string field travels as a pointer to a
        ''' UTF-16 string.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, Pack:=4, CharSet:=CharSet.Auto)>
        Friend Structure NativeStringPair
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend FirstString As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend SecondString As String
        End Structure 'NativeStringPair

        <StructLayout(LayoutKind.Sequential, Pack:=4, CharSet:=CharSet.Auto)>
        Friend Structure ShellItemDetails
            Friend Category As ShellItemKind
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend Name As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend ParsingPath As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend DisplayName As String
            Friend FormatId As Guid
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend Description As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend InfoTip As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend IconLocation As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend ProfileName As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend TargetPath As String
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend ExtraInfo As String
            Friend AttributeValue As UInteger
            Friend Kind As ShellItemFlags
            Friend ClassId As Guid
        End Structure 'ShellItemDetails

        ''' <summary>
        ''' Pairs a format GUID with a property id, identifying one shell property.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, Pack:=4)>
        Friend Structure PropertyKey
            Friend FormatId As Guid
            Friend PropertyId As UInteger
        End Structure 'PropertyKey

#End Region

    End Class 'NativeMethods

End Namespace


Namespace Global.NativeHandles

    Partial Friend Class LibraryHandle
        Inherits SafeHandle

        ''' <summary>
        ''' A zero handle is what LoadLibrary returns on failure, so ErrorMessageReader checks this
        ''' right after loading.
        ''' </summary>
        Public Overrides ReadOnly Property IsInvalid() As Boolean
            Get
                Return handle = IntPtr.Zero
            End Get
        End Property

        ''' <summary>
        ''' SafeHandle calls this once when the handle is released; the result of FreeLibrary
        ''' reports success.
        ''' </summary>
        Protected Overrides Function ReleaseHandle() As Boolean
            Return NativeMethods.FreeLibrary(handle)
        End Function 'ReleaseHandle
    End Class 'LibraryHandle

End Namespace


Namespace Global.ErrorMessages

    ''' <summary>
    ''' Loads a module by name and reads string resources from it, either raw or with inserts filled
    ''' by FormatMessage. The constructor throws when loading fails, so every live instance holds a
    ''' valid module.
    ''' </summary>
    Friend Class ErrorMessageReader
        Implements IDisposable
        Private Const BufferSize As Integer = 500
        Private mLibrary As LibraryHandle
        Public Sub New(ByVal arg As String)
            mLibrary = NativeMethods.LoadLibrary(arg)
            If mLibrary.IsInvalid Then
                Throw New Win32Exception(Marshal.GetLastWin32Error())
            End If
        End Sub 'New

        Public Function LoadMessage(ByVal arg As UInteger) As String
            CheckDisposed()

            Dim sb As New StringBuilder(BufferSize)
            ' A return of 0 counts as failure, so a missing id raises Win32Exception with the last
            ' Win32 error.
            If NativeMethods.LoadString(mLibrary, arg, sb, sb.Capacity + 1) = 0 Then
                Throw New Win32Exception(Marshal.GetLastWin32Error())
            Else
                Return sb.ToString()
            End If
        End Function 'LoadMessage

        Public Function FormatMessageText(ByVal arg As UInteger, ByVal ParamArray args As String()) As String
            CheckDisposed()

            Dim buffer As IntPtr = IntPtr.Zero
            ' The resource string becomes the FormatMessage template. It is copied to unmanaged
            ' memory because the FromString flag expects a pointer in the source argument, and the
            ' Finally block frees that copy even when formatting throws.
            Dim template As String = LoadMessage(arg)
            Dim flags As NativeMethods.FormatMessageFlags = NativeMethods.FormatMessageFlags.AllocateBuffer Or NativeMethods.FormatMessageFlags.FromString Or NativeMethods.FormatMessageFlags.ArgumentArray
            Dim templatePtr As IntPtr = Marshal.StringToHGlobalAuto(template)

            Try
                ' ArgumentArray makes args fill the %1, %2… inserts. For example, a template "File
                ' %1 missing" with args {"a.txt"} gives "File a.txt missing".
                If NativeMethods.FormatMessage(flags, templatePtr, arg, 0, buffer, 0, args) = 0 Then
                    Throw New Win32Exception(Marshal.GetLastWin32Error())
                End If
            Finally
                Marshal.FreeHGlobal(templatePtr)
            End Try
            ' The text is copied out of the system-allocated buffer first, then the buffer is
            ' freed.
            Dim message As String = Marshal.PtrToStringAuto(buffer)
            Marshal.FreeHGlobal(buffer)
            FormatMessageText = message
        End Function 'FormatMessageText

        ''' <summary>
        ''' Only the disposing path releases the module; otherwise the SafeHandle's own finalization
        ''' frees it.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mLibrary.Dispose()
        End Sub 'Dispose

        ''' <summary>
        ''' After Close the handle reports IsClosed, so LoadMessage and FormatMessageText then throw
        ''' ObjectDisposedException.
        ''' </summary>
        Private Sub CheckDisposed()
            If mLibrary.IsClosed Then
                Throw New ObjectDisposedException(Me.GetType().Name)
            End If
        End Sub 'CheckDisposed

        ''' <summary>
        ''' Implements IDisposable.Dispose, so a Using block calls Close automatically.
        ''' </summary>
        Public Sub Close() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub 'Close
    End Class 'ErrorMessageReader

End Namespace


Namespace Global.WindowHandles

    ''' <summary>
    ''' Wraps a raw window handle as IWin32Window so native windows can serve as owners of WinForms
    ''' dialogs and message boxes. Handle is private and reachable only through the interface.
    ''' </summary>
    Friend Class WindowHandleWrapper
        Implements Windows.Forms.IWin32Window
        Private mHandle As IntPtr

        Public Sub New(ByVal arg As IntPtr)
            mHandle = arg
        End Sub 'New
        Private ReadOnly Property Handle() As IntPtr Implements Windows.Forms.IWin32Window.Handle
            Get
                Return mHandle
            End Get
        End Property
    End Class 'WindowHandleWrapper

End Namespace
