' Edits a padding value through a drop-down whose popup hosts hkSelector. Opening the popup copies
' the current padding into the selector. The selector's StyleChanged, the close-up and the closed
' events copy it back through ObjectPadding, whose setter refreshes the text and raises
' ObjectPaddingChanged.
Imports System.ComponentModel
Imports DevExpress.XtraEditors

<DefaultEvent("ObjectPaddingChanged")>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
<DefaultProperty("FontStyle")>
Partial Public Class PaddingEditor
    Inherits DevExpress.XtraEditors.PopupContainerEdit

    ''' <summary>
    ''' Defaults to 3 on every side, and the box shows that value until another is assigned.
    ''' </summary>
    Private ObjectPaddingObj As New Padding(3)

    Shared Sub New()
        ' Runs once for the type before any instance is built; Validate throws when no license is
        ' granted, so construction fails.
        LicenseManager.Validate(GetType(PaddingEditor))
    End Sub

    Public Sub New()
        InitializeComponent()

        ' Must follow InitializeComponent, since it uses the designer-created image collection and
        ' popup container.
        InitControls()
    End Sub

    Private Sub OptionsEditor_CloseUp(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CloseUpEventArgs) Handles Me.CloseUp
        Me.ObjectPadding = Me.hkSelector.ObjectPadding
        RaiseEvent ObjectPaddingChanged(Me, New EventArgs())
    End Sub

    Public Event ObjectPaddingChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Property ObjectPadding As Padding
        Get
            ' Reading the property also rewrites the editor text to match the stored value.
            Me.Text = ObjectPaddingObj.ToString()
            Return ObjectPaddingObj
        End Get
        Set(ByVal Value As Padding)
            ObjectPaddingObj = Value
            Me.Text = ObjectPaddingObj.ToString()
            RaiseEvent ObjectPaddingChanged(Me, New EventArgs())
        End Set
    End Property

    Private Sub hkSelector_StyleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles hkSelector.StyleChanged
        Me.ObjectPadding = Me.hkSelector.ObjectPadding
    End Sub

    Private Sub OnPopup(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Popup
        Me.hkSelector.ObjectPadding = Me.ObjectPadding
        Me.hkSelector.SetPadding(Me.ObjectPadding)
    End Sub

    Private Sub InitControls()
        Try
            ' Leaves a single glyph button; any exception in these steps is swallowed, and the
            ' remaining popup settings are skipped.
            Dim sl As DevExpress.XtraEditors.Controls.EditorButtonCollection = CType(Me.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons

            sl.Clear()
            sl.Add(New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph))

            If Not Me.SvgImageCollection1 Is Nothing Then
                sl(0).ImageOptions.SvgImage = Me.SvgImageCollection1(0)
                sl(0).ImageOptions.SvgImageSize = New Size(16, 16)
            End If

            sl = Nothing

            Me.Properties.PopupControl = Me.PopupContainerControl1
            Me.Properties.PopupSizeable = False
            ' With the size equal to the minimum and resizing off, the popup always opens at 260
            ' by 250.
            Me.Properties.PopupFormSize = New Size(260, 250)
            Me.Properties.PopupFormMinSize = New Size(260, 250)
            Me.Properties.ShowPopupCloseButton = False

        Catch ex As Exception

        End Try

    End Sub

    Private Sub HotKeySelector_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles Me.Closed
        Me.ObjectPadding = Me.hkSelector.ObjectPadding
    End Sub

End Class
