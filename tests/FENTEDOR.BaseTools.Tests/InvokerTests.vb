Imports FENTEDOR.BaseTools

' Invoker shows a dialog on an STA thread of its own and returns
' the dialog's answer.
Public Class InvokerTests

    ''' <summary>
    ''' RunDialog records which apartment it runs on. CommonDialog.ShowDialog turns its True result
    ''' into DialogResult.OK.
    ''' </summary>
    Private Class RecordingDialog
        Inherits CommonDialog
        Public Apartment As Threading.ApartmentState
        Public Overrides Sub Reset()
        End Sub
        Protected Overrides Function RunDialog(hwndOwner As IntPtr) As Boolean
            Apartment = Threading.Thread.CurrentThread.GetApartmentState()
            Return True
        End Function
    End Class

    <Fact>
    Public Sub InvokerRunsTheDialogOnAnStaThread()
        Dim dialog As New RecordingDialog
        ' OK comes back because RunDialog returned True, and the recorded state shows the call ran
        ' on an STA thread.
        Assert.Equal(DialogResult.OK, New Invoker(dialog).Invoke())
        Assert.Equal(Threading.ApartmentState.STA, dialog.Apartment)
    End Sub

End Class

''' <summary>
''' xUnit runs tests in the same collection one at a time, so this form test does not overlap the
''' other window tests.
''' </summary>
<Collection("BaseTools windows")>
Public Class InvokerFormTests

    <Fact>
    Public Sub InvokerShowsAFormUntilItIsAnswered()
        Using form As New Form
            ' Setting DialogResult once the form is shown closes the modal form at once, so Invoke
            ' can return.
            AddHandler form.Shown, Sub() form.DialogResult = DialogResult.OK
            Assert.Equal(DialogResult.OK, New Invoker(form).Invoke())
        End Using
    End Sub

End Class
