' Describes one DVD record, with name, notes and dates held as strings and owner, borrower,
' category and region held as integer IDs. Setting Owner or Borrower recomputes IconIndex from
' both IDs, so the icon follows the loan state without the caller setting it. The order of those
' two assignments does not change the result. Equality covers ID, name, owner, borrower and icon
' index, while sorting uses the name alone.
Option Strict On
Imports System
Public Class DVD
    Implements System.IComparable

#Region " Private Data Objects "

    Private mID As Integer
    Private mName As String
    Private mOwner As Integer
    Private mBorrower As Integer
    Private mCategory As Integer
    Private mBorrowedDate As String
    Private mNotes As String
    Private mPurchasedDate As String
    Private mRegion As Integer
    Private mIconIndex As Integer

#End Region

#Region " Constructor "

    Public Sub New()
        mID = 0
        mName = ""
        mOwner = 0
        mBorrower = 0
        mCategory = 0
        mBorrowedDate = ""
        mNotes = ""
        mPurchasedDate = ""
        mRegion = 0
        ' -1 is also the value CheckIconStatus gives when neither owner nor borrower is positive,
        ' so a new DVD starts with no icon.
        mIconIndex = -1
    End Sub

#End Region

#Region " Public Properties "

    Public Property ID() As Integer
        Get
            Return mID
        End Get
        Set(ByVal Value As Integer)
            mID = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property

    Public Property Owner() As Integer
        Get
            Return mOwner
        End Get
        Set(ByVal Value As Integer)
            mOwner = Value
            CheckIconStatus()
        End Set
    End Property

    Public Property Borrower() As Integer
        Get
            Return mBorrower
        End Get
        Set(ByVal Value As Integer)
            mBorrower = Value
            CheckIconStatus()
        End Set
    End Property

    'Category
    Public Property Category() As Integer
        Get
            Return mCategory
        End Get
        Set(ByVal Value As Integer)
            mCategory = Value
        End Set
    End Property

    'BorrowedDate
    Public Property BorrowedDate() As String
        Get
            Return mBorrowedDate
        End Get
        Set(ByVal Value As String)
            mBorrowedDate = Value
        End Set
    End Property

    'Notes
    Public Property Notes() As String
        Get
            Return mNotes
        End Get
        Set(ByVal Value As String)
            mNotes = Value
        End Set
    End Property

    'PurchasedDate
    Public Property PurchasedDate() As String
        Get
            Return mPurchasedDate
        End Get
        Set(ByVal Value As String)
            mPurchasedDate = Value
        End Set
    End Property

    'Region
    Public Property Region() As Integer
        Get
            Return mRegion
        End Get
        Set(ByVal Value As Integer)
            mRegion = Value
        End Set
    End Property

    ''' <summary>
    ''' A value written here lasts only until Owner or Borrower is next set, since both setters
    ''' rebuild it.
    ''' </summary>
    Public Property IconIndex() As Integer
        Get
            Return mIconIndex
        End Get
        Set(ByVal Value As Integer)
            mIconIndex = Value
        End Set
    End Property

#End Region


#Region " Support for System.Object Equals, CompareTo, ToString and Hashcode Methods "

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj Is Nothing OrElse Not (Me.GetType() Is obj.GetType()) Then
            Return False
        End If

        Dim ox As DVD = CType(obj, DVD)
        ' Category, region, dates and notes are not compared, so two DVDs that differ only in
        ' those fields count as equal.
        Return (ID = ox.ID) And (Name = ox.Name) And (mOwner = ox.Owner) And (Borrower = ox.Borrower) And (IconIndex = ox.IconIndex)

    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo

        If TypeOf obj Is DVD Then
            Dim ox As DVD = CType(obj, DVD)
            ' Ordering is by Name through String.CompareTo. A non-DVD argument, including Nothing,
            ' raises ArgumentException.
            Return Me.Name.CompareTo(ox.Name)
        Else
            Throw New ArgumentException("Object isn't a valid DVD")
        End If

    End Function

    ''' <summary>
    ''' Derives IconIndex from the current owner and borrower IDs, and a positive borrower overrides
    ''' the owner result. Owner 1 with Borrower 0 gives 0, Owner 2 with Borrower 0 gives 3, Owner 1
    ''' with Borrower 1 gives 1, and Owner 1 with Borrower 5 gives 2. When both are zero or negative
    ''' the result is -1.
    ''' </summary>
    Private Sub CheckIconStatus()

        mIconIndex = -1
        If mOwner > 0 Then
            'Icon type 1 or 2 depending
            If mOwner = 1 Then
                mIconIndex = 0
            Else
                mIconIndex = 3
            End If
        End If

        If mBorrower > 0 Then
            'Icon type 1 or 2 depending
            If mBorrower = 1 Then
                mIconIndex = 1
            Else
                mIconIndex = 2
            End If
        End If

    End Sub

#End Region
End Class
