' Sends a local file to an upload endpoint through WebClient and returns the server's reply as
' ASCII text, in a blocking version and an awaitable version.
Namespace Web
Public Module Web
    ''' <summary>
    ''' 上传文件
    ''' </summary>
    ''' <param name="uploadurl">上传接口</param>
    ''' <param name="filapath">绝对路径</param>
    ''' <returns></returns>
    Public Function Upload(uploadurl As String, filapath As String) As String
        Dim webclient = New Net.WebClient()
        Dim recallData = webclient.UploadFile(uploadurl, filapath)
        ' The reply bytes are read as ASCII, so any byte above 127 comes back as a question mark
        ' rather than its original character.
        Dim responstr = System.Text.Encoding.ASCII.GetString(recallData)
        Return responstr
    End Function

    ''' <summary>
    ''' 异步上传文件
    ''' </summary>
    ''' <param name="uploadurl">上传接口</param>
    ''' <param name="filapath">绝对路径</param>
    ''' <returns></returns>
    Public Async Function UploadAsync(uploadurl As String, filapath As String) As Task(Of String)
        Dim webclient = New Net.WebClient()
        ' Awaiting frees the calling thread while the file is posted.
        Dim recallData = Await webclient.UploadFileTaskAsync(uploadurl, filapath)
        Dim responstr = System.Text.Encoding.ASCII.GetString(recallData)
        Return responstr
    End Function
End Module
End Namespace
