' A message box form built on DevExpress layout controls that shows a text and a chosen set of
' standard buttons. The caller sets Message, Buttons, DialogFont and WinLoc before showing the
' form. On Load, SetButtons turns the Buttons value into visible layout items. Each button's click
' handler stores the matching DialogResult and closes the form, which the caller then reads.
' Whenever the form's size changes, it is positioned again according to StartPosition.
Imports DevExpress.XtraEditors

Public Class frmMessage
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' This field initializer runs before InitializeComponent, so until DialogFont is set the
    ''' getter returns the form's font from that moment, not a font chosen in the designer.
    ''' </summary>
    Private _dlFont As Font = Me.Font
    Public Property DialogFont As Font
        Get
            Return _dlFont
        End Get
        Set(value As Font)
            ' Only the label and the seven buttons receive the font; the form's own Font property
            ' is left unchanged.
            _dlFont = value
            Me.lblMessage.Font = _dlFont
            Me.btnAbort.Font = _dlFont
            Me.btnCancel.Font = _dlFont
            Me.btnIgnore.Font = _dlFont
            Me.btnNo.Font = _dlFont
            Me.btnOK.Font = _dlFont
            Me.btnRetry.Font = _dlFont
            Me.btnYes.Font = _dlFont
        End Set
    End Property

    ''' <summary>
    ''' This location is used only when StartPosition is Manual, in the SizeChanged handler, and it
    ''' defaults to the screen origin.
    ''' </summary>
    Private _winLoc As System.Drawing.Point = New Point(0, 0)
    Public Property WinLoc As System.Drawing.Point
        Get
            Return _winLoc
        End Get
        Set(value As System.Drawing.Point)
            _winLoc = value
        End Set
    End Property

    ''' <summary>
    ''' This value is read once, in Load; changing it after the form has loaded has no effect unless
    ''' SetButtons is called directly.
    ''' </summary>
    Private _msgButtons As MessageBoxButtons = MessageBoxButtons.OK
    Public Property Buttons As MessageBoxButtons
        Get
            Return _msgButtons
        End Get
        Set(value As MessageBoxButtons)
            _msgButtons = value
        End Set
    End Property

    ''' <summary>
    ''' There is no backing field, so the text lives only in the label.
    ''' </summary>
    Public Property Message As String
        Get
            Return lblMessage.Text
        End Get
        Set(value As String)
            lblMessage.Text = value
        End Set
    End Property

    ''' <summary>
    ''' All seven layout items are hidden first so that a second call leaves no buttons from the
    ''' first one; for example, YesNo after AbortRetryIgnore shows only Yes and No. A value that
    ''' matches no case leaves every button hidden.
    ''' </summary>
    Public Sub SetButtons(_Buttons As MessageBoxButtons)
        Me.lciAbort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.lciCancel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.lciIgnore.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.lciNo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.lciOK.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.lciRetry.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.lciYes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

        Select Case _Buttons
            Case MessageBoxButtons.AbortRetryIgnore
                Me.lciAbort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.lciIgnore.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.lciRetry.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Case MessageBoxButtons.OK
                Me.lciOK.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Case MessageBoxButtons.OKCancel
                Me.lciOK.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.lciCancel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Case MessageBoxButtons.RetryCancel
                Me.lciRetry.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.lciCancel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Case MessageBoxButtons.YesNo
                Me.lciNo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.lciYes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Case MessageBoxButtons.YesNoCancel
                Me.lciNo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.lciYes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.lciCancel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End Select
    End Sub

    ''' <summary>
    ''' Repositioning on every resize keeps the form centered after its size changes. StartPosition
    ''' values other than these three leave the location where it is.
    ''' </summary>
    Private Sub frmMessage_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Me.StartPosition = FormStartPosition.CenterParent Then
            Me.CenterToParent()
        ElseIf Me.StartPosition = FormStartPosition.CenterScreen Then
            Me.CenterToScreen()
        ElseIf Me.StartPosition = FormStartPosition.Manual Then
            Me.Location = _winLoc
        End If
    End Sub

    ''' <summary>
    ''' Each click handler sets DialogResult before closing, so ShowDialog returns the value of the
    ''' button that was clicked.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnIgnore_Click(sender As Object, e As EventArgs) Handles btnIgnore.Click
        Me.DialogResult = DialogResult.Ignore
        Me.Close()
    End Sub

    Private Sub btnRetry_Click(sender As Object, e As EventArgs) Handles btnRetry.Click
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub

    Private Sub btnAbort_Click(sender As Object, e As EventArgs) Handles btnAbort.Click
        Me.DialogResult = DialogResult.Abort
        Me.Close()
    End Sub

    ''' <summary>
    ''' Because the buttons are applied here, Buttons has to be set before the form is shown.
    ''' </summary>
    Private Sub frmMessage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.SetButtons(_msgButtons)
    End Sub

End Class
