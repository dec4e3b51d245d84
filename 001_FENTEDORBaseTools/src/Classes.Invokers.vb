''' <summary>
''' Shows a common dialog or a form modally on a separate single-threaded-apartment thread and hands
''' its result back to the caller, which blocks until the dialog closes. The constructor prepares
''' the thread, Invoke starts and joins it, and ThreadProcImg writes the result into a field that
''' Invoke returns once the join completes.
''' </summary>
Public Class Invoker
    Public InvokeDialog As CommonDialog
    Public InvokeForm As Form
    Private _threadImg As Threading.Thread
    Private _imgResult As Windows.Forms.DialogResult

    Public Sub New(dialog As CommonDialog)
        Me.InvokeDialog = dialog
        _threadImg = New Threading.Thread(New Threading.ThreadStart(AddressOf ThreadProcImg))
        ' Common dialogs and forms need an STA thread, and the apartment state can only be set
        ' before the thread is started.
        _threadImg.SetApartmentState(Threading.ApartmentState.STA)
        Me._imgResult = DialogResult.None
    End Sub

    Public Sub New(dialog As Form)
        Me.InvokeForm = dialog
        _threadImg = New Threading.Thread(New Threading.ThreadStart(AddressOf ThreadProcImg))
        _threadImg.SetApartmentState(Threading.ApartmentState.STA)
        Me._imgResult = DialogResult.None
    End Sub

    Public Function Invoke() As DialogResult
        ' A thread can be started only once, so Invoke works once per instance; a second call
        ' throws from Start.
        Me._threadImg.Start()
        Me._threadImg.Join()
        Return Me._imgResult
    End Function

    Private Sub ThreadProcImg()
        If Me.InvokeDialog IsNot Nothing Then
            Me._imgResult = Me.InvokeDialog.ShowDialog()
        ElseIf Me.InvokeForm IsNot Nothing Then
            Me._imgResult = Me.InvokeForm.ShowDialog()
        End If
    End Sub
End Class
