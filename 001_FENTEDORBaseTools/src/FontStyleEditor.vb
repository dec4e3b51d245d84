' A dropdown editor that holds a font style and shows it as the editor's text. Its popup hosts
' hkSelector. Before the popup opens, the editor copies its style into hkSelector. OK,
' StyleChanged, CloseUp and Closed each copy the selector's style back into the FontStyle
' property. Every assignment to FontStyle rewrites Text and raises FontStyleChanged.
#Region "Imports"
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports System.ComponentModel

#End Region

<DefaultEvent("FontStyleChanged"), DefaultProperty("FontStyle"), LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Partial Public Class FontStyleEditor : Inherits PopupContainerEdit

   ''' <summary>
   ''' Backing value for FontStyle; it stays Regular until the setter, SetFontStyle or a selector
   ''' event assigns it.
   ''' </summary>
   Private fstyle As Drawing.FontStyle = Drawing.FontStyle.Regular

   Sub New()
      MyBase.New()
      InitializeComponent()
      ' The popup is configured here and again on every BeforePopup.
      SetProperties()
   End Sub

   ''' <summary>Gets or sets the font style of the control. </summary>
   Public Property FontStyle As Drawing.FontStyle
      Get
         ' Reading the property also rewrites Text from the stored flags, so any getter call
         ' refreshes the display.
         Text = fstyle.ToString().Replace("Underline", "Underline")
         Return fstyle
      End Get
      Set(ByVal Style As Drawing.FontStyle)
         fstyle = Style
         Text = fstyle.ToString().Replace("Underline", "Underline")
         ' Raised on every assignment, even when the value is unchanged.
         RaiseEvent FontStyleChanged(Me, New EventArgs())
      End Set
   End Property

   ''' <summary>
   ''' Combines the chosen flags. For example, Bold and Underline give Bold Or Underline (value 5),
   ''' and Text shows "Bold, Underline". No flags give Regular.
   ''' </summary>
   Public Sub SetFontStyle(Bold As Boolean, Italic As Boolean, Underline As Boolean, StrickOut As Boolean)
      Dim s As New List(Of Drawing.FontStyle) With {.Capacity = 0}

      If Bold Then s.Add(Drawing.FontStyle.Bold)
      If Italic Then s.Add(Drawing.FontStyle.Italic)
      If Underline Then s.Add(Drawing.FontStyle.Underline)
      If StrickOut Then s.Add(Drawing.FontStyle.Strikeout)

      If s.Count > 0 Then
         If s.Count = 1 Then
            FontStyle = s(0)
         Else
            Dim fStyle As Drawing.FontStyle = s(0)
            For i As Integer = 1 To s.Count - 1
               fStyle = fStyle Or s(i)
            Next
            FontStyle = fStyle
         End If
      Else
         FontStyle = Drawing.FontStyle.Regular
      End If
      RaiseEvent FontStyleChanged(Me, New EventArgs())
   End Sub

#Region "Interface..."

   ''' <summary>
   ''' Occurs whenever the FontStyle property is changed.
   ''' </summary>
   Public Event FontStyleChanged(Sender As Object, e As EventArgs)

   Private Sub hkSelector_OK(sender As Object, e As EventArgs) Handles hkSelector.OK
      FontStyle = hkSelector.FontStyle
      ClosePopup()
   End Sub

   Private Sub hkSelector_StyleChanged(sender As Object, e As EventArgs) Handles hkSelector.StyleChanged
      ' Pushes each change made in the selector to the editor while the popup is open.
      FontStyle = hkSelector.FontStyle
   End Sub

   Private Sub FontStyleEditor_CloseUp(sender As Object, e As CloseUpEventArgs) Handles Me.CloseUp
      FontStyle = hkSelector.FontStyle
   End Sub

   Private Sub FontStyleEditor_Popup(sender As Object, e As EventArgs) Handles Me.Popup
      ' Seeds the selector with the editor's current style so the popup opens on it.
      hkSelector.FontStyle = FontStyle
      hkSelector.SetFontStyle()
   End Sub
#End Region

   Private Sub SetProperties() Handles Me.BeforePopup
      Try
         With CType(Properties, RepositoryItemButtonEdit).Buttons
            ' Clearing first keeps repeated BeforePopup calls from adding a second dropdown
            ' button.
            .Clear()
            .Add(New EditorButton(ButtonPredefines.Down))
         End With

         hkSelector.Size = New Drawing.Size(120, 120)

         PopupContainerControl1.Size = New Drawing.Size(126, 126)

         Properties.PopupControl = PopupContainerControl1

         'The popup form is not resizeable.
         Properties.PopupSizeable = False
         'The close button is not displayed.
         Properties.ShowPopupCloseButton = False

         Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.Default
         'The size of the popup form is defined.
         CType(Properties, DevExpress.XtraEditors.Repository.RepositoryItemPopupBase).PopupFormSize = New Drawing.Size(120, 126)
         'Sets the minimum width for the popup form, if its value is less than the width required to fit the form content.
         CType(Properties, DevExpress.XtraEditors.Repository.RepositoryItemPopupBase).PopupFormMinSize = New Drawing.Size(146, 126)
      Catch ex As Exception
         ' Errors are only written to debug output; construction and popup continue.
         Debug.WriteLine(ex.Message)
      End Try
   End Sub

   ''' <summary>
   ''' Also handles Popup, replacing the sizes set by SetProperties just before the form is shown.
   ''' </summary>
   Private Sub AdjustPopupSize() Handles Me.Popup
      hkSelector.Width = 140
      hkSelector.Height = 126
      PopupForm.Size = New Drawing.Size(146, 130)
   End Sub

#Region "Licensing"
   Private Sub FontStyleEditor_Closed(sender As Object, e As ClosedEventArgs) Handles Me.Closed
      FontStyle = hkSelector.FontStyle
   End Sub

   Shared Sub New()
      ' Runs once, before the first instance is built. If validation fails,
      ' LicenseManager.Validate throws and no editor can be created.
      LicenseManager.Validate(GetType(FontStyleEditor))
   End Sub

#End Region

End Class
