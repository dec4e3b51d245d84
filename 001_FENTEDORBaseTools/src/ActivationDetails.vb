' Holds a user's activation and registration details and moves them to and from XML. ToString
' serializes the instance, while Parse and LoadDetails deserialize with an XmlSerializer built
' from this instance's runtime type. SaveDetails writes the XML to details.licx under the current
' user's application-data folder, and LoadDetails reads that file back and copies each property
' onto the existing instance. The shared constructor runs the license check once, before the type
' is first used.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.VisualBasic.FileIO

<Serializable, LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class ActivationDetails
    ''' <summary>
    ''' Set once per instance, and both SaveDetails and LoadDetails use this one path, so changing
    ''' it changes where saved details are both written and looked for.
    ''' </summary>
    Private ReadOnly ActivationFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "details.licx")
    ''' <summary>
    ''' Deactivation Code
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeactivationCode() As String = ""
    ''' <summary>
    ''' Key Set to deactivation will generate a deactivation request which will be send to server when connected and then the activation will be deactivated.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeactivationRequest() As String = ""
    ''' <summary>
    ''' Serial Number
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SerialNumber() As String = ""
    ''' <summary>
    ''' User Email
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Email() As String = ""
    Public Property Gender() As String = ""
    Public Property FirstName() As String = ""
    Public Property LastName() As String = ""
    Public Property Country() As String = ""
    Public Property Company() As String = ""
    Public Property TrialKey() As String = ""
    Public Property OnlineMode As Boolean = True

    Shared Sub New()
        ' Runs once, before first use of the type; if the provider refuses,
        ' LicenseManager.Validate throws and no instance can be created.
        LicenseManager.Validate(GetType(ActivationDetails))
    End Sub

    ''' <summary>
    ''' obj serves only for its runtime type, which picks the XmlSerializer; the text is encoded to
    ''' UTF-8 bytes and read back through a StreamReader.
    ''' </summary>
    Function DeserializeObject(_Str As String, obj As Object) As Object
        Dim Result As New Object
        Using tr As New StreamReader(New MemoryStream(Encoding.UTF8.GetBytes(_Str)))
            Dim xs As New XmlSerializer(obj.GetType)
            Result = xs.Deserialize(tr)
        End Using
        Return Result
    End Function

    Function SerializeObject(obj As Object) As String
        Dim xs As New XmlSerializer(obj.GetType)
        Dim st As New StringWriter()
        xs.Serialize(st, obj)
        Return st.ToString
    End Function
    ''' <summary>
    ''' Parse an activation detail string to an activation instance
    ''' </summary>
    ''' <param name="val"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Parse(val As String) As ActivationDetails

        ' Any failure, such as malformed XML or a different root element, returns Nothing instead
        ' of throwing, so callers must check for Nothing; the current instance is never changed,
        ' since a new one is returned.
        Try
            Return CType(Me.DeserializeObject(val, Me), ActivationDetails)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Shadows rather than Overrides, so a call made through an Object reference still reaches
    ''' Object.ToString and not this XML form.
    ''' </summary>
    Public Shadows Function ToString() As String
        Return SerializeObject(Me)
    End Function

    Public Sub SaveDetails()
        FileSystem.WriteAllText(ActivationFile, ToString, False)
    End Sub
    Public Sub LoadDetails()
        ' Without a saved file the current values stay, which on a new instance means empty
        ' strings and OnlineMode True.
        If FileSystem.FileExists(ActivationFile) Then
            Try
                ' Properties are copied one by one instead of replacing Me, so references held
                ' elsewhere see the loaded values; any read or parse failure leaves every value as
                ' it was.
                Dim FromFile = CType(DeserializeObject(FileSystem.ReadAllText(ActivationFile), Me), ActivationDetails)
                Company = FromFile.Company
                Country = FromFile.Country
                DeactivationCode = FromFile.DeactivationCode
                DeactivationRequest = FromFile.DeactivationRequest
                Email = FromFile.Email
                FirstName = FromFile.FirstName
                Gender = FromFile.Gender
                OnlineMode = FromFile.OnlineMode
                LastName = FromFile.LastName
                SerialNumber = FromFile.SerialNumber
                TrialKey = FromFile.TrialKey
                FromFile = Nothing
            Catch ex As Exception

            End Try
        End If
    End Sub
    Public Sub New()
    End Sub
End Class
