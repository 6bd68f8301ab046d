''' <summary>
''' Holds DVD objects in an ArrayList, filled with Add and read by zero-based position through Item.
''' Unlike Categories and People, it has no ID lookup, delete or sort.
''' </summary>
Public Class DVDs


#Region " Private Data Objects "
    Private mDVDs As ArrayList
#End Region

#Region " Constructor "

    Public Sub New()
        mDVDs = New ArrayList()
    End Sub

#End Region

#Region " XML Storage or Retrieval "


#End Region

#Region " Add, Delete, Edit & enumeration of Objects "

    Public Sub Add(ByVal mDVD As DVD)

        mDVDs.Add(mDVD)
    End Sub


    Public Function Count() As Integer
        Return mDVDs.Count
    End Function

    Public Function Item(ByVal iIndex As Integer) As DVD
        Return mDVDs.Item(iIndex)
    End Function

#End Region

End Class
