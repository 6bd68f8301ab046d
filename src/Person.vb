' Represents one person as an ID, forenames, surname and an owner flag. Name and ToString both
' format the display name as surname, comma, forenames. Sorting compares that display name, so
' people order by surname first, while equality compares ID and both name parts but ignores the
' owner flag.
Option Strict On
Imports System

Public Class Person
    Implements System.IComparable

#Region " Private Data Objects "

    Private iID As Integer
    Private sForenames As String
    Private sSurname As String
    Private bOwner As Boolean    'Specifies if person is owner of DVD Collection
#End Region


#Region " Public Properties "

    Public Property ID() As Integer
        Get
            Return iID
        End Get
        Set(ByVal Value As Integer)
            iID = Value
        End Set
    End Property

    Public Property Forenames() As String
        Get
            Return sForenames
        End Get
        Set(ByVal Value As String)
            sForenames = Value
        End Set
    End Property

    Public Property Surname() As String
        Get
            Return sSurname
        End Get
        Set(ByVal Value As String)
            sSurname = Value
        End Set
    End Property

    Public Property Owner() As Boolean
        Get
            Return bOwner
        End Get
        Set(ByVal Value As Boolean)
            bOwner = Value
        End Set
    End Property

#End Region

#Region " 'Overriden' Constructors "

    ''' <summary>
    ''' Owner is not set here, so it stays False until it is assigned through the property.
    ''' </summary>
    Public Sub New(ByVal pID As Integer, ByVal pForenames As String, ByVal pSurname As String)
        iID = pID
        sForenames = pForenames
        sSurname = pSurname
    End Sub
#End Region

#Region " Support for System.Object Equals, CompareTo, ToString and Hashcode Methods "

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj Is Nothing OrElse Not (Me.GetType() Is obj.GetType()) Then
            Return False
        End If
        Dim ox As Person = CType(obj, Person)
        Return (iID = ox.iID) And (sForenames = ox.sForenames) And (sSurname = ox.sSurname)
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is Person Then
            Dim ox As Person = CType(obj, Person)
            ' Comparing the combined string means the surname decides first, so "Ab, Z" sorts
            ' before "Ac, A". A non-Person argument, including Nothing, raises ArgumentException.
            Return Me.Name.CompareTo(ox.Name)
        Else
            Throw New ArgumentException("Object isn't a valid Person")
        End If
    End Function

    Public Overrides Function ToString() As String
        'Returns SURNAME, FORENAMES
        Return sSurname & ", " & sForenames
    End Function

#End Region

#Region " Public Function "

    ''' <summary>
    ''' Builds the same text as ToString. People.OnlineRentalID matches against this value.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            'Returns SURNAME, FORENAMES
            Return sSurname & ", " & sForenames
        End Get
    End Property

#End Region

End Class
