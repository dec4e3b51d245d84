' Lets a CheckBox, a NumericUpDown and a TrackBar sit inside tool strips and status strips. Each
' item validates its license once per type, hosts a newly created control and keeps a handle to it
' in _Object. Each item also keeps its own copy of the value. Property setters write that copy
' first and then push it to the control only when it differs. The control's change event writes
' the copy back and re-raises it as the item's own event, so code changes and user changes both
' reach subscribers through one path.
Imports System.ComponentModel
Imports System.Windows.Forms.Design

<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
<ToolStripItemDesignerAvailabilityAttribute(ToolStripItemDesignerAvailability.ToolStrip Or ToolStripItemDesignerAvailability.StatusStrip)>
Public Class ToolStripCheckBox
    Inherits ToolStripControlHost

    Friend WithEvents _Object As CheckBox
    Private mChecked As Boolean

    Shared Sub New()
        LicenseManager.Validate(GetType(ToolStripCheckBox))
    End Sub

    Public Sub New()
        MyBase.New(New CheckBox)
        ' Control is the instance passed to the base constructor; keeping it typed lets the
        ' WithEvents handlers below bind to its events.
        _Object = CType(Control, CheckBox)
    End Sub

    Protected Overrides Sub OnTextChanged(e As System.EventArgs)
        MyBase.OnTextChanged(e)
        ' The hosted CheckBox shows its own caption, so the item's text is copied onto it whenever
        ' it changes.
        _Object.Text = Text
    End Sub

    Private Sub Changed(sender As Object, e As EventArgs) Handles _Object.CheckedChanged
        mChecked = _Object.Checked
        ' Fires for user clicks and for changes made through Checked, because both go through the
        ' CheckBox.
        RaiseEvent CheckChanged(sender, e)
    End Sub

    Public Property Checked As Boolean
        Get
            Return mChecked
        End Get
        Set(value As Boolean)
            mChecked = value
            If _Object Is Nothing Then Exit Property
            ' Skipping equal values avoids a redundant CheckedChanged and a duplicate CheckChanged
            ' event.
            If _Object.Checked = mChecked Then Exit Property
            _Object.Checked = mChecked
        End Set
    End Property

    Public Event CheckChanged(sender As Object, e As System.EventArgs)

End Class

''' <summary>
''' ToolStripItem fĂĽr einen NumericEditor
''' </summary>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
<DefaultEventAttribute("ValueChanged")>
<ToolStripItemDesignerAvailabilityAttribute(ToolStripItemDesignerAvailability.ToolStrip Or ToolStripItemDesignerAvailability.StatusStrip)>
Public Class ToolStripNumberEdit
    Inherits ToolStripControlHost

    Friend WithEvents _Object As NumericUpDown
    Private mValue As Double


    Shared Sub New()
        LicenseManager.Validate(GetType(ToolStripNumberEdit))
    End Sub


    Public Sub New()
        MyBase.New(New NumericUpDown)
        _Object = CType(Control, NumericUpDown)
    End Sub


    Public Property MaxValue() As Double
        Get
            ' NumericUpDown keeps its limits as Decimal; these properties convert to and from
            ' Double.
            Return _Object.Maximum
        End Get
        Set(value As Double)
            _Object.Maximum = value
        End Set
    End Property


    Public Property MinValue() As Double
        Get
            Return _Object.Minimum
        End Get
        Set(value As Double)
            _Object.Minimum = value
        End Set
    End Property


    Public Property Value As Double
        Get
            Return mValue
        End Get

        Set(value As Double)
            mValue = value
            If _Object Is Nothing Then Exit Property

            ' Callers keep the value within MinValue..MaxValue; NumericUpDown rejects others with
            ' ArgumentOutOfRangeException, and by then mValue already holds the new number.
            If _Object.Value <> mValue Then
                _Object.Value = mValue
            End If
        End Set
    End Property


    Public ReadOnly Property IsEditorActive As Boolean
        Get
            Return _Object.Focused
        End Get
    End Property


    Private Sub Changed(sender As Object, e As EventArgs) Handles _Object.ValueChanged
        mValue = _Object.Value
        RaiseEvent ValueChanged(sender, e)
    End Sub


    Private Sub EditorLeave(sender As Object, e As EventArgs) Handles _Object.Leave
        ' Reads the control again before raising LostEditorFocus so handlers see the value the
        ' control holds when focus leaves.
        mValue = _Object.Value
        RaiseEvent LostEditorFocus(sender, e)
    End Sub


    Private Sub EditorGotFocus(sender As Object, e As EventArgs) Handles _Object.GotFocus
        Try
            ' Selecting the whole text on focus lets typing replace the number instead of
            ' inserting into it; failures here are ignored.
            _Object.Select(0, _Object.Text.Length)
        Catch Exc As Exception
        End Try
    End Sub


    Public Event ValueChanged(sender As Object, e As EventArgs)
    Public Event LostEditorFocus(sender As Object, e As EventArgs)

End Class

''' <summary>
''' Item-Klasse fĂĽr einen TrackBar
''' </summary>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
<DefaultEventAttribute("ValueChanged")>
<ToolStripItemDesignerAvailabilityAttribute(ToolStripItemDesignerAvailability.ToolStrip Or ToolStripItemDesignerAvailability.StatusStrip)>
Public Class ToolStripTrackBar
    Inherits ToolStripControlHost

    Friend WithEvents _Object As TrackBar
    Private mValue As Integer


    Shared Sub New()
        LicenseManager.Validate(GetType(ToolStripTrackBar))
    End Sub


    Public Sub New()
        MyBase.New(New TrackBar)
        _Object = CType(Control, TrackBar)
    End Sub


    Public Property Value As Integer
        Get
            Return mValue
        End Get

        Set(value As Integer)
            ' Clamps into the TrackBar's range, which would otherwise throw, e.g. with range 0..10
            ' a value of 15 becomes 10 and -3 becomes 0.
            value = Math.Min(Math.Max(value, MinValue), MaxValue)
            mValue = value

            If _Object Is Nothing Then Exit Property
            ' Equal values stop here, so no ValueChanged is raised when the position is unchanged.
            If _Object.Value = mValue Then Exit Property
            _Object.Value = mValue
        End Set
    End Property


    Public Property MinValue As Integer
        Get
            Return _Object.Minimum
        End Get
        Set(value As Integer)
            _Object.Minimum = value
        End Set
    End Property


    Public Property MaxValue As Integer
        Get
            Return _Object.Maximum
        End Get
        Set(value As Integer)
            _Object.Maximum = value
        End Set
    End Property


    Public ReadOnly Property IsEditorActive As Boolean
        Get
            Return _Object.Focused
        End Get
    End Property


    Private Sub Changed(sender As Object, e As EventArgs) Handles _Object.ValueChanged
        ' Covers slider moves by the user and assignments through Value alike, keeping mValue
        ' equal to the control's position.
        mValue = _Object.Value
        RaiseEvent ValueChanged(sender, e)
    End Sub


    Public Event ValueChanged(sender As Object, e As EventArgs)

End Class
