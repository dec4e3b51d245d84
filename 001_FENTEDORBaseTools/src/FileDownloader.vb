Imports System.IO
Imports System.Net
Imports System.ServiceModel

<System.ComponentModel.LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class FileDownloader
    Inherits System.ComponentModel.Component

    Private mURL As String = ""
    Private mPath As String = ""
    Private _isDownloading As Boolean = False

    Public Event DownloadStarted(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressEventArgs)
    Public Event DownloadFinished(ByVal sender As Object, ByVal e As EventArgs)

    Public Property URL As String
        Get
            Return Me.mURL
        End Get
        Set(value As String)
            Me.mURL = value
        End Set
    End Property
    Public Property Path As String
        Get
            Return Me.mPath
        End Get
        Set(value As String)
            Me.mPath = value
        End Set
    End Property


    Public Sub StartDownload()
        Dim target As New Uri(Me.mURL)
        Me._isDownloading = True
        ' Each call creates its own WebClient, so repeated calls run independent downloads that
        ' share one IsDownloading flag.
        Dim wc As New WebClient
        AddHandler wc.DownloadProgressChanged, AddressOf DownloadProgredd
        AddHandler wc.DownloadFileCompleted, AddressOf DownloadCompleted
        ' The Uri is built before the flag is set and the start is raised, so an invalid URL throws
        ' before listeners see the start.
        RaiseEvent DownloadStarted(Me, New EventArgs())
        wc.DownloadFileAsync(target, Me.mPath)

    End Sub
    Private Sub DownloadProgredd(ByVal e As Object, ByVal ex As System.Net.DownloadProgressChangedEventArgs)
        ' A progress event can arrive after the download has finished, and then the flag stays off.
        Me._isDownloading = CType(e, WebClient).IsBusy
        Dim bytesIn As Double = Double.Parse(ex.BytesReceived.ToString())
        Dim totalBytes As Double = Double.Parse(ex.TotalBytesToReceive.ToString())
        If totalBytes <= 0 Then Return
        ' Example: 512 of 2048 bytes gives 25.
        Dim percentage As Double = bytesIn / totalBytes * 100

        ' Truncation rounds down, so 99.9 reports 99 and 100 appears only once every byte has
        ' arrived.
        RaiseEvent ProgressChanged(Me, New DownloadProgressEventArgs((Integer.Parse(Math.Truncate(percentage).ToString()))))
    End Sub

    ''' <summary>
    ''' Raised on success, failure or cancellation alike; the completion arguments in ex are passed on
    ''' so listeners can check Error and Cancelled.
    ''' </summary>
    Private Sub DownloadCompleted(ByVal e As Object, ByVal ex As ComponentModel.AsyncCompletedEventArgs)
        Me._isDownloading = False
        RaiseEvent DownloadFinished(Me, ex)
    End Sub

    ''' <summary>
    ''' Setting this only changes the flag and does not start or stop a download.
    ''' </summary>
    Public Property IsDownloading As Boolean
        Get
            Return Me._isDownloading
        End Get
        Set(value As Boolean)
            Me._isDownloading = value
        End Set
    End Property

End Class
<System.ComponentModel.LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class DownloadProgressEventArgs
    Inherits EventArgs
    Private mProgress As Double = 0.0

    Public Sub New(ByVal prg As Double)
        mProgress = prg
    End Sub

    Public Property Progress As Double
        Get
            Return Me.mProgress
        End Get
        Set(value As Double)
            Me.mProgress = value
        End Set
    End Property
End Class
