''' <summary>
''' Keeps an in-memory ArrayList of Person objects, read by position through Item or by ID through
''' Person. Delete removes the object the ID lookup finds, and Sort orders the list through
''' Person.CompareTo. Two lookups return the ID of a special entry, or -1 when there is none.
''' </summary>
Public Class People


#Region " Private Data Objects "
    Private mPeople As ArrayList
#End Region

#Region " Constructor "

    Public Sub New()
        mPeople = New ArrayList()
    End Sub

#End Region

#Region " XML Storage or Retrieval "


#End Region

#Region " Add, Delete, Edit & enumeration of Objects "

    Public Sub Add(ByVal mPerson As Person)

        mPeople.Add(mPerson)
    End Sub

    Public Sub Delete(ByVal iID As Integer)
        Dim mPerson As Person

        mPerson = Person(iID)
        mPeople.Remove(mPerson)
        mPerson = Nothing
    End Sub

    Public Sub Sort()
        mPeople.Sort()
    End Sub


    Public Function Count() As Integer
        Return mPeople.Count
    End Function

    Public Function Person(ByVal iID As Integer) As Person
        Dim oPerson As Person

        For Each oPerson In mPeople
            If oPerson.ID = iID Then
                Return oPerson
            End If
        Next

    End Function

    Public Function Item(ByVal iIndex As Integer) As Person
        Return mPeople.Item(iIndex)
    End Function

    'Specific Objects
    Public Function OwnerID() As Integer
        'Finds the owner

        Dim oPerson As Person

        ' Returns the first person flagged as owner, so any later owners are ignored.
        For Each oPerson In mPeople
            If oPerson.Owner = True Then
                Return oPerson.ID
            End If
        Next

        Return -1
    End Function

    Public Function OnlineRentalID() As Integer
        'Finds the hire shop
        Dim oPerson As Person

        For Each oPerson In mPeople
            ' Matches the full Name, which is Surname, a comma and a space, then Forenames. Only
            ' surname "Online" with forenames "Rental" qualifies.
            If oPerson.Name = "Online, Rental" Then
                Return oPerson.ID
            End If
        Next

        Return -1
    End Function


#End Region

End Class
