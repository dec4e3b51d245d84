' Lets the user drag one control, the base control, by holding the left mouse button on another
' control whose mouse events are hooked. MouseDown records the cursor's screen position and the
' base control's location. MouseMove adds the cursor's travel since then to that saved location.
' MouseUp ends the drag and raises ObjectMoved. A drag runs only between a left-button MouseDown
' and MouseUp while the hook is enabled, and DisableHook also cancels a drag that is in progress.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class BorderLessWindow

    Shared Sub New()
        ' LicenseManager.Validate runs once, before the first instance is built, and throws if the
        ' licence provider refuses the type.
        LicenseManager.Validate(GetType(BorderLessWindow))
    End Sub

    Sub New(ControlToHook As Control, BaseControl As Control)
        ' Assigning the WithEvents field is what wires the MouseDown, MouseMove and MouseUp
        ' handlers to this control's events.
        HookedControl = ControlToHook
        mBaseControl = BaseControl
    End Sub

    ''' <summary>
    ''' Disables The Style So You Can Work With it
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DisableHook()
        mIsDisabled = True
        ' Clearing MoveHook stops MouseMove from moving the control even if the button is still
        ' held.
        MoveHook = False
        mMouseMoveStartPoint.X = 0
        mMouseMoveStartPoint.Y = 0
    End Sub

    Public Sub EnableHook()
        mIsDisabled = False
    End Sub

    Private Sub MouseDown(sender As Object, e As MouseEventArgs) Handles HookedControl.MouseDown

        If IsDisabled Then Exit Sub

        If e.Button = MouseButtons.Left Then
            MoveHook = True
            RaiseEvent ObjectMoveStarted()


            ' Save the mouse down point:
            mMouseMoveStartPoint = Control.MousePosition
            mMoveObjectStartLocation = mBaseControl.Location
            mLastLoc = mMouseMoveStartPoint
        End If
    End Sub

    Private Sub MouseMove(sender As Object, e As MouseEventArgs) Handles HookedControl.MouseMove
        If e.Button = MouseButtons.Left Then
            If mIsDisabled Then Exit Sub
            If MoveHook Then
                Dim PosX As Integer = e.X
                Dim PosY As Integer = e.Y

                Dim LocX As Integer
                Dim LocY As Integer

                ' Get the position the mouse was moved to in screen coordinates.
                Dim mousePosition As Point = Control.MousePosition
                ' The offset is measured in screen coordinates, so it stays correct while the
                ' hooked control moves under the cursor. For example, a start of (100,200), a
                ' cursor now at (130,190) and a saved location of (10,20) give a new location of
                ' (40,10).
                LocX = mousePosition.X - mMouseMoveStartPoint.X
                LocY = mousePosition.Y - mMouseMoveStartPoint.Y

                ' Skipping a repeated position avoids reassigning Location when a move event
                ' arrives without the cursor travelling.
                If mousePosition = mLastLoc Then
                    Exit Sub
                Else : mLastLoc = mousePosition
                End If

                ' Move the control:
                If Not mBaseControl.Tag Is Nothing Then

                    ' A non-null Tag must convert with CBool: True pins the base control in place,
                    ' while False or Nothing lets it move.
                    If CBool(mBaseControl.Tag) = False Then
                        mBaseControl.Location =
                        New Point _
                            (mMoveObjectStartLocation.X + LocX,
                             mMoveObjectStartLocation.Y + LocY)
                    End If

                Else : mBaseControl.Location =
                        New Point _
                            (mMoveObjectStartLocation.X + LocX,
                             mMoveObjectStartLocation.Y + LocY)
                End If
            End If
        End If
    End Sub

    Private Sub MouseUp(sender As Object, e As MouseEventArgs) Handles HookedControl.MouseUp
        If mIsDisabled Then Exit Sub

        If e.Button = MouseButtons.Left Then
            MoveHook = False
            mMouseMoveStartPoint = New Point(0, 0)
            RaiseEvent ObjectMoved()
        End If
    End Sub

    Private mBaseControl As Control
    Private mTargetControl As Control
    Public MoveHook As Boolean
    Private mMouseMoveStartPoint As Point
    Private mLastLoc As Point
    Private mMoveObjectStartLocation As Point
    Private WithEvents HookedControl As Control
    Private mIsDisabled As Boolean = False
    Public Event ObjectMoved()
    Public Event ObjectMoveStarted()
    Public Property IsDisabled() As Boolean
        Get
            Return mIsDisabled
        End Get
        Set(value As Boolean)
            mIsDisabled = value
        End Set
    End Property
End Class
