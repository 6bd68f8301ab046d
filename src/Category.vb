' Holds one category as an ID and a description. Equality compares both values, while ordering
' uses the description alone, so an ArrayList of categories sorts by name.
Option Strict On
Imports System
Public Class Category
    Implements System.IComparable

#Region " Private Data Objects "

    Private iID As Integer
    Private sDescription As String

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

    Public Property Description() As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property


#End Region

#Region " 'Overriden' Constructors "

    Public Sub New(ByVal pID As Integer, ByVal pDescription As String)
        ID = pID
        Description = pDescription
    End Sub
#End Region

#Region " Support for System.Object Equals, CompareTo, ToString and Hashcode Methods "

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj Is Nothing OrElse Not (Me.GetType() Is obj.GetType()) Then
            Return False
        End If
        Dim ox As Category = CType(obj, Category)
        Return (iID = ox.iID) And (Description = ox.Description)

    End Function

    ''' <summary>
    ''' Orders by Description using String.CompareTo, so a list sorted through this method ignores
    ''' IDs. Any argument that is not a Category, Nothing included, raises ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is Category Then
            Dim ox As Category = CType(obj, Category)
            Return Me.Description.CompareTo(ox.Description)
        Else
            Throw New ArgumentException("Object isn't a valid Category")
        End If
    End Function

    ''' <summary>
    ''' Returning the bare description lets a list control that displays objects by ToString show
    ''' the category text.
    ''' </summary>
    Public Overrides Function ToString() As String
        'Returns DESCRIPTION

        Return sDescription
    End Function

#End Region


End Class
