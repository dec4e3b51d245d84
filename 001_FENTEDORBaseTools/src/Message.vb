' Holds the settings for a modal message dialog as a component that can be placed and localized in
' the designer. Callers set title, text, buttons, font, placement and an optional parent, then
' call a Show overload. Each overload copies those settings onto a new frmMessage, shows it
' modally and returns the button the user chose. The type's license is checked once before any
' instance is made.
Imports System.Windows.Forms
Imports System.ComponentModel


<Localizable(True)>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class Message
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Runs once, before the first instance or shared member is used; LicenseManager.Validate
    ''' throws a LicenseException when no valid license is granted, so no Message can be created
    ''' without one.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(Message))
    End Sub

    Sub New()
        MyBase.New()
        _title = ""
        _text = ""
        _parentForm = Nothing
        _buttons = MessageBoxButtons.OK

    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <Localizable(True)>
    Public Property Title As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property
    Private _title As String = ""

    <Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
    <Localizable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Text As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property
    Private _text As String = ""

    ''' <summary>
    ''' Typed as Object, but the second Show overload casts it to Form, so a non-Form value fails
    ''' there with an InvalidCastException.
    ''' </summary>
    Public Property ParentForm As Object
        Get
            Return _parentForm
        End Get
        Set(ByVal value As Object)
            _parentForm = value
        End Set
    End Property
    Private _parentForm As Object = Nothing

    Public Property Buttons As System.Windows.Forms.MessageBoxButtons
        Get
            Return _buttons
        End Get
        Set(ByVal value As System.Windows.Forms.MessageBoxButtons)
            _buttons = value
        End Set
    End Property
    Private _buttons As MessageBoxButtons = MessageBoxButtons.OK

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <Localizable(True)>
    Public Property Font As Drawing.Font
        Get
            Return _font
        End Get
        Set(ByVal value As Drawing.Font)
            _font = value
        End Set
    End Property
    Private _font As New Drawing.Font("Microsoft Sans Serif", 8.25)

    Public Property WinLocation As System.Windows.Forms.FormStartPosition
        Get
            Return _winLocation
        End Get
        Set(ByVal value As System.Windows.Forms.FormStartPosition)
            _winLocation = value
        End Set
    End Property
    Private _winLocation As FormStartPosition = FormStartPosition.CenterScreen

    ''' <summary>
    ''' Read only when WinLocation is Manual; every other start position ignores it.
    ''' </summary>
    Public Property FormLocation As Drawing.Point
        Get
            Return _formLocation
        End Get
        Set(ByVal value As Drawing.Point)
            _formLocation = value
        End Set
    End Property
    Private _formLocation As New Drawing.Point(0, 0)

    ''' <summary>
    ''' Always uses the software icon and keeps the dialog topmost; the Using block disposes the
    ''' form once ShowDialog returns its result.
    ''' </summary>
    Overloads Function Show() As DialogResult

        Using msgForm As New frmMessage

        With msgForm
            .Icon = LicenseCodes.SoftwareIcon
            If _winLocation = Windows.Forms.FormStartPosition.Manual Then
                msgForm.StartPosition = FormStartPosition.Manual
                .WinLoc = _formLocation
            Else
                msgForm.StartPosition = _winLocation
            End If

            .Buttons = Me._buttons
            .DialogFont = _font
            .Text = Me._title
            .Message = Me._text
            .TopMost = True
        End With

        ' ParentForm serves as the owner window here; when it is Nothing, this behaves like the
        ' parameterless ShowDialog.
        Return msgForm.ShowDialog(_parentForm)
        End Using

    End Function

    ''' <summary>
    ''' Unlike the other overload, the owner window comes from the argument and the dialog is not
    ''' made topmost; ParentForm, when set, only supplies the icon and the Owner property.
    ''' </summary>
    Overloads Function Show(ByVal owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult

        Using msgForm As New frmMessage

        With msgForm

            If _parentForm IsNot Nothing Then
                ' Both lines need ParentForm to be a Form; the Icon read is late-bound because the
                ' field is typed Object.
                .Icon = DirectCast(_parentForm.Icon, Drawing.Icon)
                msgForm.Owner = DirectCast(_parentForm, Form)
            Else
                .Icon = LicenseCodes.SoftwareIcon
            End If

            If _winLocation = Windows.Forms.FormStartPosition.Manual Then
                msgForm.StartPosition = FormStartPosition.Manual
                .WinLoc = _formLocation
            Else
                msgForm.StartPosition = _winLocation
            End If
            .Buttons = _buttons
            .DialogFont = _font
            .Text = _title
            .Message = _text
        End With

        Return msgForm.ShowDialog(owner)
        End Using

    End Function

End Class
