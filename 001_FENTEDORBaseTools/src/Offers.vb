Imports System.ComponentModel
Imports System.Collections.ObjectModel

<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class Offers
    Inherits Collection(Of OfferItem)

    ''' <summary>
    ''' Runs the same license check as OfferItem once, before the collection type is first used.
    ''' </summary>
    Shared Sub New()
        LicenseManager.Validate(GetType(Offers))
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Only obj's runtime type is used, to build the serializer; its contents are never read. The
    ''' result is a new instance that the caller must cast. Malformed XML makes Deserialize throw
    ''' InvalidOperationException.
    ''' </summary>
    Public Function DeserializeObject(ByVal _Str As String, ByVal obj As Object) As Object
        Dim databound As New Object
        Using sr As New System.IO.StreamReader(New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(_Str)))
            Dim reader As New System.Xml.Serialization.XmlSerializer(obj.GetType)
            databound = reader.Deserialize(sr)
        End Using
        Return databound
    End Function

    ''' <summary>
    ''' Uses the object's runtime type. Because a StringWriter reports UTF-16, the XML declaration
    ''' names utf-16, and DeserializeObject reads that text back through a UTF-8 stream.
    ''' </summary>
    Public Function SerializeObject(ByVal obj As Object) As String
        Dim writer As New System.Xml.Serialization.XmlSerializer(obj.GetType)
        Dim sw As New System.IO.StringWriter()
        writer.Serialize(sw, obj)
        Return sw.ToString()
    End Function

    ''' <summary>
    ''' Overloads hides Object.ToString instead of overriding it, so this XML is returned only when
    ''' the call is made through an Offers-typed reference.
    ''' </summary>
    Public Overloads Function ToString() As String
        Return SerializeObject(Me)
    End Function

    ''' <summary>
    ''' A tab anywhere in the text selects the pipe-delimited format; anything else is treated as
    ''' XML. The list is cleared before parsing, and any exception is swallowed, so bad input leaves
    ''' either no items or the items read before the failure.
    ''' </summary>
    Public Sub Parse(ByVal val As String)
        Try
            If val.Contains(vbTab) Then
                Me.Items.Clear()
                ' Splitting on CR alone leaves an LF at the start of each following line; the Trim
                ' calls below remove it, and lines holding only an LF are skipped as blank.
                Dim Lines() As String = val.ToString.Replace(vbTab, "").Split(Chr(13))
                For Each Line As String In Lines
                    If Not Line.Trim = "" Then
                        Dim Offer As New OfferItem
                        ' Each line needs at least ten fields or the index throws. Fields 2 and 3
                        ' are ignored, and the offer type and PC count are fixed instead.
                        Dim Parts() As String = Line.Split("|"c)
                        With Offer
                            .Software = Parts(0).Trim
                            .Version = Parts(1).Trim
                            .OfferType = OfferItem.OfferTypes.LifeTimeUpdate
                            .NumberOfPCs = 1
                            .ExtraDetails = Parts(4).Trim
                            .ExpiryDate = Parts(5).Trim
                            ' Text that is not numeric becomes 0, so a field of "15" gives 15 and
                            ' "n/a" gives 0.
                            .Discount = IIf(IsNumeric(Parts(6).Trim), Parts(6).Trim, 0)
                            ' This is converted to Double in the current culture; text that is not
                            ' numeric throws and ends parsing.
                            .NormalPrice = Parts(7).Trim
                            ' The offer price is read only when there is a discount; otherwise it
                            ' is stored as 0.
                            .OfferPrice = IIf(.Discount > 0, Parts(8).Trim, 0)
                            .Link = Parts(9).Trim
                        End With
                        Me.Add(Offer)
                    End If
                Next
            Else
                Me.Items.Clear()
                ' The XML is deserialized into a new Offers instance, and its items are copied
                ' into this one.
                For Each Offer As OfferItem In DeserializeObject(val, Me)
                    Me.Add(Offer)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
