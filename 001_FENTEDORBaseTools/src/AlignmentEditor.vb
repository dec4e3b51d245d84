' A popup editor for choosing a System.Drawing.ContentAlignment, whose text shows the chosen
' value's name. Opening the popup clears hkSelector.Modified. The selector's OK event copies its
' Alignment into this editor and closes the popup. On close-up, if the selector is unmodified, the
' text reverts to the stored value.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

<System.ComponentModel.LicenseProvider(GetType(Global.Licensing.ActivationLicenseProvider))>
Public Class AlignmentEditor

  Private _Alignment As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter

  Shared Sub New()
    ' Runs once before the type is first used; if validation throws, no instance can be created.
    System.ComponentModel.LicenseManager.Validate(GetType(AlignmentEditor))
  End Sub

  Public Sub New()
    MyBase.New()
    Call InitializeComponent()
    ' InitProperties uses SvgImageCollection1 and PopupContainerControl1, so it runs after
    ' InitializeComponent.
    Call InitProperties()
  End Sub

  Public Property Alignment As System.Drawing.ContentAlignment
    Get
      Return Me._Alignment
    End Get
    Set(ByVal value As System.Drawing.ContentAlignment)
      Me._Alignment = value
      ' Keeps the displayed text in step with the value, e.g. TopLeft shows "TopLeft".
      Me.Text = Me._Alignment.ToString
    End Set
  End Property

  Private Sub HotKeySelector1_OK(sender As Object, e As EventArgs) Handles hkSelector.OK
    Me.Alignment = Me.hkSelector.Alignment
    Me.ClosePopup()
  End Sub

  Private Sub EditorCloseUp(sender As Object, e As DevExpress.XtraEditors.Controls.CloseUpEventArgs) Handles Me.CloseUp
    ' Discards any typed text when the selector reports no change since the popup opened.
    If Not Me.hkSelector.Modified Then Me.Text = Me.Alignment.ToString
  End Sub

  Private Sub EditorPopup(sender As Object, e As EventArgs) Handles Me.Popup
    Me.hkSelector.Modified = False
  End Sub

  Private Sub InitProperties()
    ' Any exception during setup is caught and ignored, so the editor keeps whatever setup had
    ' completed.
    Try
      Dim btns As DevExpress.XtraEditors.Controls.EditorButtonCollection = CType(Me.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons
      btns.Clear()
      ' Leaves one glyph button, whose image is set only when the image collection exists.
      btns.Add(New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph))
      If Me.SvgImageCollection1 IsNot Nothing Then
        btns.Item(0).ImageOptions.SvgImage = Me.SvgImageCollection1(0)
        btns.Item(0).ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
      End If

      btns = Nothing
      Me.Properties.PopupControl = Me.PopupContainerControl1
      Me.Properties.PopupSizeable = False
      Me.Properties.PopupFormSize = New System.Drawing.Size(200, 160)
      Me.Properties.ShowPopupCloseButton = False

    Catch ex As Exception
    End Try
  End Sub

End Class
