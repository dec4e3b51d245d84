' UpdateControl fetches update records from a server and keeps those whose version is newer than
' the running application, in ascending order. CheckForUpdate posts the software name through PHP,
' then splits the reply first by LicenseCodes.GetDelimeter and then by "|". It raises
' UpdateChecked or NoInternet for each non-blank record, so results arrive through events rather
' than a return value. PHP turns any failure into the single token "NoInternet", which the parser
' maps to the NoInternet event.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Net
Imports System.Text

<Serializable()>
Public Class UpdateControl
  Inherits Collection(Of Update)

  Public Event UpdateChecked()
  Public Event NoInternet()

  ''' <summary>
  ''' The first entry is always stored; later entries are stored only if their version is strictly
  ''' greater than the last one. For example, with 1.2 stored, 1.1 is dropped and 1.3 is appended. A
  ''' malformed version string makes Version.Parse throw, and calls made through a Collection(Of
  ''' Update) reference skip this check.
  ''' </summary>
  Public Shadows Sub Add(ByVal _Software As String, ByVal _Version As String, ByVal _ReleaseDate As String, ByVal _Changes As String, ByVal _Link As String, ByVal _FileName As String)
    If Count = 0 Then
      MyBase.Add(New Update With {.Software = _Software, .Version = _Version, .ReleaseDate = _ReleaseDate, .Changes = _Changes, .Link = _Link, .FileName = _FileName})
    Else
      If Version.Parse(_Version) > Version.Parse(Me.Item(Me.Count - 1).Version) Then
        MyBase.Add(New Update With {.Software = _Software, .Version = _Version, .ReleaseDate = _ReleaseDate, .Changes = _Changes, .Link = _Link, .FileName = _FileName})
      End If
    End If
  End Sub

  ''' <summary>
  ''' Because this is Async Sub, callers cannot await it and must listen for UpdateChecked or
  ''' NoInternet instead.
  ''' </summary>
  Public Async Sub CheckForUpdate()
    Dim SoftwareName As String = ""

    SoftwareName = LicenseCodes.GetTheSoftwareName()
    SoftwareName = SoftwareName.Replace(LicenseCodes.GetKeyPhrase, "").Trim

    Dim PostData As String = "checkupdate" + SoftwareName + "2022"

    ' PHP never throws; on failure the reply is "NoInternet", a single part that raises
    ' NoInternet.
    Dim Response As String = Await PHP(LicenseCodes.Brand.GetLink + "/checks2.php", "POST", PostData)

    Dim updates As New List(Of String)
    Dim parts() As String = Split(Response, LicenseCodes.GetDelimeter)

    For index = 0 To parts.Length - 1
      If parts(index).Trim <> "" Then
        ' Fields are expected in this order: tag, software, version, release date, changes, link.
        ' FileName is the last "/" segment of the link, so ".../setup.exe" gives "setup.exe".
        Dim p() As String = parts(index).Trim.Split("|"c)

        If p(0) <> "Version" And p(0) <> "NoInternet" Then
          Dim newVersion As Version = Nothing
          If Version.TryParse(p(2).Trim, newVersion) AndAlso newVersion > My.Application.Info.Version Then Add(p(1).Trim, p(2).Trim, p(3).Trim, p(4).Trim, p(5).Trim, p(5).Trim.Split("/"c).Last.Trim)

          ' This is raised once per data record, so one check can fire it several times, whether
          ' or not the record was added.
          RaiseEvent UpdateChecked()
        ElseIf p(0) = "Version" Then
          RaiseEvent UpdateChecked()
        ElseIf p(0) = "NoInternet" Then
          RaiseEvent NoInternet()
        Else
          RaiseEvent UpdateChecked()
        End If
      End If
    Next

  End Sub

  Public Async Function PHP(url As String, method As String, data As String) As Task(Of String)
    Try
      Dim httpreq As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
      httpreq.Method = method
      Dim formdata As String = data
      Dim postBytes As Byte() = Encoding.UTF8.GetBytes(formdata)
      httpreq.ContentType = "application/x-www-form-urlencoded"
      httpreq.UseDefaultCredentials = False
      httpreq.Proxy.Credentials = CredentialCache.DefaultCredentials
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
      Dim ErrorMessage As String = ErrorToString()

      ' Every exception, not only a connectivity failure, collapses to this token.
      Return "NoInternet"
    End Try
  End Function

End Class

''' <summary>
''' Update is a plain serializable record. Every field defaults to an empty string, and the version
''' is kept as text, to be parsed only by UpdateControl.Add.
''' </summary>
<Serializable()>
Public Class Update
  Private m_Software As String = ""
  Private m_Version As String = ""
  Property Software As String
    Get
      Return m_Software
    End Get
    Set(value As String)
      m_Software = value
    End Set
  End Property
  Property Version As String
    Get
      Return m_Version
    End Get
    Set(value As String)
      m_Version = value
    End Set
  End Property
  Private m_ReleaseDate As String = ""
  Property ReleaseDate As String
    Get
      Return m_ReleaseDate
    End Get
    Set(value As String)
      m_ReleaseDate = value
    End Set
  End Property
  Private m_Changes As String = ""
  Property Changes As String
    Get
      Return m_Changes
    End Get
    Set(value As String)
      m_Changes = value
    End Set
  End Property
  Private m_Link As String = ""
  Property Link As String
    Get
      Return m_Link
    End Get
    Set(value As String)
      m_Link = value
    End Set
  End Property
  Private m_FileName As String = ""
  Property FileName As String
    Get
      Return m_FileName
    End Get
    Set(value As String)
      m_FileName = value
    End Set
  End Property
End Class
