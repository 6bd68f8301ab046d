''' <summary>
''' One test a job, each through frmListing as the program starts it.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own instance and so its own temporary catalogue; NewCatalogue also leaves
    ''' that file open in the shared oXML, so a test can seed DVDs and people before the form
    ''' starts.
    ''' </summary>
    Private mFile As String = NewCatalogue()
    Private mForm As frmListing

    ''' <summary>
    ''' The search letter and clipboard are module-wide, so a value left by an earlier test would
    ''' carry into this one; both are cleared before each test.
    ''' </summary>
    Public Sub New()
        sSearchLetter = ""
        mClipboard = ""
    End Sub

    ''' <summary>
    ''' The form is disposed before its file is deleted. Any exception recorded through
    ''' Application.ThreadException then fails the test, and the list is copied and cleared first so
    ''' that a failure here does not carry errors into the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If mForm IsNot Nothing Then mForm.Dispose()
        File.Delete(mFile)
        Dim oErrors() As Exception = Errors.ToArray()
        Errors.Clear()
        Assert.Empty(oErrors)
    End Sub

    <Fact>
    Public Sub AddDVDSavesItAndShowsItSelected()
        ' Seeds person 1 as an owner, so that picking index 1 in the owner box gives the new DVD
        ' owner 1, as asserted below.
        oXML.AddPerson("Neo", "Anderson", True)
        ' The region is stored as the text R2, and the dialog is expected to open with region
        ' index 2 selected.
        Registry.CreateValueString("DVD Listing 2", "DefaultRegion", "R2")
        mForm = StartListing(mFile)
        Dim bEnabledBeforeName As Boolean, iRegion As Integer, sBorrowedAfterClear As String = Nothing
        ' OnDialog is set up before the menu click because the dialog shows during that click. The
        ' handler runs on an idle tick while the dialog is visible, and the assertions after the
        ' click read what it captured.
        OnDialog(Of frmAddDVD)(Sub(d)
                                   ' This is read before any name is typed, because Save is
                                   ' expected to stay disabled while the name is empty.
                                   bEnabledBeforeName = d.tbrSave.Enabled
                                   iRegion = d.cboRegion.SelectedIndex
                                   d.txtDVDName.Text = "Alien"
                                   d.cboOwner.SelectedIndex = 1
                                   Dim dtp = d.tabGeneral.Controls.OfType(Of DateTimePickerControl.DateTimePicker)().First()
                                   ' A borrower is picked, a date is set, and then the borrower is
                                   ' reset to index 0; the date text read afterwards is expected
                                   ' to be empty, so clearing the borrower also clears the date.
                                   d.cboBorrower.SelectedIndex = 1
                                   dtp.Text = "01/02/2026"
                                   d.cboBorrower.SelectedIndex = 0
                                   sBorrowedAfterClear = dtp.Text
                                   ' Presses Save through the toolbar's OnButtonClick, as a tap on
                                   ' the button would.
                                   ClickButton(d.tbrAddDVD, d.tbrSave)
                               End Sub)

        mForm.mnuDVDAdd.PerformClick()

        Assert.False(bEnabledBeforeName)
        Assert.Equal(2, iRegion)
        Assert.Equal("", sBorrowedAfterClear)
        ' The new DVD is expected to be the only item and to be selected, with owner 1 and
        ' borrower 0 after the reset.
        Dim lst As AdvancedList = List(mForm)
        Assert.Equal({"Alien"}, Names(lst))
        Assert.Equal(1, lst.SelectedItem.Owner)
        Assert.Equal(0, lst.SelectedItem.Borrower)
        ' The first DVD of a catalogue paints without reading a row before the first.
        Fire(lst, "OnPaint", New PaintEventArgs(Graphics.FromImage(New Bitmap(240, 240)), lst.ClientRectangle))
        ' The DVD is expected in the file on disk, not only in the list.
        Assert.Contains("<Name>Alien</Name>", File.ReadAllText(mFile))
    End Sub

    <Fact>
    Public Sub EditDVDSavesItAndReselectsItInNameOrder()
        oXML.AddDVD("Alien")
        oXML.AddDVD("Heat")
        mForm = StartListing(mFile)
        Dim lst As AdvancedList = List(mForm)
        ' Edit is expected to stay disabled until a row is selected.
        Assert.False(mForm.mnuDVDEdit.Enabled)
        lst.SelectedIndex = 0
        Assert.True(mForm.mnuDVDEdit.Enabled)
        Dim sShown As String = Nothing
        OnDialog(Of frmAddDVD)(Sub(d)
                                   sShown = d.txtDVDName.Text
                                   d.txtDVDName.Text = "Zulu"
                                   ClickButton(d.tbrAddDVD, d.tbrSave)
                               End Sub)

        mForm.mnuDVDEdit.PerformClick()

        Assert.Equal("Alien", sShown)
        ' Alien at index 0 became Zulu, which sorts after Heat, and the selection is expected to
        ' follow it to index 1.
        Assert.Equal({"Heat", "Zulu"}, Names(lst))
        Assert.Equal("Zulu", lst.SelectedItem.Name)
        ' The old name must be gone from the file, so the edit replaced the DVD rather than adding
        ' a second one.
        Assert.DoesNotContain("Alien", File.ReadAllText(mFile))
    End Sub

    <Fact>
    Public Sub DeleteDVDAfterYesLeavesFileAndList()
        oXML.AddDVD("Alien")
        oXML.AddDVD("Heat")
        mForm = StartListing(mFile)
        Dim lst As AdvancedList = List(mForm)
        lst.SelectedIndex = 0

        ' What the Delete command does once "Are you sure?" is answered Yes.
        oXML.DeleteDVD(lst.SelectedItem.ID, True)
        ' Removing the selected row is expected to leave nothing selected (index -1) and to turn
        ' off the Edit button.
        lst.RemoveDVD(lst.SelectedItem)

        Assert.Equal({"Heat"}, Names(lst))
        Assert.Equal(-1, lst.SelectedIndex)
        Assert.False(mForm.tbbEditDVD.Enabled)
        Assert.DoesNotContain("Alien", File.ReadAllText(mFile))
    End Sub

    <Fact>
    Public Sub ListSelectsByTapAndByUpAndDown()
        oXML.AddPerson("Neo", "Anderson", True)
        oXML.AddDVD("Alien", 1)
        oXML.AddDVD("Dune")
        oXML.AddDVD("Heat")
        mForm = StartListing(mFile)
        Dim lst As AdvancedList = List(mForm)

        ' The list is expected to share the form's context menu.
        Assert.Same(mForm.cmuList, lst.ContextMenu)
        ' A y of one row height plus 2 falls just inside the second row, which is Dune at index 1.
        Tap(lst, 40, lst.ListItemHeight + 2)
        Assert.Equal("Dune", lst.SelectedItem.Name)
        Assert.True(mForm.tbbEditDVD.Enabled)
        ' Raising the menu's Popup while a row is selected is expected to enable its Edit item.
        Fire(mForm.cmuList, "OnPopup", EventArgs.Empty)
        Assert.True(mForm.cmuListEdit.Enabled)
        ' IsInputKey must return True for Down, or Windows Forms would use the arrow key to move
        ' focus instead of passing it to OnKeyDown.
        Assert.True(CBool(Fire(lst, "IsInputKey", Keys.Down)))
        Fire(lst, "OnKeyDown", New KeyEventArgs(Keys.Down))
        Fire(lst, "OnKeyDown", New KeyEventArgs(Keys.Down))
        ' From Dune at index 1, the first Down reaches 2, the last row, and the second Down is
        ' expected to stop there.
        Assert.Equal(2, lst.SelectedIndex)
        Fire(lst, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Fire(lst, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Fire(lst, "OnKeyDown", New KeyEventArgs(Keys.Up))
        ' Three Ups from index 2 stop at 0, the first row.
        Assert.Equal(0, lst.SelectedIndex)
        ' Down from a selection scrolled out of view moves one row.
        lst.VScrollBar.Value = 2
        ' The selection is 0 while the view starts at row 2, so Down counts from the selection and
        ' gives 1, not a row in view.
        Fire(lst, "OnKeyDown", New KeyEventArgs(Keys.Down))
        Assert.Equal(1, lst.SelectedIndex)
        ' The last row selected keeps the whole short list in view.
        lst.SelectedIndex = 2
        lst.Refresh()
        Assert.Equal(0, lst.VScrollBar.Value)
    End Sub

    <Fact>
    Public Sub FiltersShowOwnedBorrowedLoanedAndByPersonOrCategory()
        oXML.AddPerson("Me", "Owner", True)
        oXML.AddPerson("Pal", "Friend")
        oXML.AddDVD("Alien", 1)
        oXML.AddDVD("Brazil", 1, 2)
        oXML.AddDVD("Casablanca", 2, 1)
        oXML.AddDVD("Dune", 0, 0, 3)
        ' Six extras bring the catalogue to ten DVDs, the most the demo keeps, so all ten are
        ' expected when the filter is cleared.
        For i As Integer = 1 To 6
            oXML.AddDVD("Extra " & i)
        Next
        mForm = StartListing(mFile)
        Dim lst As AdvancedList = List(mForm)
        Dim oPal As Person = oPeople.Person(2)

        ' Going by the seeded data, mode 1 lists what person 1 owns (Alien, Brazil), mode 2 what
        ' person 1 borrowed (Casablanca), and mode 3 what person 1 owns and has lent out (Brazil).
        mForm.cboFilter.SelectedIndex = 1
        Assert.Equal({"Alien", "Brazil"}, Names(lst))
        mForm.cboFilter.SelectedIndex = 2
        Assert.Equal({"Casablanca"}, Names(lst))
        mForm.cboFilter.SelectedIndex = 3
        Assert.Equal({"Brazil"}, Names(lst))
        mForm.cboFilter.SelectedIndex = 4
        ' The person is chosen after the mode. With Pal chosen, mode 4 lists Casablanca, which Pal
        ' owns, and mode 5 lists Brazil, which Pal borrowed.
        mForm.cboOwners.SelectedItem = oPal
        Assert.Equal({"Casablanca"}, Names(lst))
        mForm.cboFilter.SelectedIndex = 5
        mForm.cboOwners.SelectedItem = oPal
        Assert.Equal({"Brazil"}, Names(lst))
        mForm.cboFilter.SelectedIndex = 6
        ' Mode 6 filters by the chosen category, 3, which only Dune has.
        mForm.cboCategories.SelectedItem = oCategories.Category(3)
        Assert.Equal({"Dune"}, Names(lst))
        mForm.cboFilter.SelectedIndex = 0
        Assert.Equal(10, lst.Items.Count)

        ' A remembered filter is applied again at the next start.
        Registry.CreateValueString("DVD Listing 2", "RememberLastFilter", "1")
        mForm.Dispose()
        ' Start is used here, not StartListing, because StartListing would write
        ' RememberLastFilter back to No over the 1 just stored.
        mForm = Start()
        Assert.Equal(1, mForm.cboFilter.SelectedIndex)
        Assert.Equal({"Alien", "Brazil"}, Names(List(mForm)))
    End Sub

    <Fact>
    Public Sub SearchBarCyclesThreeLettersAButtonInPortrait()
        For Each sName As String In {"Alien", "Brazil", "Dune", "Heat"}
            oXML.AddDVD(sName)
        Next
        mForm = StartListing(mFile)
        Dim lst As AdvancedList = List(mForm)
        Dim sbr As SearchBar = mForm.tabDVD.Controls.OfType(Of SearchBar)().First()
        ' The button positions tapped below belong to the portrait layout, so the test first
        ' checks that the form came up in portrait.
        Assert.True(mPortrait)

        ' The second button holds c, d and e.
        Tap(sbr, 40, 5)
        Assert.Equal("Dune", lst.SelectedItem.Name)
        ' The first tap was c, which no name starts with, so the next name, Dune, was taken. This
        ' second tap is d, which gives Dune again, and the third, e, moves on to Heat.
        Tap(sbr, 40, 5)
        Assert.Equal("Dune", lst.SelectedItem.Name)
        Tap(sbr, 40, 5)
        Assert.Equal("Heat", lst.SelectedItem.Name)
        ' No DVD at or after x: the last one is selected.
        Tap(sbr, 220, 5)
        Assert.Equal("Heat", lst.SelectedItem.Name)
    End Sub

    <Fact>
    Public Sub PeopleTabAddsEditsMovesTheOwnerAndUsesTheClipboard()
        mForm = StartListing(mFile)
        mForm.TabControl1.SelectedIndex = 1
        ' Save starts disabled on the empty People tab and is expected to be on once the names are
        ' filled in.
        Assert.False(mForm.tbbSave.Enabled)
        mForm.txtForenames.Text = "Neo"
        mForm.txtSurname.Text = "Anderson"
        mForm.chkOwner.Checked = True
        Assert.True(mForm.tbbSave.Enabled)
        ClickButton(mForm.tbrMenu, mForm.tbbSave)
        mForm.txtForenames.Text = "Trinity"
        mForm.txtSurname.Text = "Smith"
        ' Trinity is also marked as owner. Only one owner is expected afterwards: she becomes
        ' owner ID 2, and Neo loses the flag both in memory and in the file.
        mForm.chkOwner.Checked = True
        ClickButton(mForm.tbrMenu, mForm.tbbSave)

        Assert.Equal(2, oPeople.OwnerID)
        Assert.False(oPeople.Person(1).Owner)
        Assert.Contains("<Owner>false</Owner>", File.ReadAllText(mFile))

        ' Edit Neo: copy his forenames into the surname box through the box menu.
        mForm.cboPeople.SelectedItem = oPeople.Person(1)
        ' Copy and Paste act on the box that last got focus, so each is preceded by that box's
        ' OnGotFocus; the copied text is expected in mClipboard.
        Fire(mForm.txtForenames, "OnGotFocus", EventArgs.Empty)
        mForm.cmuEditCopy.PerformClick()
        Fire(mForm.txtSurname, "OnGotFocus", EventArgs.Empty)
        mForm.cmuEditPaste.PerformClick()
        ClickButton(mForm.tbrMenu, mForm.tbbSave)

        Assert.Equal("Neo", mClipboard)
        ' Name reads as surname, comma, forenames, so Neo, Neo shows that the surname took the
        ' pasted forenames.
        Assert.Equal("Neo, Neo", oPeople.Person(1).Name)
        Assert.Contains("<Surname>Neo</Surname>", File.ReadAllText(mFile))
    End Sub

    <Fact>
    Public Sub CategoriesTabAddsAndEdits()
        mForm = StartListing(mFile)
        mForm.TabControl1.SelectedIndex = 2
        mForm.txtCategoryDescription.Text = "DVD Rip"
        ClickButton(mForm.tbrMenu, mForm.tbbSave)
        ' A new catalogue holds 19 categories with next ID 20, so the first category added gets ID
        ' 20.
        Assert.Equal("DVD Rip", oCategories.Category(20).Description)

        mForm.cboCategory.SelectedItem = oCategories.Category(20)
        mForm.txtCategoryDescription.Text = "Rips"
        ClickButton(mForm.tbrMenu, mForm.tbbSave)

        Assert.Equal("Rips", oCategories.Category(20).Description)
        ' The filter's category box is expected to still hold the edited category.
        Assert.Contains(oCategories.Category(20), mForm.cboCategories.Items.Cast(Of Object)())
        Assert.Contains("<Description>Rips</Description>", File.ReadAllText(mFile))
    End Sub

    <Fact>
    Public Sub FileMenuShowsTheDemoAboutAndOpensAnotherCatalogue()
        oXML.AddDVD("Heat")
        ' The copy holds only Heat, because it is taken before Heat (DVD 1) is deleted and Alien
        ' is added, so the two files differ.
        Dim sOther As String = mFile & ".DVX"
        File.Copy(mFile, sOther)
        oXML.DeleteDVD(1)
        oXML.AddPerson("Me", "Owner", True)
        oXML.AddDVD("Alien", 1, 0, 3)
        mForm = StartListing(mFile)
        Dim sType As String = Nothing
        OnDialog(Of frmAbout)(Sub(d)
                                  sType = d.lblType.Text
                                  d.Close()
                              End Sub)
        ' bDemo is True, so the About box is expected to say Demo Version.
        mForm.mnuFileAbout.PerformClick()
        Assert.Equal("Demo Version", sType)

        ' Open Database with a DVD of a category selected and a filter on.
        Dim lst As AdvancedList = List(mForm)
        mForm.cboFilter.SelectedIndex = 1
        lst.SelectedIndex = 0
        ' The file dialog is answered with the other path and Open; this must be set up before the
        ' menu click that shows the dialog.
        OnFileDialog(sOther, "Open")
        mForm.mnuFileOpenDatabase.PerformClick()
        File.Delete(sOther)

        Assert.Equal(-1, lst.SelectedIndex)
        Assert.False(mForm.tbbEditDVD.Enabled)
        ' The filter is cleared so the list shows the opened catalogue whole, which is only Heat.
        mForm.cboFilter.SelectedIndex = 0
        Assert.Equal({"Heat"}, Names(lst))

        ' Create Database over an existing catalogue opens it.
        OnFileDialog(mFile, "Save")
        ' mFile still holds Alien, and creating over it is expected to open it rather than empty
        ' it; the overwrite question is answered OK.
        mForm.mnuFileCreateDatabase.PerformClick()
        Assert.True(oXML.Open)
        Assert.Equal({"Alien"}, Names(lst))
    End Sub

    <Fact>
    Public Sub SetupChoicesAreCheckedSavedAndReadBackAtTheNextStart()
        mForm = StartListing(mFile)
        mForm.mnuSettingsTextSizeLarge.PerformClick()
        mForm.mnuSettingsRegionR3.PerformClick()
        mForm.mnuSettingsRememberNo.PerformClick()
        ' The Large text size gives the list a 12-point font, and R3 sets iDefaultRegion to 3 at
        ' once.
        Assert.Equal(12, List(mForm).Font.Size)
        Assert.Equal(3, iDefaultRegion)
        mForm.Dispose()
        ' This is reset so that the 3 read after the restart must come from the stored setting,
        ' not from memory.
        iDefaultRegion = 0

        ' Start leaves the registry as the menus left it, so each check below reads what the first
        ' form saved.
        mForm = Start()

        Assert.False(oXML.Open)
        Assert.True(mForm.mnuSettingsTextSizeLarge.Checked)
        Assert.True(mForm.mnuSettingsRegionR3.Checked)
        Assert.True(mForm.mnuSettingsRememberNo.Checked)
        Assert.Equal(3, iDefaultRegion)
    End Sub

    <Fact>
    Public Sub PortraitLayoutShortensTheTabForTheKeyboard()
        mForm = StartListing(mFile)
        Assert.Equal(New Rectangle(2, 44, 236, 201), List(mForm).Bounds)
        mForm.TabControl1.SelectedIndex = 1
        Fire(mForm.txtSurname, "OnGotFocus", EventArgs.Empty)
        ' Focus in a text box is expected to shrink the tab by 80 pixels, from 269 to 189, to
        ' leave room for the keyboard; losing focus gives the pixels back.
        Assert.Equal(189, mForm.TabControl1.Height)
        Fire(mForm.txtSurname, "OnLostFocus", EventArgs.Empty)
        Assert.Equal(269, mForm.TabControl1.Height)
    End Sub

End Class
