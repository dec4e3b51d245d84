''' <summary>
''' A font style picker with four style checkboxes and a Regular button, keeping the chosen style in
''' the FontStyle property. Ticking a checkbox rebuilds the whole style from all four boxes and
''' raises StyleChanged. Regular clears the boxes, resets the style and raises OK. SetFontStyle
''' works the other way, copying the property onto the checkboxes, so callers set FontStyle first
''' and then call it.
''' </summary>
Public Class FontStyleSelector
#If Config <> "Demo" Then
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private _FontStyle As FontStyle = FontStyle.Regular


    Public Event OK(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Clearing the boxes here normally does not raise StyleChanged, because the change handler
    ''' only reacts while a checkbox has focus.
    ''' </summary>
    Private Sub btnRegular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegular.Click
        chkBold.Checked = False
        chkItalic.Checked = False
        chkStrikeout.Checked = False
        chkUnderline.Checked = False
        FontStyle = FontStyle.Regular
        RaiseEvent OK(sender, e)
    End Sub

    Public Event StyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub txtFontStyle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBold.CheckedChanged, chkItalic.CheckedChanged, chkStrikeout.CheckedChanged, chkUnderline.CheckedChanged
#If Config <> "Demo" Then
        ' The focus check ignores checkbox changes made from code, such as those in SetFontStyle
        ' or the Regular button, so only user clicks rebuild the style.
        If chkBold.Focused OrElse chkItalic.Focused Or chkStrikeout.Focused OrElse chkUnderline.Focused Then
            Dim i As New List(Of FontStyle) With {
                .Capacity = 0
            }
            If chkBold.Checked Then
                i.Add(FontStyle.Bold)
            End If
            If chkItalic.Checked Then
                i.Add(FontStyle.Italic)
            End If
            If chkUnderline.Checked Then
                i.Add(FontStyle.Underline)
            End If
            If chkStrikeout.Checked Then
                i.Add(FontStyle.Strikeout)
            End If
            ' With no box ticked the style falls back to Regular. Otherwise the ticked flags are
            ' ORed together, so ticking Bold and Underline gives Bold Or Underline.
            If i.Count > 0 Then
                If i.Count = 1 Then
                    FontStyle = i(0)
                    RaiseEvent StyleChanged(sender, e)
                Else
                    Dim newStyle As FontStyle = i(0)
                    For idx As Integer = 1 To i.Count - 1
                        newStyle = newStyle Or i(idx)
                    Next
                    FontStyle = newStyle
                    RaiseEvent StyleChanged(sender, e)
                End If
            Else
                FontStyle = FontStyle.Regular
                RaiseEvent StyleChanged(sender, e)
            End If
        Else
        End If
#End If
    End Sub

    Public Property FontStyle() As FontStyle
        Get
            Return _FontStyle
        End Get
        Set(ByVal value As FontStyle)
            _FontStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Only copies FontStyle onto the checkboxes. It neither changes the property nor raises
    ''' StyleChanged, since no checkbox has focus during these assignments.
    ''' </summary>
    Public Sub SetFontStyle()
        chkBold.Checked = FontStyle.HasFlag(FontStyle.Bold)
        chkItalic.Checked = FontStyle.HasFlag(FontStyle.Italic)
        chkUnderline.Checked = FontStyle.HasFlag(FontStyle.Underline)
        chkStrikeout.Checked = FontStyle.HasFlag(FontStyle.Strikeout)
    End Sub
#End If
End Class
