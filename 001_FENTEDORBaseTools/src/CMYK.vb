' Holds a CMYK color as four fractions clamped to 0–1 and reads them back as rounded percentages;
' the shared constructor validates the license once, before the first instance is created.
Imports System.ComponentModel
Imports Licensing
<System.ComponentModel.LicenseProviderAttribute(GetType(ActivationLicenseProvider))> Public Class CMYK
Shared Sub New()
LicenseManager.Validate(GetType(CMYK))
End Sub
Public Sub New()
End Sub
Public Sub New( Cyan As Double,  Magenta As Double,  Yellow As Double,  Black As Double)
Me.Cyan=Cyan
Me.Magenta=Magenta
Me.Yellow=Yellow
Me.Black=Black
End Sub
Private _c As Double=0.00
Public Property Cyan() As Double
Get
' The setter takes a 0–1 fraction but this returns 0–100, so a stored 0.456 reads as 46.
Return Math.Round(_c*100)
End Get
Set
_c=Value
If _c<0 Then _c=0
If _c>1 Then _c=1
End Set
End Property
Private _m As Double=0.00
Public Property Magenta() As Double
Get
Return Math.Round(_m*100)
End Get
Set
_m=Value
If _m<0 Then _m=0
If _m>1 Then _m=1
End Set
End Property
Private _y As Double=0.00
Public Property Yellow() As Double
Get
Return Math.Round(_y*100)
End Get
Set
_y=Value
If _y<0 Then _y=0
If _y>1 Then _y=1
End Set
End Property
Private _k As Double=0.00
Public Property Black() As Double
Get
Return Math.Round(_k*100)
End Get
Set
_k=Value
If _k<0 Then _k=0
If _k>1 Then _k=1
End Set
End Property
''' <summary>
''' Shadows hides rather than overrides, so calls through an Object reference get the base ToString.
''' </summary>
Public Shadows Function ToString() As String
Return $"C:{Cyan} M:{Magenta} Y:{Yellow} K:{Black}"
End Function
End Class
