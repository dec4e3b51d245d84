''' <summary>
''' Lets the user pick exactly one image from the Backgrounds folder beside the executable, and
''' callers read Path after the dialog closes with OK, while Cancel leaves Path unchanged.
''' </summary>
Public Class frmBackgrounds
  Public Sub New()

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

  End Sub

  ''' <summary>
  ''' Stays empty unless OK succeeds with one selected image.
  ''' </summary>
  Public Property Path As String = ""

  Private Sub frmBackgrounds_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    AdvancedListView1.LoadPath(IO.Path.Combine(My.Application.Info.DirectoryPath, "Backgrounds"))
    AdvancedListView1.ExplorerView.OptionsView.ShowCheckBoxes = False
  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    ' With zero or several selected images, the dialog stays open and shows a hint instead of
    ' closing.
    If AdvancedListView1.NumberOfSelection = 1 Then
      Path = AdvancedListView1.SelectedItems(0).Path
      Me.DialogResult = DialogResult.OK
      Me.Close()
    Else
      BaseTools.MessageBoxMdu.ShowMessage(Me, "Es muss genau ein Bild ausgewählt sein", "Hinweis", MessageBoxButtons.OK)
    End If
  End Sub

  Private Sub frmDimension_Load(sender As Object, e As EventArgs) Handles MyBase.Load
  End Sub
End Class
