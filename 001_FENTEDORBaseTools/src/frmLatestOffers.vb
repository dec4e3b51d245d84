' Fetches an offers list from the brand's offers link, falling back to the brand's built-in offers
' when the response is not recognised, and shows each offer as a colored banner row. GetTheList
' parses the text into mainList, then sets boolLoaded and starts tmrCheck. The next tick builds
' the images and rows. Double-clicking a row opens that offer's link.
Imports System.Net.WebRequestMethods
Public Class frmLatestOffers

    ''' <summary>
    ''' Set by GetTheList once mainList is parsed, and cleared by SetListItems so the rows are built
    ''' once per load.
    ''' </summary>
    Dim boolLoaded As Boolean = False
    Dim mainList As New Offers
    Private Sub frmLatestOffers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetTheList()
    End Sub

    Private Sub tmrCheck_Tick(sender As Object, e As EventArgs) Handles tmrCheck.Tick
        If boolLoaded = True Then
            SetListItems()
        End If
    End Sub
    Private Sub lstOffers_DoubleClick(sender As Object, e As EventArgs) Handles lstOffers.DoubleClick
        If lstOffers.SelectedIndex > -1 Then
            Try
                ' The row index equals the offer index because SetListItems adds exactly one row
                ' per offer, in order.
                Dim strLink As String = mainList.Item(lstOffers.SelectedIndex).Link
                Dim oUri As Uri = Nothing
                ' Links that are malformed, relative, or not http or https are ignored silently.
                If Uri.TryCreate(strLink, UriKind.Absolute, oUri) AndAlso
                   (oUri.Scheme = Uri.UriSchemeHttp OrElse oUri.Scheme = Uri.UriSchemeHttps) Then
                    Process.Start(oUri.AbsoluteUri)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub SetListItems()
        ' Clearing the flag and stopping the timer first stops a later tick from adding a second
        ' set of rows.
        boolLoaded = False
        tmrCheck.Stop()
        For i = 0 To mainList.Count - 1
            Try
                Dim oCurrent = mainList.Item(i)
                ' Colors cycle every four offers. For example, offer 5 gives 5 Mod 4 = 1 and gets
                ' the second color.
                Select Case i Mod 4
                    Case 0
                        ImageCollection1.Images.Add(oCurrent.ToImage(340, 90, Me.ForeColor, Color.FromArgb(106, 163, 208)))
                    Case 1
                        ImageCollection1.Images.Add(oCurrent.ToImage(340, 90, Me.ForeColor, Color.FromArgb(203, 76, 51)))
                    Case 2
                        ImageCollection1.Images.Add(oCurrent.ToImage(340, 90, Me.ForeColor, Color.FromArgb(234, 183, 101)))
                    Case 3
                        ImageCollection1.Images.Add(oCurrent.ToImage(340, 90, Me.ForeColor, Color.FromArgb(78, 158, 126)))
                End Select

                Me.lstOffers.Items.Add("", i)
                oCurrent = Nothing

            Catch ex As Exception
                ' Keep image, list row and offer indices aligned when one banner cannot be drawn.
                If ImageCollection1.Images.Count <= i Then ImageCollection1.Images.Add(New Bitmap(340, 90))
                If Me.lstOffers.Items.Count <= i Then Me.lstOffers.Items.Add("", i)
            End Try
        Next
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub



    Public Async Sub GetTheList()
        Control.CheckForIllegalCrossThreadCalls = False
        lstOffers.Items.Clear()

        Dim swTotal As New Stopwatch()
        Dim strContent As String
        strContent = Await Communications.PHP_Async(LicenseCodes.Brand.GetOffersLink, "POST", "back=true")

        ' This marker is matched without regard to case, but the second marker is matched exactly.
        If strContent.ToLower.Contains("northwind") Then
            mainList.Parse(strContent)

        ElseIf strContent.Contains("fabrikam crafters") Then
            mainList.Parse(strContent)
        Else
            strContent = CStr(LicenseCodes.Brand.BaseOffers)
            mainList.Parse(strContent)
        End If

        boolLoaded = True
        tmrCheck.Start()


    End Sub


End Class
