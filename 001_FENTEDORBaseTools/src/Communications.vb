' Posts a UTF-8, form-encoded body to a URL asynchronously and returns the whole response body as
' a string. It never throws: any failure becomes one of two fixed messages that start with
' "Error:". The only special case is a 407 proxy authentication failure, which gets its own
' message.
Imports System.Web.Services.Description
Imports System.Net.Mail
Imports System.IO
Imports System.Net
Imports System.Security.Permissions
Imports System.Text

Public Module Communications

  Public Async Function PHP_Async(url As String, method As String, data As String) As Task(Of String)
    Try
      ' This is a process-wide setting, so it also affects every later connection in the
      ' application, not just this request.
      ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls13
      Dim httpreq As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
      httpreq.Method = method
      Dim formdata As String = data
      Dim postBytes As Byte() = Encoding.UTF8.GetBytes(formdata)
      httpreq.ContentType = "application/x-www-form-urlencoded"
      httpreq.UseDefaultCredentials = False
      httpreq.Proxy.Credentials = CredentialCache.DefaultCredentials
      ' The length is the UTF-8 byte count, not the character count, so "é" counts as 2 bytes.
      httpreq.ContentLength = postBytes.Length
      Dim stream As Stream = Await httpreq.GetRequestStreamAsync()
      Using stream
        stream.Write(postBytes, 0, postBytes.Length)

        stream.Close()
      End Using
      httpreq.Proxy.Credentials = CredentialCache.DefaultCredentials
      httpreq.UserAgent = "Code Sample Web Client"
      Dim wresp As WebResponse = Await httpreq.GetResponseAsync()
      Using wresp
        stream = wresp.GetResponseStream()
        Using sr As StreamReader = New StreamReader(stream)
          Dim result As String = Await sr.ReadToEndAsync()

          sr.Close()

          stream.Close()
          wresp.Close()
          Return result
        End Using
      End Using
    Catch ex As Exception
      Dim ErrorMessage As String = ex.GetType().FullName & ": " & ex.Message

      ' A 407 is recognised only when the exception type and message text match this string
      ' exactly; every other failure gets the generic message.
      If ErrorMessage = "System.Net.WebException: The remote server returned an error: (407) Proxy Authentication Required." Then
        Return "Error: (407) Proxy Authentication Required"
      Else
        Return "Error: There is a network issue. Please check your connection."
      End If
    End Try
  End Function

End Module
