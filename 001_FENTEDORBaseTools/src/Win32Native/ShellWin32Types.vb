' The FormatMessage flags, known-folder kinds and flags and IShellItem of NativeMethods, and
' LibraryHandle's constructor.
Imports System.Runtime.InteropServices

Namespace Global.Win32Native

    Partial Friend Class NativeMethods

        ''' <summary>
        ''' These bits combine with Or. For example, FromSystem Or IgnoreInserts gives &amp;H1200.
        ''' </summary>
        <Flags()>
        Public Enum FormatMessageFlags As UInteger
            AllocateBuffer = &H100
            IgnoreInserts = &H200
            FromString = &H400
            FromHModule = &H800
            FromSystem = &H1000
            ArgumentArray = &H2000
        End Enum

        Friend Enum ShellItemKind As Integer
            Virtual = 1
            Fixed = 2
            Common = 3
            PerUser = 4
        End Enum

        <Flags()>
        Friend Enum ShellItemFlags As UInteger
            ''' <summary>
            ''' None is zero, so it means no flag is set. The other values are single bits that can
            ''' be combined.
            ''' </summary>
            None = 0
            LocalRedirectOnly = 2
            Roamable = 4
            Precreate = 8
        End Enum

        ''' <summary>
        ''' The Guid binds this declaration to that COM interface. InterfaceIsIUnknown means its
        ''' vtable starts with IUnknown only, with no IDispatch.
        ''' </summary>
        <ComImport(), Guid("43826d1e-e718-42ee-bc55-a1e261c37bfe"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
        Public Interface IShellItem
        End Interface

    End Class

End Namespace

Namespace Global.NativeHandles

    Partial Friend Class LibraryHandle

        Public Sub New()
            ' The handle starts as IntPtr.Zero, and True is passed to the base constructor.
            MyBase.New(IntPtr.Zero, True)
        End Sub

    End Class

End Namespace
