''' <summary>
''' Dialog that lists strings in a list box: callers fill or replace Items before showing it, the
''' load handler copies them into the list, and OK closes it.
''' </summary>
Public Class frmInvalidFiles

    Public Sub New()
        InitializeComponent()
    End Sub

    Private _items As New System.Collections.ObjectModel.Collection(Of String)
    Public Property Items() As System.Collections.ObjectModel.Collection(Of String)
        Get
            Return _items
        End Get
        Set(ByVal value As System.Collections.ObjectModel.Collection(Of String))
            _items = value
        End Set
    End Property

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmInvalidFiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Changes made to Items after the form has loaded do not appear in the list.
        lstItems.Items.Clear()
        For Each item In Items
            lstItems.Items.Add(item)
        Next
    End Sub
End Class
