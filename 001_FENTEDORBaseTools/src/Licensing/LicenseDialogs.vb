''' <summary>
''' The plain dialogs Licenser opens: a text and the buttons that close the dialog with their
''' result.
''' </summary>
Friend Class LicenseDialog
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The text box fills the form and is read-only. Subclasses that start with empty text fill it
    ''' later through their property setters.
    ''' </summary>
    Protected ReadOnly txtText As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}

    ''' <summary>
    ''' The dialog gets one button for each result in the order given. With no results it has no
    ''' buttons.
    ''' </summary>
    Protected Sub New(title As String, text As String, ParamArray results() As DialogResult)
        Me.Text = title
        txtText.Text = text
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(480, 320)
        ' With RightToLeft flow, the first result sits at the right edge. For example, OK, Cancel
        ' puts OK on the right and Cancel to its left.
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        For Each result As DialogResult In results
            ' Each button's caption is the enum name, such as "OK". Because the button has a
            ' DialogResult, clicking it closes a modal dialog with that result, and no click
            ' handler is needed.
            buttons.Controls.Add(New Button With {.Text = result.ToString(), .DialogResult = result})
        Next
        ' The text box is added before the panel, so the panel docks to the bottom first and Fill
        ' takes only the space above it.
        Controls.Add(txtText)
        Controls.Add(buttons)
    End Sub
End Class

Friend Class frmReactivate
    Inherits LicenseDialog

    Public Sub New()
        MyBase.New("Reactivate", "Reactivate the license on this computer?", DialogResult.OK, DialogResult.Cancel)
    End Sub
End Class

Friend Class frmDeactivate
    Inherits LicenseDialog

    Public Sub New()
        MyBase.New("Deactivate", "Deactivate the license on this computer?", DialogResult.OK, DialogResult.Cancel)
    End Sub
End Class

Friend Class frmAgreement
    Inherits LicenseDialog

    Public Sub New()
        MyBase.New("License agreement", "", DialogResult.OK)
    End Sub
End Class

Friend Class frmAbout
    Inherits LicenseDialog

    Public Sub New()
        MyBase.New("About", "", DialogResult.OK)
    End Sub

    Public WriteOnly Property LicController As Licenser
        Set(value As Licenser)
            ' The text is built once, when the property is set. For example: the title and version
            ' on the first line, then "© From-To" and the brand name.
            txtText.Text = String.Format("{0} {1}{2}© {3}-{4} {5}", value.SoftwareTitle, value.SoftwareVersion, vbCrLf, LicenseCodes.CopyRightFrom, LicenseCodes.CopyRightTo, LicenseCodes.Brand.GetTheName())
        End Set
    End Property
End Class

Friend Class frmWhatsNew
    Inherits LicenseDialog

    Public Sub New()
        MyBase.New("What's new", "", DialogResult.OK)
    End Sub

    Public WriteOnly Property ChangeLog As String
        Set(value As String)
            txtText.Text = value
        End Set
    End Property
End Class
