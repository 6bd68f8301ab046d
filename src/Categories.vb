''' <summary>
''' Keeps an in-memory ArrayList of Category objects. Callers read it by zero-based position through
''' Item, or by category ID through Category. Delete removes whatever object the ID lookup returns,
''' and Sort orders the list by description through Category.CompareTo.
''' </summary>
Public Class Categories

#Region " Private Data Objects "
    Private mCategories As ArrayList
#End Region

#Region " Constructor "

    Public Sub New()
        mCategories = New ArrayList()
    End Sub

#End Region

#Region " XML Storage or Retrieval "


#End Region

#Region " Add, Delete, Edit & enumeration of Objects "

    Public Sub Add(ByVal mCategory As Category)
        mCategories.Add(mCategory)
    End Sub

    Public Sub Delete(ByVal iID As Integer)
        Dim mCategory As Category

        mCategory = Category(iID)
        mCategories.Remove(mCategory)
        mCategory = Nothing
    End Sub

    Public Sub Sort()
        mCategories.Sort()
    End Sub


    Public Function Count() As Integer
        Return mCategories.Count
    End Function

    ''' <summary>
    ''' Searches the list in order and returns the first category whose ID matches. When none
    ''' matches, the function ends without a Return and yields Nothing, which Delete then passes to
    ''' Remove.
    ''' </summary>
    Public Function Category(ByVal iID As Integer) As Category
        Dim oCategory As Category

        For Each oCategory In mCategories
            If oCategory.ID = iID Then
                Return oCategory
            End If
        Next

    End Function

    Public Function Item(ByVal iIndex As Integer) As Category
        Return mCategories.Item(iIndex)
    End Function

#End Region
End Class
