Imports System.Collections.ObjectModel
Imports System.Net

Public Class frmUpdate
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' The caller fills this before showing the form, and its order must stay fixed, because list
    ''' box positions are used directly as indexes into it.
    ''' </summary>
    Public Property UpdateList As New Collection(Of Update)

    Private Sub frmUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = LicenseCodes.SoftwareIcon
        ' Items are added in collection order, so lstUpdates.SelectedIndex n always refers to
        ' _UpdateList(n).
        For Each item In _UpdateList
            lstUpdates.Items.Add(item.Version)
        Next
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        If lstUpdates.SelectedIndex >= 0 Then
            fdlDownloader.URL = _UpdateList(lstUpdates.SelectedIndex).Link
            ' The target is resolved to a full path and must lie inside the temp folder; a
            ' FileName such as "..\x.exe" resolves to Temp's parent, fails the StartsWith check,
            ' and the click silently does nothing.
            Dim tempFolder As String = IO.Path.GetFullPath(My.Computer.FileSystem.SpecialDirectories.Temp).TrimEnd(IO.Path.DirectorySeparatorChar)
            Dim targetPath As String = IO.Path.GetFullPath(tempFolder & "\" & _UpdateList(lstUpdates.SelectedIndex).FileName)
            If Not targetPath.StartsWith(tempFolder & IO.Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
                Exit Sub
            End If
            fdlDownloader.Path = targetPath
            If CheckForInternetConnection() = True Then
                fdlDownloader.StartDownload()
            Else
                MessageBoxMdu.ShowMessage(Me, "Es ist keine Verbindung zum Internet verfügbar. Bitte überprüfen Sie ihre Internet-Einstellungen und versuchen sie erneut.", "Kein Internet verfügbar", System.Windows.Forms.MessageBoxButtons.OK)
            End If
        Else
        End If
    End Sub

    Public Function CheckForInternetConnection() As Boolean
        Try
            Using client As New WebClient()
                ' The two-argument If uses LocalServer() unless it returns Nothing, otherwise the
                ' fixed address; any failure to open the stream, including a timeout, counts as no
                ' connection.
                Using stream = client.OpenRead(If(BrandInformations.LocalServer(), "http://65.22.64.1") & "/")
                    Return True
                End Using
            End Using

        Catch
            Return False
        End Try
    End Function

    Private Sub lstUpdates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstUpdates.SelectedIndexChanged
        Try
            ' With no selection, SelectedIndex is -1, the lookup throws, and the change log is
            ' cleared.
            txtChangeLog.Text = _UpdateList.Item(lstUpdates.SelectedIndex).Changes
        Catch ex As Exception
            txtChangeLog.Text = ""
        End Try
    End Sub

    Private Sub prgDownload_ProgressChanged(sender As Object, e As DownloadProgressEventArgs) Handles fdlDownloader.ProgressChanged
        ' CInt rounds the progress value to the nearest integer.
        prgDownload.Position = CInt(e.Progress)
    End Sub

    Private Sub btnDownload_DownloadStarted() Handles fdlDownloader.DownloadStarted
        ' The button stays disabled so that a second download cannot start into the same path.
        btnDownload.Enabled = False
    End Sub

    Private Sub btnDownload_DownloadFinished(sender As Object, e As EventArgs) Handles fdlDownloader.DownloadFinished
        Dim result = TryCast(e, ComponentModel.AsyncCompletedEventArgs)
        ' After an error or cancellation the button is re-enabled for a retry; when e is not
        ' AsyncCompletedEventArgs, the downloaded file is launched anyway.
        If result IsNot Nothing AndAlso (result.Error IsNot Nothing OrElse result.Cancelled) Then
            btnDownload.Enabled = True
            Exit Sub
        End If
        Process.Start(fdlDownloader.Path)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
