Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("FENTEDOR.ImageResize.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Are you sure you want to abort resizing?.
        '''</summary>
        Friend ReadOnly Property Sure_Abort() As String
            Get
                Return ResourceManager.GetString("Sure_Abort", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The application is being aborted.
        '''</summary>
        Friend ReadOnly Property Code1_application_is_being_aborted() As String
            Get
                Return ResourceManager.GetString("Code1_application_is_being_aborted", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Done.
        '''</summary>
        Friend ReadOnly Property Done() As String
            Get
                Return ResourceManager.GetString("Done", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to All images have been resized..
        '''</summary>
        Friend ReadOnly Property FertigVerkleinert() As String
            Get
                Return ResourceManager.GetString("FertigVerkleinert", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Rotation: {0}°.
        '''</summary>
        Friend ReadOnly Property Rotationen_f0_() As String
            Get
                Return ResourceManager.GetString("Rotationen_f0_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to {0} files.
        '''</summary>
        Friend ReadOnly Property NumberFiles() As String
            Get
                Return ResourceManager.GetString("NumberFiles", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
