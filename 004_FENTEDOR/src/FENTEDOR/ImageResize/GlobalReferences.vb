' GlobalReferences: ImageResizeSettings.LoadSettings reads nothing while
' DisableSettings is set.
Namespace FENTEDOR.ImageResize
Public Module GlobalReferences
    Public DisableSettings As Boolean
End Module
End Namespace
