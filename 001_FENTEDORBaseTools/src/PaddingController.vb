' Keeps a Padding value in step with four numeric inputs for left, top, right and bottom. Each
' input's change handler rebuilds the whole Padding from all four inputs and raises
' EditValueChanged. SetPadding goes the other way: it stores a Padding and copies its sides into
' the inputs.
Imports System.ComponentModel
Public Class PaddingController

    Public Event EditValueChanged(sender As Object, e As EventArgs)

    Private _padding As New Padding(0)

    Shared Sub New()
        ' Runs once per type, before first use; LicenseManager.Validate throws a LicenseException
        ' when no valid license is granted.
        LicenseManager.Validate(GetType(PaddingController))
    End Sub

    Public Property ObjectPadding As Padding
        Get
            Return _padding
        End Get
        Set(value As Padding)
            _padding = value
        End Set
    End Property

    Private Sub txtRight_TextChanged(sender As Object, e As EventArgs) Handles txtRight.TextChanged
        ' Right is read from the input's Text through Val, which returns a Double, while the other
        ' sides come from Value.
        ObjectPadding = New Padding(Convert.ToInt32(txtLeft.Value), Convert.ToInt32(txtTop.Value), Val(txtRight.Text), Convert.ToInt32(txtBotton.Value))
        RaiseEvent EditValueChanged(Me, New EventArgs)
    End Sub

    Private Sub txtTop_TextChanged(sender As Object, e As EventArgs) Handles txtTop.TextChanged
        ObjectPadding = New Padding(Convert.ToInt32(txtLeft.Value), Val(txtTop.Value), Convert.ToInt32(txtRight.Value), Convert.ToInt32(txtBotton.Value))
        RaiseEvent EditValueChanged(Me, New EventArgs)
    End Sub

    Private Sub txtLeft_TextChanged(sender As Object, e As EventArgs) Handles txtLeft.TextChanged
        ObjectPadding = New Padding(Val(txtLeft.Value), Convert.ToInt32(txtTop.Value), Convert.ToInt32(txtRight.Value), Convert.ToInt32(txtBotton.Value))
        RaiseEvent EditValueChanged(Me, New EventArgs)
    End Sub

    Private Sub txtBotton_TextChanged(sender As Object, e As EventArgs) Handles txtBotton.TextChanged
        ObjectPadding = New Padding(Convert.ToInt32(txtLeft.Value), Convert.ToInt32(txtTop.Value), Convert.ToInt32(txtRight.Value), Val(txtBotton.Value))
        RaiseEvent EditValueChanged(Me, New EventArgs)
    End Sub

    Public Sub SetPadding(pad As Padding)
        ' The stored Padding is set before the inputs, so ObjectPadding already holds pad while
        ' they are updated.
        ObjectPadding = pad
        txtBotton.Value = pad.Bottom
        txtLeft.Value = pad.Left
        txtRight.Value = pad.Right
        txtTop.Value = pad.Top
    End Sub
End Class
