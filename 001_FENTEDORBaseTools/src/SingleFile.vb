#Region "Imports"

Imports System.IO

#End Region

#Region "Namespace"

#End Region

#Region "SingleFile"

''' <summary>
''' Holds one path together with a ChangeTypes value and an optional earlier path. The class is
''' serializable and has a parameterless constructor for that purpose.
''' </summary>
<Serializable()>
Public Class SingleFile

#Region "Const"
#End Region

#Region "Variables"

    ''' <summary>
    ''' Has no initializer, so it is Nothing after the parameterless constructor. VB treats Nothing
    ''' = "" as True, so Type then reports NoteFound.
    ''' </summary>
    Private mFile As String
    Private mOldFile As String = ""
    Private mChange As Enumerations.ChangeTypes = Enumerations.ChangeTypes.None

#End Region

#Region "Constructors"

    Public Sub New()
    End Sub 'New

    ''' <summary>
    ''' _Old defaults to "", matching the field's own default.
    ''' </summary>
    Public Sub New(_File As String, _ChangeType As Enumerations.ChangeTypes, Optional _Old As String = "")
        mFile = _File
        mOldFile = _Old
        mChange = _ChangeType
    End Sub 'New

#End Region

#Region "Properties"

    Public Property FilePath() As String
        Get
            Return mFile
        End Get
        Set(value As String)
            mFile = value
        End Set
    End Property

    ''' <summary>
    ''' Computed from the file system on each read and never cached. It gives Directory when the
    ''' Directory attribute flag is set and File otherwise. An empty path or any exception, such as
    ''' for a nonexistent path, yields NoteFound.
    ''' </summary>
    Public ReadOnly Property Type() As Enumerations.PathType
        Get
            If mFile = "" Then
                Return Enumerations.PathType.NoteFound
            End If
            Try
                If System.IO.File.GetAttributes(mFile).HasFlag(FileAttributes.Directory) Then
                    Return Enumerations.PathType.Directory
                End If
                Return Enumerations.PathType.File
            Catch ex As Exception
                Return Enumerations.PathType.NoteFound
            End Try
        End Get
    End Property

    Public Property OldPath() As String
        Get
            Return mOldFile
        End Get
        Set(value As String)
            mOldFile = value
        End Set
    End Property

    Public Property Change() As Enumerations.ChangeTypes
        Get
            Return mChange
        End Get
        Set(value As Enumerations.ChangeTypes)
            mChange = value
        End Set
    End Property

#End Region

#Region "Methods"
#End Region

End Class 'SingleFile

#End Region

#Region "Namespace END"

#End Region
