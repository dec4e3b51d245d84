#Region "Imports"

#End Region

#Region "Namespace"

#End Region

#Region "Security"

''' <summary>
''' Security operations
''' </summary>
Public Module Security
#Region "Variables"

    Public SecurityObject As New TelvaLinSecurityEngine

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Dekodiert einen verschlüsselten String.
    ''' </summary>
    ''' <param name="_Val">Der verschlüsselte String.</param>
    ''' <param name="_Key">Der Key.</param>
    ''' <returns>Der dekodierte String.</returns>
    Public Function Decrypt(_Val As String, _Key As String) As String
        If _Val.Length > 0 Then
            Return SecurityObject.DecryptTextU(_Val, _Key)
        Else
            Return ""
        End If
    End Function 'Decrypt

    ''' <summary>
    ''' Enkodiert einen String zu einem verschlüsselten String.
    ''' </summary>
    ''' <param name="_Val">Der zu verschlüsselnde String.</param>
    ''' <param name="_Key">Der Key.</param>
    ''' <returns>Der verschlüsselte String.</returns>
    Public Function Encrypt(_Val As String, _Key As String) As String
        If _Val.Length > 0 Then
            Return SecurityObject.EncryptTextU(_Val, _Key)
        Else
            Return ""
        End If
    End Function 'Encrypt

#End Region

End Module 'Security

#End Region

#Region "Namespace END"

#End Region
