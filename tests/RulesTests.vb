''' <summary>
''' The rules the jobs rest on.
''' </summary>
Public Class RulesTests
    Implements IDisposable

    ''' <summary>
    ''' No form is shown in these tests, so Dispose only deletes the file.
    ''' </summary>
    Private mFile As String = NewCatalogue()

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(mFile)
    End Sub

    <Fact>
    Public Sub CatalogueKeepsItsNextIdsAndSavesOnlyWhenAsked()
        oXML.AddDVD("Alien")
        oXML.AddDVD("Brazil")
        oXML.AddDVD("Casablanca")
        oXML.DeleteDVD(1)
        ' Reloading from the file shows that the next IDs are stored in it, not only kept in
        ' memory.
        oXML.LoadXML(mFile)
        oXML.AddPerson("Neo", "Anderson")
        oXML.AddPerson("Pal", "Friend")
        oXML.DeletePerson(1)
        oXML.LoadXML(mFile)
        ' A deleted ID is not handed out again after a reload.
        Assert.Equal(4, oXML.NextDVDID)
        ' Three DVDs took IDs 1 to 3 and two people took 1 and 2, giving next IDs 4 and 3;
        ' categories stay at 20 after the 19 defaults.
        Assert.Equal(3, oXML.NextPersonID)
        Assert.Equal(20, oXML.NextCategoryID)

        Dim sBefore As String = File.ReadAllText(mFile)
        oXML.AddDVD("Dune", bSave:=False)
        oXML.EditDVD(99, "Nobody")
        ' With bSave set to False, Dune is added in memory only, and editing ID 99, which does not
        ' exist, is expected to write nothing; the file changes only on Save.
        Assert.Equal(sBefore, File.ReadAllText(mFile))
        oXML.Save()
        Assert.Contains("<Name>Dune</Name>", File.ReadAllText(mFile))
    End Sub

    <Fact>
    Public Sub FilterCodesPickModeAndId()
        ' The filters are checked against the shared oPeople, with person 1 as owner.
        oPeople = New People
        oPeople.Add(New Person(1, "Me", "Owner") With {.Owner = True})
        Dim lst As New AdvancedList
        For Each d As DVD In {New DVD With {.Name = "Alien", .Owner = 1, .Borrower = 5},
                              New DVD With {.Name = "Brazil", .Owner = 5, .Category = 3},
                              New DVD With {.Name = "Casablanca", .Category = 3}}
            lst.AddDVD(d, False)
        Next

        lst.Filter = 205
        Assert.Equal(5, lst.Filter)
        Assert.Equal({"Alien"}, Names(lst))
        lst.Filter = 105
        ' Going by the data, the hundreds pick the field and the rest the ID: 205 lists Alien,
        ' borrowed by 5, and 105 lists Brazil, owned by 5.
        Assert.Equal({"Brazil"}, Names(lst))
        lst.Filter = 303
        Assert.Equal({"Brazil", "Casablanca"}, Names(lst))
        lst.Filter = 300
        ' 303 lists the two DVDs of category 3, and 300 is expected to list all three.
        Assert.Equal(3, lst.Items.Count)
        ' 9 to 99 reapply the mode in force.
        lst.Filter = 1
        lst.Filter = 9
        ' Filter 1 lists only Alien, owned by person 1, and 9 leaves it that way.
        Assert.Equal(1, lst.Filter)
        Assert.Equal({"Alien"}, Names(lst))
    End Sub

    <Fact>
    Public Sub PeopleFindTheOwnerAndTheOnlineRental()
        Dim oList As New People
        Assert.Equal(-1, oList.OwnerID)
        ' A list with no owner or online rental reports both as -1.
        Assert.Equal(-1, oList.OnlineRentalID)
        oList.Add(New Person(4, "Rental", "Online"))
        oList.Add(New Person(7, "Me", "Owner") With {.Owner = True})
        oList.Add(New Person(8, "Also", "Owner") With {.Owner = True})
        ' The first owner added, 7, is expected even though 8 is also an owner.
        Assert.Equal(7, oList.OwnerID)
        Assert.Equal(4, oList.OnlineRentalID)
    End Sub

    <Fact>
    Public Sub IconFollowsOwnerThenBorrower()
        Dim d As New DVD
        ' No owner and no borrower gives no icon, -1.
        Assert.Equal(-1, d.IconIndex)
        d.Owner = 1
        Assert.Equal(0, d.IconIndex)
        d.Owner = 2
        Assert.Equal(3, d.IconIndex)
        d.Borrower = 1
        ' Once a borrower is set, it decides the icon over owner 2: borrower 1 gives icon 1, and
        ' borrower 5 gives icon 2.
        Assert.Equal(1, d.IconIndex)
        d.Borrower = 5
        Assert.Equal(2, d.IconIndex)
        d.Owner = 0
        d.Borrower = 0
        Assert.Equal(-1, d.IconIndex)
    End Sub

    <Fact>
    Public Sub SplashLoadsTheFirstTenDVDsOnly()
        For i As Integer = 1 To 12
            ' Only the twelfth add saves, which writes all twelve at once; the names are padded so
            ' that DVD 10 follows DVD 09.
            oXML.AddDVD("DVD " & i.ToString("00"), bSave:=(i = 12))
        Next
        oXML.LoadXML(mFile)
        Call New Splash().ShowDialog()
        ' The Splash fills oDVDs from oXML; under the demo cap only DVD 01 to DVD 10 are expected,
        ' so item 9 is DVD 10.
        Assert.Equal(10, oDVDs.Count)
        Assert.Equal("DVD 10", oDVDs.Item(9).Name)
        Assert.Equal(19, oCategories.Count)
    End Sub

    <Fact>
    Public Sub RegistryReturnsZeroOnSuccessOnly()
        Dim sValue As String = "unchanged"
        Dim iValue As Integer = 5
        ' A failed read returns non-zero and leaves the ByRef value as seeded.
        Assert.NotEqual(0, Registry.GetStringValue("DVD Listing Test", "Missing", sValue))
        Assert.Equal("unchanged", sValue)
        Assert.Equal(0, Registry.CreateKey("DVD Listing Test"))
        Assert.Equal(0, Registry.CreateValueString("DVD Listing Test", "Name", "Value"))
        Assert.Equal(0, Registry.GetStringValue("DVD Listing Test", "Name", sValue))
        Assert.Equal("Value", sValue)
        ' The HKEY_LOCAL_MACHINE read fails the same way for a missing value and leaves iValue at
        ' 5.
        Assert.NotEqual(0, Registry.GetDWORDValueLM("DVD Listing Test", "Missing", iValue))
        Assert.Equal(5, iValue)
    End Sub

End Class
