' Wraps a DevExpress XtraMessageBox in a component whose title, message, buttons and top-most flag
' are set as properties before ShowDialog is called. Both ShowDialog overloads read those
' properties when called and return the user's DialogResult. When TopMost is set, they go through
' ShowTopMost, which supplies its own invisible owner window.
Imports System.ComponentModel
Imports DevExpress.XtraEditors

<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class MessageBox
    Inherits Component

    Private _TopMost As Boolean = False
    Private _Title As String = ""
    Private _Message As String = ""
    Private _Buttons As MessageBoxButtons = MessageBoxButtons.OK

    Shared Sub New()
        ' Runs once before the type is first used; LicenseManager.Validate throws a
        ' LicenseException if no license is granted, so the class cannot be used then.
        LicenseManager.Validate(GetType(MessageBox))
    End Sub

    Public Property TopMost As Boolean
        Get
            Return _TopMost
        End Get
        Set(value As Boolean)
            _TopMost = value
        End Set
    End Property

    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
        End Set
    End Property

    Public Property Message As String
        Get
            Return _Message
        End Get
        Set(value As String)
            _Message = value
        End Set
    End Property

    Public Property Buttons As MessageBoxButtons
        Get
            Return _Buttons
        End Get
        Set(value As MessageBoxButtons)
            _Buttons = value
        End Set
    End Property

    ''' <summary>
    ''' Displays a message box.
    ''' </summary>
    ''' <param name="owner">The window to display in.</param>
    ''' <returns>The result chosen by the user.</returns>
    Public Function ShowDialog(owner As IWin32Window) As DialogResult
        ' The owner argument is ignored here, because the dialog is parented to the hidden
        ' top-most host instead.
        If TopMost Then Return ShowTopMost()
        Return XtraMessageBox.Show(owner, Me.Message, Title, Buttons)
    End Function

    ''' <summary>
    ''' Displays a message box.
    ''' </summary>
    ''' <returns>The result chosen by the user.</returns>
    Public Function ShowDialog() As DialogResult
        If TopMost Then Return ShowTopMost()
        Return XtraMessageBox.Show(Me.Message, Title, Buttons)
    End Function

    Private Function ShowTopMost() As DialogResult
        Using host As New Form()
            host.TopMost = True
            host.ShowInTaskbar = False
            host.Opacity = 0
            host.StartPosition = FormStartPosition.CenterScreen
            ' The fully transparent host must be shown to act as a top-most owner, and the Using
            ' block disposes it after the dialog returns.
            host.Show()
            Return XtraMessageBox.Show(host, Me.Message, Title, Buttons)
        End Using
    End Function
End Class
