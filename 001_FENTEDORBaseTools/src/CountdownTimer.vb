' Wraps a one-second Windows Forms timer as a component that either counts up without end or
' counts down from a limit given in seconds, and reports each step through TimerTicked. All timing
' state sits in one span, which the Limit setter, Reset, Stop and the tick handler rewrite. Start,
' Pause and Stop switch the underlying timer and set Status, whose setter raises
' TimerStatusChanged. CanStart, CanPause and CanStop tell callers which action the current mode,
' limit, span and timer allow. TimerEventArgs carries the span of each tick and formats it as
' text.
Imports System.ComponentModel
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports System.Windows.Forms
''' <summary>
''' Summary of CountdownTimer.
''' Hierarchy:
'''           Class
''' </summary>
''' <created>12.06.2020</created>
''' <changed>19.04.2022</changed>
<System.ComponentModel.LicenseProvider(GetType(Global.Licensing.ActivationLicenseProvider))> Public Class CountdownTimer
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Raised on every tick and by Reset with the current span: the remaining time in countdown
    ''' mode, the elapsed time in chronometer mode.
    ''' </summary>
    Public Event TimerTicked(ByVal sender As Object, ByVal Timeinfo As TimerEventArgs)
    Public Event CountDownFinished(ByVal sender As Object, ByVal e As EventArgs)
    Public Event TimerStopped(ByVal sender As Object, ByVal e As EventArgs)
    Public Event TimerPaused(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised by every assignment to Status, even when the value does not change.
    ''' </summary>
    Public Event TimerStatusChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private WithEvents tmrTimer As Timer
    ''' <summary>
    ''' One span serves both modes: remaining time for a countdown, elapsed time for the
    ''' chronometer.
    ''' </summary>
    Private _SpanCountDown As TimeSpan
    ''' <summary>
    ''' One second is applied per tick, matching the 1000 ms interval; changing only one of the two
    ''' makes the shown time run faster or slower than real time.
    ''' </summary>
    Private _SpanTick As TimeSpan
    Private _UnitInTicks As Long
    ''' <summary>
    ''' Holds ticks per second, copied from _UnitInTicks, so Limit counts seconds.
    ''' </summary>
    Private _TimerMinutes As Long
    Private _TimerMode As Enumerations.TimerModes
    Private _TimerLimit As Integer
    Private _Status As Enumerations.TimerStatus

    ''' <summary>
    ''' Runs once before the type is first used; if the license check throws, every later use of the
    ''' type fails with a TypeInitializationException.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(CountdownTimer))
    End Sub

    Public Sub New()
        _UnitInTicks = TimeSpan.TicksPerSecond
        _TimerMinutes = _UnitInTicks
        _SpanTick = New TimeSpan(_UnitInTicks)
        tmrTimer = New Timer With {.Interval = 1000}
    End Sub

    ''' <summary>
    ''' Time is counted by adding or subtracting one fixed second per tick, not by reading a clock.
    ''' In a countdown with Limit 3 the ticks show 0:02, 0:01 and 0:00, and the fourth tick stops
    ''' the timer and raises CountDownFinished.
    ''' </summary>
    Private Sub tmrTimer_Tick(e As Object, h As EventArgs) Handles tmrTimer.Tick


        Select Case Mode
            Case Enumerations.TimerModes.Chronometer
                _SpanCountDown = _SpanCountDown.Add(_SpanTick)
                RaiseEvent TimerTicked(Me, New TimerEventArgs(_SpanCountDown))
            ' Every mode other than Chronometer counts down here.
            Case Else
                If _SpanCountDown.TotalSeconds > 0 Then
                    _SpanCountDown = _SpanCountDown.Subtract(_SpanTick)
                    RaiseEvent TimerTicked(Me, New TimerEventArgs(_SpanCountDown))
                Else
                    ' Stop
                    tmrTimer.Stop()
                    RaiseEvent CountDownFinished(Me, New EventArgs)
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Aktuellen Modus abfragen oder setzen.
    ''' </summary>
    Public Property Mode As Enumerations.TimerModes
        Get
            Return _TimerMode
        End Get
        Set(ByVal value As Enumerations.TimerModes)
            ' Changing the mode neither resets the span nor stops the timer.
            _TimerMode = value

        End Set
    End Property

    ''' <summary>
    ''' Limit abfragen oder setzen.
    ''' </summary>
    Public Property Limit As Integer
        Get
            Return _TimerLimit
        End Get
        Set(ByVal value As Integer)
            _TimerLimit = value
            ' Integer times Long widens to Long, so large limits do not overflow; 90 gives 90 ×
            ' 10,000,000 = 900,000,000 ticks, a span of 1:30. Zero or negative limits leave a zero
            ' span.
            If _TimerLimit > 0 Then
                ' Countdown
                _SpanCountDown = New TimeSpan(_TimerLimit * _TimerMinutes)
            Else
                '---- set to Zero -----
                _SpanCountDown = New TimeSpan(0)
            End If
        End Set
    End Property

    Public Property Status As Enumerations.TimerStatus
        Get
            Return _Status
        End Get
        Set(ByVal value As Enumerations.TimerStatus)
            _Status = value
            RaiseEvent TimerStatusChanged(Me, New EventArgs)

        End Set
    End Property

    ''' <summary>
    ''' Gibt zurück, ob der Timer läuft.
    ''' </summary>
    Function IsRunning() As Boolean
        Return tmrTimer.Enabled
    End Function
    ''' <summary>
    ''' Timer starten.
    ''' </summary>
    ''' <example>
    ''' [VB]
    '''
    ''' MyTimer.Start()
    '''
    ''' [C#]
    '''
    ''' MyTimer.Start();
    ''' </example>
    Public Sub Start()
        ' Calls while the timer runs do nothing.
        If Not IsRunning() Then
            If Mode = Enumerations.TimerModes.Chronometer Then
                ' Status is set before the timer starts, so TimerStatusChanged handlers still see
                ' IsRunning as False.
                Status = Enumerations.TimerStatus.Running
                tmrTimer.Start()
            Else
                ' Countdown
                If Limit <= 0 Then
                    ' A countdown without a positive Limit neither starts nor raises anything. The
                    ' remaining span is not checked, so after a finished countdown with Limit
                    ' still positive the next tick stops again and raises CountDownFinished.
                    Exit Sub
                Else
                    Status = Enumerations.TimerStatus.Running
                    tmrTimer.Start()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Timer zurücksetzen
    ''' </summary>
    '''<example>
    '''[VB]
    '''
    '''MyTimer.Reset()
    '''
    '''[C#]
    '''
    '''MyTimer.Reset();
    '''</example>
    Public Sub Reset()
        Status = Enumerations.TimerStatus.Stopped
        tmrTimer.Stop()
        ' Restores the full limit in seconds and leaves the timer stopped; for a positive Limit
        ' this equals the value the Limit setter computes.
        _SpanCountDown = New TimeSpan(CLng(_TimerLimit) * TimeSpan.TicksPerSecond)
        ' Lets displays show the restored value without waiting for a tick.
        RaiseEvent TimerTicked(Me, New TimerEventArgs(_SpanCountDown))
    End Sub

    ''' <summary>
    ''' Timer anhalten
    ''' </summary>
    '''<example>
    '''[VB]
    '''
    '''MyTimer.Pause();
    '''
    '''[C#]
    '''
    '''MyTimer.Pause();
    '''</example>
    Public Sub Pause()
        Status = Enumerations.TimerStatus.Paused
        ' The span is kept, so a later Start continues from the paused value.
        tmrTimer.Stop()
        RaiseEvent TimerPaused(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Timer stoppen, Gesammte Zeit wird auf 0 gesetzt 
    ''' </summary>
    '''<example>
    '''[VB]
    '''
    '''MyTimer.Stop();
    '''
    '''[C#]
    '''
    '''MyTimer.Stop();
    '''</example>
    Public Sub [Stop]()
        Status = Enumerations.TimerStatus.Stopped
        tmrTimer.Stop()
        ' Going through the Limit setter clears the limit and zeros the span, so a countdown
        ' cannot start again until Limit is set anew.
        Limit = 0
        RaiseEvent TimerStopped(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Gibt zurück ob der Timer gestartet werden kann.
    ''' </summary>
    '''<example>
    '''[VB]
    '''
    '''MyTimer.CanStart();
    '''
    '''[C#]
    '''
    '''MyTimer.CanStart();
    '''</example>
    Public Function CanStart() As Boolean

        ' A chronometer can start whenever it is stopped; a countdown also needs a positive Limit
        ' and remaining time.
        Select Case Mode
            Case Enumerations.TimerModes.Chronometer
                If Not IsRunning() Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                ' Bei unbegrenzten Timer soll er nur stoppen
                If Limit > 0 Then
                    ' After a countdown finishes the span is zero, so starting is reported as
                    ' unavailable even though Limit is still positive.
                    If _SpanCountDown.TotalSeconds > 0 Then

                        If (Not IsRunning()) Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Gibt zurück ob der Timer angehalten werden kann.
    ''' </summary>
    '''<example>
    '''[VB]
    '''
    '''MyTimer.CanPause();
    '''
    '''[C#]
    '''
    '''MyTimer.CanPause();
    '''</example>
    Public Function CanPause() As Boolean
        ' Pause kann man nur aufrufen, wenn der Timer läuft
        If IsRunning() Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Gibt zurück ob der Timer gestoppt werden kann.
    ''' </summary>
    '''<example>
    '''[VB]
    '''
    '''MyTimer.CanStop();
    '''
    '''[C#]
    '''
    '''MyTimer.CanStop();
    '''</example>
    Public Function CanStop() As Boolean

        If IsRunning() Then
            Return True
        Else
            ' A stopped chronometer reports False even with elapsed time, while a paused countdown
            ' with time left can still be stopped.
            Select Case Mode
                Case Enumerations.TimerModes.Chronometer
                    Return False
                Case Enumerations.TimerModes.Countdown
                    If _SpanCountDown.TotalSeconds > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End If
    End Function

    ''' <summary>
    ''' Declared without Overrides, so it shadows Object.ToString and is used only through a
    ''' CountdownTimer-typed reference; unlike TimerEventArgs it has no fallback format.
    ''' </summary>
    Function ToString() As String
        Return _SpanCountDown.ToString(API.Formating.TimeFormat)
    End Function

End Class

''' <summary>
''' Summary of TimerEventArgs.
''' </summary>
<System.ComponentModel.LicenseProvider(GetType(Global.Licensing.ActivationLicenseProvider))> Public Class TimerEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' Holds its own copy of the span, since TimeSpan is a value type.
    ''' </summary>
    Dim _span As New TimeSpan(0)

    Shared Sub New()
        LicenseManager.Validate(GetType(TimerEventArgs))
    End Sub

    Public Sub New(ByVal val As TimeSpan)
        MyBase.New()
        _span = val
    End Sub

    Function ToString() As String
        Dim sValue As String
        Try
            sValue = _span.ToString(API.Formating.TimeFormat)
        Catch ex As Exception
            ' Used when the shared format fails; 90 seconds gives "1:30", and hours are dropped,
            ' so 3,700 seconds gives "1:40".
            sValue = _span.ToString("m\:ss")
        End Try

        Return sValue
    End Function
End Class
