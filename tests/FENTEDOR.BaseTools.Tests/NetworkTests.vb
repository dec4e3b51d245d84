Imports System.Net
Imports FENTEDOR.BaseTools

' The network helpers post, upload and download against a server on loopback (a small
' HttpListener here), and the error recorder writes its log.
Public Class NetworkTests

    ''' <summary>Answers a POST with "got:" and its body, an upload with "OK", a GET with 64 KiB.</summary>
    Private Shared Function StartServer(ByRef url As String) As HttpListener
        ' Port 0 makes the system pick a free loopback port, which is freed again so HttpListener
        ' can bind it.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        ' Ends with a slash, as HttpListener prefixes require; ByRef hands it back to the test.
        url = $"http://127.0.0.1:{CType(probe.LocalEndpoint, IPEndPoint).Port}/"
        probe.Stop()
        Dim server As New HttpListener
        server.Prefixes.Add(url)
        server.Start()
        Dim serve As Action = Sub()
                                  While server.IsListening
                                      Dim context As HttpListenerContext
                                      Try
                                          ' GetContext blocks; closing the listener makes it
                                          ' throw, which ends this loop and the thread.
                                          context = server.GetContext()
                                      Catch ex As Exception
                                          Return
                                      End Try
                                      Dim body = New StreamReader(context.Request.InputStream).ReadToEnd()
                                      ' New Byte(65535) has 65,536 elements, the size the download
                                      ' test expects. Multipart uploads get OK only if the body
                                      ' holds the file's text, else EMPTY; other requests get
                                      ' their body echoed after got:.
                                      Dim reply = If(context.Request.HttpMethod = "GET", New Byte(65535) {},
                                                     Text.Encoding.ASCII.GetBytes(If(context.Request.ContentType.StartsWith("multipart/"), If(body.Contains("pictures list"), "OK", "EMPTY"), "got:" & body)))
                                      context.Response.ContentLength64 = reply.Length
                                      context.Response.OutputStream.Write(reply, 0, reply.Length)
                                      context.Response.Close()
                                  End While
                              End Sub
        ' A background thread, so it cannot keep the test process alive.
        Dim t As New Threading.Thread(Sub() serve()) With {.IsBackground = True}
        t.Start()
        Return server
    End Function

    <Fact>
    Public Sub HelpersPostUploadAndDownloadOnLoopback()
        Dim url As String = Nothing
        Dim folder = FileBrowsingTests.NewFolder()
        Dim upload = Path.Combine(folder, "list.txt")
        File.WriteAllText(upload, "pictures list")
        Using server = StartServer(url)
            ' Result blocks until the post finishes; the echo shows the body was sent unchanged.
            Assert.Equal("got:a=1&b=2", Communications.PHP_Async(url & "checks2.php", "POST", "a=1&b=2").Result)
            ' OK only comes back if the multipart body carried the file's text.
            Assert.Equal("OK", FENTEDOR.BaseTools.Web.Web.Upload(url & "upload.php", upload))
            Assert.Equal("OK", FENTEDOR.BaseTools.Web.Web.UploadAsync(url & "upload.php", upload).Result)

            Dim progress As New Collections.Concurrent.ConcurrentBag(Of Double)
            Dim done As New Threading.ManualResetEventSlim
            Dim downloader As New FileDownloader With {.URL = url & "setup.exe", .Path = Path.Combine(folder, "setup.exe")}
            AddHandler downloader.ProgressChanged, Sub(s, e) progress.Add(e.Progress)
            AddHandler downloader.DownloadFinished, Sub() done.Set()
            downloader.StartDownload()
            ' done is a ManualResetEventSlim because DownloadFinished may come on another thread;
            ' the wait lasts 10 seconds at most.
            Assert.True(done.Wait(10000))
            Assert.False(downloader.IsDownloading)
            ' WebClient raises its events on pool threads: the last progress may come after the finish.
            Assert.True(Threading.SpinWait.SpinUntil(Function() progress.Contains(100), 5000))
            ' 65,536 bytes, as the GET reply sends.
            Assert.Equal(65536, New FileInfo(downloader.Path).Length)
        End Using
        ' Outside the Using the listener is closed, so the post fails and PHP_Async returns a text
        ' starting with Error: instead of throwing.
        Assert.StartsWith("Error: ", Communications.PHP_Async(url, "POST", "a=1").Result)
    End Sub

    <Fact>
    Public Sub DownloaderPassesOnTheErrorOfAFailedDownload()
        Dim url As String = Nothing
        ' Started and closed at once, leaving a URL on a port nothing listens on.
        StartServer(url).Close()
        Dim finished As EventArgs = Nothing
        Dim done As New Threading.ManualResetEventSlim
        Dim downloader As New FileDownloader With {.URL = url & "setup.exe", .Path = Path.Combine(FileBrowsingTests.NewFolder(), "setup.exe")}
        AddHandler downloader.DownloadFinished, Sub(s, e)
                                                    finished = e
                                                    done.Set()
                                                End Sub
        downloader.StartDownload()
        Assert.True(done.Wait(10000))
        ' The failure arrives as AsyncCompletedEventArgs with Error set, not as an exception.
        Assert.NotNull(Assert.IsType(Of ComponentModel.AsyncCompletedEventArgs)(finished).Error)
    End Sub

    <Fact>
    Public Sub ErrorRecorderWritesItsLogAndKeepsItWhenSharingIsOff()
        Dim library = GetType(ErrorRecorder).Assembly
        ' The folder is ApplicationData, then the library's company and product names, then
        ' ErrorRecords; a missing attribute gives Nothing and Path.Combine throws.
        Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                                  library.GetCustomAttributes(GetType(Reflection.AssemblyCompanyAttribute), False).Cast(Of Reflection.AssemblyCompanyAttribute)().Select(Function(a) a.Company).FirstOrDefault(),
                                  library.GetCustomAttributes(GetType(Reflection.AssemblyProductAttribute), False).Cast(Of Reflection.AssemblyProductAttribute)().Select(Function(a) a.Product).FirstOrDefault(),
                                  "ErrorRecords")
        ' A snapshot of the existing logs, so Single finds exactly the new one and fails on none
        ' or several.
        Dim before = If(Directory.Exists(folder), Directory.GetFiles(folder), {})
        ErrorRecorder.RecordError("Resize", "ResizeImage", 42, "out of memory")
        Dim written = Directory.GetFiles(folder).Except(before).Single()
        Assert.Contains("Error Line: 42", File.ReadAllText(written))

        Assert.False(LicenseCodes.ShareErrors)
        ErrorRecorder.Upload()
        ' Half a second for any work Upload starts in the background before the log is checked.
        Threading.Thread.Sleep(500)
        Assert.True(File.Exists(written))
        File.Delete(written)
    End Sub

End Class
