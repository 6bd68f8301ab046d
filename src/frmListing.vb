' Runs the main screen of a DVD catalogue on a Windows CE device. The first tab holds a filtered,
' sorted DVD list and a letter search bar; two further tabs edit the people and categories that
' DVDs refer to by ID. frmListing_Load builds the toolbar and the list control, then OpenDatabase
' reads the saved settings from the registry and opens or creates the catalogue. RefreshPeople,
' RefreshCategories and RefreshDVDs then copy the shared collections oPeople, oCategories and
' oDVDs into the combo boxes and lstDVDs. Each add, edit or delete is written through oXML first
' and then applied to the in-memory collection and the list, so the two stay in step. Resize picks
' one of six fixed layouts from the screen size, and the search bar and input-panel handlers read
' the mPortrait flag that layout sets.
Imports System.IO
Imports Microsoft.WindowsCE.Forms
Imports System.Reflection

Public Class frmListing
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Entry point of the program: it runs the message loop with a new frmListing as the main form,
    ''' so closing this form or calling Application.Exit ends the application.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(New frmListing)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Holds the name of the text box that last got focus, as text. The edit context menu reads it
    ''' to decide which box Cut, Copy, Paste and Delete act on. LostFocus never clears it, so it
    ''' still names the last box focused when the menu pops up.
    ''' </summary>
    Dim mClipboardFocus As String = ""
    ''' <summary>
    ''' True while cboPeople shows a real person (an index above 0). cmdSave_Click then edits that
    ''' person instead of adding a new one, and the person Delete buttons are enabled from it.
    ''' </summary>
    Dim bPersonSelected As Boolean = False
    ''' <summary>
    ''' True while cboCategory shows a real category (an index above 0). It steers
    ''' cmdSaveCategory_Click between edit and add, and cmdDeleteCategory_Click only acts when it is
    ''' set.
    ''' </summary>
    Dim bCategorySelected As Boolean = False
    ''' <summary>
    ''' Holds either "No" or a filter number as text. OpenDatabase reads it from the registry, and
    ''' frmListing_Load turns it into a cboFilter index with CInt.
    ''' </summary>
    Dim sRememberLastFilter As String = "No"
    Dim dsDVDs As System.Data.DataSet
    ''' <summary>
    ''' Created in code in frmListing_Load rather than by the designer, so it is Nothing until then.
    ''' The layout methods and SettingsTextSize check it for Nothing before using it.
    ''' </summary>
    Private WithEvents lstDVDs As AdvancedList
    ''' <summary>
    ''' Also created in frmListing_Load. Its ButtonClicked event passes the index of the pressed
    ''' letter button to sbrSearch_ButtonClicked.
    ''' </summary>
    Private WithEvents sbrSearch As SearchBar
    ''' <summary>
    ''' Set True only at the very end of frmListing_Load. Until then,
    ''' TabControl1_SelectedIndexChanged ignores tab changes, so the toolbar is not switched while
    ''' the form is being built.
    ''' </summary>
    Private bLoaded As Boolean = False
    Private sLastScreenSet As String = ""

    ''' <summary>
    ''' The startup order matters. lstDVDs is created before OpenDatabase, so the text size and
    ''' remembered filter that OpenDatabase applies reach the list. People and categories are
    ''' refreshed before the DVDs are loaded into it.
    ''' </summary>
    Private Sub frmListing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Check the registry value of the ATI "DisableDeviceBitmap" key - if it is set to 0 then tell the user its been
        'changed - this procedures against the odd crash on Pocket AC systems
        Dim iReturn As Short
        ' Filled by the registry read below only when that read succeeds.
        Dim iDisableDeviceBitmap As Integer

        ' GetDWORDValueLM returns 0 when it finds the value under the graphics-driver key, and
        ' only then copies the value into iDisableDeviceBitmap.
        iReturn = Registry.GetDWORDValueLM("System\GDI\Drivers\ATI", "DisableDeviceBitmap", iDisableDeviceBitmap)

        ' When the value is missing, iReturn is non-zero and nothing changes. Only a value that
        ' exists and equals 0 is rewritten as 1; the user is then told to soft-reset, and the
        ' application is asked to exit.
        If iReturn = 0 Then
            'Key Exists
            If iDisableDeviceBitmap = 0 Then
                'Not been set yet
                iReturn = Registry.CreateValueDWORDLM("System\GDI\Drivers\ATI", _
                                                        "DisableDeviceBitmap", "1")
                MsgBox("An ATI Driver settings has been changed for better performance, please perform a Soft-reset and then re-load this application.")
                Application.Exit()
            End If
        End If

        'Check Screen Size - set the tool and status bars accordingly
        If CheckVGA() Then
            'VGA
            imlToolbar.Images.Add(GetIcon("dvd_new_32"))
            imlToolbar.Images.Add(GetIcon("dvd_edit_32"))
            imlToolbar.Images.Add(GetIcon("dvd_delete_32"))
            imlToolbar.Images.Add(GetIcon("exit_32"))
            imlToolbar.Images.Add(GetIcon("dvd_open_32"))
            imlToolbar.Images.Add(GetIcon("save_dvd"))
            imlToolbar.Images.Add(GetIcon("dvd_delete"))
            ' The VGA branch adds seven 32-pixel icons and the QVGA branch seven 16-pixel ones, in
            ' the same order. Image indexes 0 to 6 therefore mean the same command on both screen
            ' types, and ImageSize is set to match the icon size.
            imlToolbar.ImageSize = New Size(32, 32)
        Else
            'QVGA
            imlToolbar.Images.Add(GetIcon("DVDNew"))
            imlToolbar.Images.Add(GetIcon("DVDEdit"))
            imlToolbar.Images.Add(GetIcon("DVDDelete"))
            imlToolbar.Images.Add(GetIcon("Exit"))
            imlToolbar.Images.Add(GetIcon("DVDOpen"))
            imlToolbar.Images.Add(GetIcon("Save"))
            imlToolbar.Images.Add(GetIcon("Delete"))
            imlToolbar.ImageSize = New Size(16, 16)
        End If

        tbrMenu.ImageList = imlToolbar
        ' These ImageIndex values are also the command codes that tbrMenu_ButtonClick switches on,
        ' so the image order above and these numbers must change together. The separators get no
        ' image.
        tbbSave.ImageIndex = 5
        tbbDelete.ImageIndex = 6
        tbbOpenDatabase.ImageIndex = 4
        tbbAddDVD.ImageIndex = 0
        tbbEditDVD.ImageIndex = 1
        tbbDeleteDVD.ImageIndex = 2
        tbbExit.ImageIndex = 3

        ' The sound is built from a WAV stream embedded in the assembly under the manifest name
        ' shown. GetManifestResourceStream returns Nothing when no resource has that exact name.
        modCommon.oSound = New Sound(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("DVDListing3.Default.wav"))
        ' oXML must exist before OpenDatabase runs, because OpenDatabase returns oXML.Open as its
        ' result.
        modCommon.oXML = New cXML

        ' The caption comes from modCommon.mCaption. The form blanks it around its dialogs and
        ' restores it from the same value.
        Me.Text = mCaption

        'Setup our DVD Database
        oDVDDB = New DVDDB

        'Set up our List of people
        modCommon.oPeople = New People

        'Create our Listview and settings up its property!
        lstDVDs = New AdvancedList
        ' The list is attached to the DVD tab but kept hidden while the catalogue loads. It is
        ' shown only after its People collection has been assigned below.
        With lstDVDs
            .Visible = False
            .Parent = tabDVD
            .Font = Me.Font
            .ContextMenu = cmuList
        End With

        'Show the flash screen
        If OpenDatabase() Then
            'Only show the Flash screen if we can successfully load the database!
            Dim oSplash As New Splash
            ' The caption is blanked while the modal splash is up and restored afterwards. Most
            ' ShowDialog calls in this form are wrapped the same way.
            Me.Text = ""
            oSplash.ShowDialog()
            Me.Text = mCaption
        End If

        'Populate the List of DVD's
        With lstDVDs
            ' Assigned here for the first load and assigned again by RefreshPeople once oPeople
            ' has been sorted.
            .People = oPeople
            .Visible = True
        End With

        'Setup the Search Bar
        sbrSearch = New SearchBar
        ' Load sets the search bar bounds itself because frmListing_Resize may already have run
        ' while sbrSearch was still Nothing. The four sizes match the layout methods: QVGA
        ' portrait 238 by 19, QVGA landscape 318 by 19, VGA portrait 478 by 38 and VGA landscape
        ' 638 by 38.
        With sbrSearch
            .Parent = tabDVD
            If Not CheckVGA() Then
                If mPortrait Then
                    .Bounds = New Rectangle(1, 1, 238, 19)
                Else
                    .Bounds = New Rectangle(1, 1, 318, 19)
                End If
            Else
                If mPortrait Then
                    .Bounds = New Rectangle(1, 1, 478, 38)
                Else
                    .Bounds = New Rectangle(1, 1, 638, 38)
                End If
            End If
        End With

        ' People and categories are loaded into their combo boxes before the DVDs are loaded into
        ' the list.
        RefreshPeople()
        RefreshCategories()

        RefreshDVDs()
        ' CheckEnabledStatus runs after RefreshDVDs, so the DVD buttons reflect both whether a
        ' catalogue opened and whether a DVD is selected.
        CheckEnabledStatus()

        ' Selecting an index raises cboFilter_SelectedIndexChanged, which passes 0 to 3 to
        ' lstDVDs.Filter. A remembered filter (a mode from 0 to 6) selects its own entry, so the
        ' filter that OpenDatabase applied stays.
        cboFilter.SelectedIndex = If(sRememberLastFilter = "No", 0, CInt(sRememberLastFilter)) 'Default to No Filter

        Me.Refresh() 'Need to refresh the form to stop the flashes of the listbox when initially scrolling

        ' From this point on, tab changes swap the toolbar buttons.
        bLoaded = True
    End Sub

    ''' <summary>
    ''' Reads five registry settings, then opens, creates or skips the catalogue, then applies the
    ''' settings, and returns oXML.Open so the caller knows whether a catalogue is loaded. With no
    ''' OpenOnStartup value, the run counts as the first: a new catalogue is created and bCreateNew
    ''' is set. With "Yes", the stored path is opened, or a new catalogue is created if the file no
    ''' longer exists. With any other value, nothing is opened.
    ''' </summary>
    Private Function OpenDatabase() As Boolean
        Dim iReturn As Short
        ' sString is shared by all five reads. Each result is used only when its own read returns
        ' 0, so a failed read never picks up the value left by the read before it.
        Dim sString As String = "Empty"
        Dim sDatabase As String = ""
        Dim bOpenOnStartup As Boolean = True
        Dim sDefaultRegion As String = "None"
        Dim bCreateNew As Boolean = False
        ' These defaults stand whenever the matching registry value is missing.
        Dim sTextSize As String = "Normal"

        'Need to check for the default database path and filename and open or create
        iReturn = Registry.GetStringValue("DVD Listing 2", "Database", sString)
        ' sDatabase stays empty when no path is stored. File.Exists then returns False, so an
        ' auto-open creates a new catalogue instead.
        If iReturn = 0 Then
            'Key Exists
            sDatabase = sString
        End If

        'Need to check if the datbase should be opened on startup or if we should
        ' create a new one!

        iReturn = Registry.GetStringValue("DVD Listing 2", "OpenOnStartup", sString)
        ' Only the exact text "Yes" turns auto-open on; "No" or any other text leaves the
        ' catalogue closed at startup.
        If iReturn = 0 Then
            'Key Exists
            bOpenOnStartup = IIf(sString = "Yes", True, False)
        Else
            'Key Doesn't exists - so first time loading the application,
            'set bCreateNew to True
            bCreateNew = True
        End If

        'Need to set the setting for the "Remember Last Category"
        iReturn = Registry.GetStringValue("DVD Listing 2", "RememberLastFilter", sString)
        ' A missing RememberLastFilter value keeps the field's default "No".
        If iReturn = 0 Then
            'Key Exists
            sRememberLastFilter = sString
            ' A stored "Yes" is turned into "No". What remains is either "No" or a filter number,
            ' which SettingsLastFilter and frmListing_Load pass to CInt.
            If sRememberLastFilter = "Yes" Then sRememberLastFilter = "No"
        End If

        'Check for the default region.
        iReturn = Registry.GetStringValue("DVD Listing 2", "DefaultRegion", sString)
        If iReturn = 0 Then
            'Key Exists
            sDefaultRegion = sString
        End If

        'Get the last set text size
        iReturn = Registry.GetStringValue("DVD Listing 2", "TextSize", sString)
        If iReturn = 0 Then
            'Key Exists
            sTextSize = sString
        End If

        ' bCreateNew is set only when OpenOnStartup is missing, and then a new catalogue is
        ' created whatever path is stored.
        If bCreateNew Then
            'If first time application has loaded, create a new database
            oDVDDB.Create()
        Else
            ' When auto-open is off, neither Open nor Create is called here. oXML.Open then
            ' decides what the caller sees.
            If bOpenOnStartup Then
                'if user has set for the database to be auto-opened, then open it

                'Need to check if the DVD Database exists
                If Not (File.Exists(sDatabase)) Then
                    'Create new Database
                    oDVDDB.Create()
                Else
                    'Open database
                    oDVDDB.Open(sDatabase)
                End If

            End If
        End If


        'Set the Text size
        SettingsTextSize(sTextSize, bCreateNew)

        'Set the "Remember last list and filters" for the settings
        SettingsRemember(bOpenOnStartup, Not (bOpenOnStartup), bCreateNew)
        ' bCreateNew also serves as each Settings call's bSave flag. On a first run, the defaults
        ' are written back to the registry: TextSize "Normal", OpenOnStartup "Yes",
        ' RememberLastFilter "No" and DefaultRegion "None". Later runs only apply what was read.
        ' SettingsRemember gets bOpenOnStartup and its opposite, so exactly one of its two menu
        ' items is ticked.
        SettingsLastFilter(sRememberLastFilter, bCreateNew)

        ' Sets iDefaultRegion from the stored text, for example "R3" gives 3; unknown text gives
        ' 0.
        SettingsRegion(sDefaultRegion, bCreateNew)

        ' The caller shows the splash only when this is True.
        Return oXML.Open
    End Function

    ''' <summary>
    ''' With a database open, Edit and Delete are only switched on here;
    ''' lstDVDs_SelectedIndexChanged switches them off when nothing is selected.
    ''' </summary>
    Private Sub CheckEnabledStatus()
        ' oXML.Open is the sign that a catalogue is loaded. Without one, Add, Edit and Delete are
        ' disabled on both the toolbar and the menu.
        If oXML.Open Then
            tbbAddDVD.Enabled = True

            mnuDVDAdd.Enabled = True

            ' SelectedIndex is -1 when nothing is selected. In that case, Edit and Delete keep
            ' whatever state they already had.
            If lstDVDs.SelectedIndex <> -1 Then
                'There is a current FileType selected, Enable the Edit and Delete buttons
                tbbEditDVD.Enabled = True
                tbbDeleteDVD.Enabled = True
                mnuDVDEdit.Enabled = True
                mnuDVDDelete.Enabled = True
            End If
        Else
            tbbAddDVD.Enabled = False
            tbbEditDVD.Enabled = False
            tbbDeleteDVD.Enabled = False

            mnuDVDAdd.Enabled = False
            mnuDVDEdit.Enabled = False
            mnuDVDDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens frmAddDVD in Add mode on a fresh DVD. If the dialog stored it, the DVD is added to the
    ''' list, the list is sorted and the new DVD is selected.
    ''' </summary>
    Private Sub mnuDVDAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDVDAdd.Click

        Dim oDVD As New DVD
        Dim oAddDVD As frmAddDVD

        ' Clearing sSearchLetter restarts the letter cycle used by DVDSearch. Each DVD and
        ' catalogue command in this form does the same.
        modCommon.sSearchLetter = ""

        ' The limit counts lstDVDs.Items. For example, with 10 items already listed in the demo
        ' build, the eleventh add is refused and the dialog never opens.
        If modCommon.bDemo And lstDVDs.Items.Count >= 10 Then
            MsgBox("Sorry, you can only add upto 10 DVD's with the Demo Version!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Demo Version")
        Else

            oAddDVD = New frmAddDVD
            With oAddDVD
                ' ScreenType is set before ShowDialog, because the dialog reads it to know it is
                ' adding rather than editing.
                .ScreenType = "Add"
                .DVD = oDVD
                Me.Text = ""
                oAddDVD.ShowDialog()
                Me.Text = modCommon.mCaption
            End With

            With oDVD
                ' An ID above 0 is taken as the sign that the dialog stored the DVD. Otherwise the
                ' list is left as it was.
                If .ID > 0 Then

                    'Added a DVD - Need to add the DVD in our list
                    With lstDVDs
                        ' The DVD is added, the items are sorted, and only then is it found again
                        ' by ID, since sorting can move it away from the position where it was
                        ' added.
                        .AddDVD(oAddDVD.DVD, True)

                        'Need to sort the Items using a comparser object!
                        .Items.Sort()
                    End With

                    'Need to select DVD based on the ID (this way removes the dupilication of listitems)
                    SelectDVDByID(oDVD.ID)
                End If
            End With
        End If

    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Opens frmAddDVD in Edit mode on the selected DVD. It relies on a DVD being selected, because
    ''' every route to this handler is enabled only while SelectedIndex is not -1.
    ''' </summary>
    Private Sub mnuDVDEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDVDEdit.Click

        Dim oAddDVD As New frmAddDVD
        modCommon.sSearchLetter = ""

        'Need to set the ScreenType and the DVD
        oAddDVD.DVD = lstDVDs.SelectedItem
        oAddDVD.ScreenType = "Edit"
        Me.Text = ""
        oAddDVD.ShowDialog()
        Me.Text = modCommon.mCaption

        'Need to refresh the listbox, but we need to sort the items again
        With lstDVDs
            ' The value 9 is the same one RefreshDVDs writes before sorting. The list is sorted
            ' again after the edit, and the edited DVD is reselected by its ID because its name
            ' may now sort to a different place.
            .Filter = 9

            .Items.Sort()
            SelectDVDByID(oAddDVD.DVD.ID)
        End With
    End Sub

    ''' <summary>
    ''' Dispatches on the pressed button's ImageIndex, which frmListing_Load set per button, rather
    ''' than on the button object. The codes 0 to 6 must stay in step with the image order.
    ''' </summary>
    Private Sub tbrMenu_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrMenu.ButtonClick
        Select Case e.Button.ImageIndex
            Case 0 'NEW
                mnuDVDAdd_Click(sender, e)

            Case 1 'EDIT
                mnuDVDEdit_Click(sender, e)

            Case 2 'DELETE
                mnuDVDDelete_Click(sender, e)

            Case 3 'Exit
                mnuFileExit_Click(sender, e)

            Case 4 'Open Database
                mnuFileOpenDatabase_Click(sender, e)

            Case 5 'Save 
                ' Save and Delete are visible only on tabs 1 and 2. Tab 1 means People, and any
                ' other index reaching here means Categories.
                If TabControl1.SelectedIndex = 1 Then
                    'People Tab
                    cmdSave_Click(sender, e)
                Else
                    'Categories Tab
                    cmdSaveCategory_Click(sender, e)
                End If

            Case 6 'Delete
                ' Uses the same tab test as Save, so Delete goes to the person or category handler
                ' of the tab being shown.
                If TabControl1.SelectedIndex = 1 Then
                    'People Tab
                    cmdDeletePerson_Click(sender, e)
                Else
                    'Categories Tab
                    cmdDeleteCategory_Click(sender, e)
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Deletes the selected DVD after a Yes/No question. The record is removed from the file before
    ''' it is removed from the list.
    ''' </summary>
    Private Sub mnuDVDDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDVDDelete.Click

        Dim ans As Integer

        modCommon.sSearchLetter = ""

        If Not (lstDVDs.SelectedItem Is Nothing) Then

            ' Any answer other than Yes leaves both the file and the list untouched.
            ans = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete?")

            If ans = MsgBoxResult.Yes Then

                'Delete from the file first
                oXML.DeleteDVD(lstDVDs.SelectedItem.ID, True)
                ' SelectedItem is still the deleted DVD at this point, so the same object that was
                ' removed from the file is removed from the list before it is redrawn.
                lstDVDs.RemoveDVD(lstDVDs.SelectedItem)
                lstDVDs.Refresh()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Create returns True when a catalogue was set up. The old DVDs are cleared, the splash loads
    ''' the new catalogue, and people, categories and DVDs are refreshed in that order.
    ''' </summary>
    Private Sub mnuFileCreateDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileCreateDatabase.Click
        modCommon.sSearchLetter = ""

        If oDVDDB.Create Then
            ' A catalogue that already exists is loaded, so the Splash fills the lists from the file,
            ' once the old DVDs are gone: their categories may be gone already.
            lstDVDs.ClearItems()
            Dim oSplash As New Splash
            oSplash.ShowDialog()
            RefreshPeople()
            RefreshCategories()
            RefreshDVDs()
        End If

        ' Runs whether or not Create succeeded, so the buttons always match oXML.Open afterwards.
        CheckEnabledStatus()
    End Sub

    ''' <summary>
    ''' Switches Edit and Delete off as well as on. Together with CheckEnabledStatus, this keeps the
    ''' toolbar and menu in step with the current selection.
    ''' </summary>
    Private Sub lstDVDs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDVDs.SelectedIndexChanged
        Dim bFlag As Boolean = False

        If Not (lstDVDs.SelectedIndex = -1) Then bFlag = True

        mnuDVDEdit.Enabled = bFlag
        mnuDVDDelete.Enabled = bFlag
        tbbEditDVD.Enabled = bFlag
        tbbDeleteDVD.Enabled = bFlag
    End Sub

    Private Sub cmuListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuListAdd.Click
        mnuDVDAdd_Click(sender, e)
    End Sub

    Private Sub cmuListEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuListEdit.Click
        mnuDVDEdit_Click(sender, e)
    End Sub

    Private Sub cmuListDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuListDelete.Click
        mnuDVDDelete_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The state is worked out each time the context menu opens, so it always matches the selection
    ''' at that moment.
    ''' </summary>
    Private Sub cmuList_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuList.Popup
        If lstDVDs.SelectedIndex = -1 Then
            cmuListEdit.Enabled = False
            cmuListDelete.Enabled = False
        Else
            cmuListEdit.Enabled = True
            cmuListDelete.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Selects the first DVD whose name starts with a character at or after sLetter, ignoring case.
    ''' The result depends on the list already being sorted by name. For example, with "Alien",
    ''' "Jaws" and "Psycho" and the letter "m", neither "A" nor "J" reaches "M", so "Psycho" is
    ''' selected.
    ''' </summary>
    Private Sub SelectDVD(ByVal sLetter As String)
        Dim oDVD As DVD, bFound As Boolean = False

        For Each oDVD In lstDVDs.Items
            ' Compares single characters as strings after ToUpper, so "m" and "M" give the same
            ' result.
            If oDVD.Name.Substring(0, 1).ToUpper >= sLetter.ToUpper Then
                lstDVDs.SelectedIndex = lstDVDs.Items.IndexOf(oDVD)
                lstDVDs.Refresh()
                bFound = True
                Exit For
            End If
        Next
        ' When every name sorts before the letter, the last DVD is selected instead. An empty list
        ' is left with no selection.
        If Not (bFound) Then
            If lstDVDs.Items.Count > 0 Then
                lstDVDs.SelectedIndex = lstDVDs.Items.Count - 1
            End If
        End If


    End Sub

    ''' <summary>
    ''' Scans the items in order for a DVD with the given ID. If none has it, the selection is left
    ''' as it was.
    ''' </summary>
    Private Sub SelectDVDByID(ByVal iID As Integer)

        Dim oDVD As DVD

        For Each oDVD In lstDVDs.Items
            If oDVD.ID = iID Then
                lstDVDs.SelectedIndex = lstDVDs.Items.IndexOf(oDVD)
                lstDVDs.Refresh()
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Rebuilds cboPeople and cboOwners from oPeople. Each starts with a blank entry at index 0,
    ''' which the selection handlers treat as "no person". Real people therefore sit from index 1,
    ''' which is where cmdSave_Click starts its scan.
    ''' </summary>
    Private Sub RefreshPeople()
        Dim iCounter As Integer

        'Refresh Combobox with list of people
        cboPeople.Items.Clear()
        cboPeople.Items.Add(" ")

        cboOwners.Items.Clear()
        cboOwners.Items.Add(" ")

        If Not (oPeople Is Nothing) Then
            ' Sorts oPeople itself, not a copy, so the combo boxes and anything else reading
            ' oPeople see the same order.
            oPeople.Sort()
            For iCounter = 0 To oPeople.Count - 1
                cboPeople.Items.Add(oPeople.Item(iCounter))
                cboOwners.Items.Add(oPeople.Item(iCounter))
            Next
        End If

        ' The list is handed oPeople again after the sort and after any add, edit or delete.
        lstDVDs.People = oPeople

    End Sub

    ''' <summary>
    ''' Rebuilds cboCategory and cboCategories from oCategories. Each has a blank entry at index 0,
    ''' so SelectedIndex 0 means "no category", and real categories start at index 1.
    ''' </summary>
    Private Sub RefreshCategories()
        Dim iCounter As Integer

        'Refresh Combobox with list of categories
        cboCategory.Items.Clear()
        cboCategory.Items.Add(" ")

        cboCategories.Items.Clear()
        cboCategories.Items.Add(" ")

        If Not (oCategories Is Nothing) Then
            ' Sorts oCategories in place before copying it into the combo boxes.
            oCategories.Sort()
            For iCounter = 0 To oCategories.Count - 1
                cboCategory.Items.Add(oCategories.Item(iCounter))
                cboCategories.Items.Add(oCategories.Item(iCounter))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Replaces the list contents with the DVDs waiting in oDVDs, then reapplies the filter and
    ''' sorts.
    ''' </summary>
    Private Sub RefreshDVDs()
        Dim iCounter As Integer


        lstDVDs.ClearItems()

        ' oDVDs is copied into the list with AddDVD(..., False) and then set to Nothing. A later
        ' call finds Nothing and leaves the list empty unless something has filled oDVDs again.
        If Not (oDVDs Is Nothing) Then
            For iCounter = 0 To oDVDs.Count - 1
                lstDVDs.AddDVD(oDVDs.Item(iCounter), False)
            Next

            'Need to clear the oDVDs Collection
            oDVDs = Nothing

        End If

        'Need to sort the items using a comparser object!
        With lstDVDs
            ' Reapplies the filter to the new DVDs and drops the old selection.
            .Filter = 9
            ' Sorting happens after every DVD has been added, so it is done once rather than for
            ' each item.
            .Items.Sort()
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Saves the person form. With no person selected, it adds a new person unless the name already
    ''' exists. With a person selected, it rewrites that person. In both cases, making someone owner
    ''' first clears the current owner in the file and in memory.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim bAlreadyExists As Boolean = False
        Dim iCounter As Integer
        Dim iOwner As Integer = 0 'Stores Owner ID
        Dim PreviousOwner As Person
        Dim currentPerson As Person

        ' Builds the name as trimmed surname, comma and space, then trimmed forenames. For
        ' example, surname " X " and forenames "Y" give "X, Y", which is compared with each
        ' Person.Name.
        Dim sName As String = Trim(txtSurname.Text) & ", " & Trim(txtForenames.Text)

        'Need to check if the person currently exists! Otherwise we loose the DVD
        For iCounter = 1 To cboPeople.Items.Count - 1
            ' Index 0 is the blank entry, so the scan starts at 1. It also remembers the last
            ' person flagged Owner; iOwner stays 0 when nobody is flagged.
            currentPerson = cboPeople.Items(iCounter)
            If currentPerson.Name = sName Then bAlreadyExists = True

            If currentPerson.Owner Then
                'This is the Owner
                iOwner = currentPerson.ID
                PreviousOwner = currentPerson
            End If
        Next

        If Not (bPersonSelected) Then

            ' The duplicate check applies only when adding. An edit may keep or change the name
            ' freely.
            If bAlreadyExists Then
                MsgBox("Sorry, that person already exists in the list.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Already Exists")
            Else

                ' Only one person can be the owner, so the previous owner is cleared in the file
                ' and in memory before the new person is written. PreviousOwner holds the last
                ' person flagged Owner that the loop above found.
                If chkOwner.Checked And iOwner > 0 Then
                    'Need to change the previous owner 
                    oXML.EditPerson(PreviousOwner.ID, PreviousOwner.Forenames, PreviousOwner.Surname, False, True)
                    PreviousOwner.Owner = False
                End If

                'write new record to file and Dataset
                oXML.AddPerson(txtForenames.Text, txtSurname.Text, chkOwner.Checked, True)
                ' The new person's ID is taken as NextPersonID - 1, which relies on AddPerson
                ' having moved NextPersonID past the ID it used. For example, if NextPersonID is 8
                ' after the add, the Person gets ID 7.
                currentPerson = New Person(oXML.NextPersonID - 1, txtForenames.Text, txtSurname.Text)
                currentPerson.Owner = chkOwner.Checked
                ' The in-memory list gets the same person, so RefreshPeople can show it without
                ' reading the file again.
                oPeople.Add(currentPerson)
                RefreshPeople()
                txtForenames.Text = ""
                txtSurname.Text = ""
                ' Selecting index 0 raises cboPeople_SelectedIndexChanged, which clears the form
                ' and the Owner box.
                cboPeople.SelectedIndex = 0
                bPersonSelected = False

            End If
        Else

            ' Editing rewrites the selected person under the ID it already has.
            currentPerson = cboPeople.SelectedItem
            ' The previous owner is cleared only when this person is being made owner now. When
            ' the flag is unchanged or is being removed, no other record is touched.
            If currentPerson.Owner <> chkOwner.Checked Then
                If chkOwner.Checked And iOwner > 0 Then
                    'Need to change the previous owner 
                    oXML.EditPerson(PreviousOwner.ID, PreviousOwner.Forenames, PreviousOwner.Surname, False, True)
                    PreviousOwner.Owner = False
                End If
            End If

            'Edit person
            oXML.EditPerson(currentPerson.ID, txtForenames.Text, txtSurname.Text, chkOwner.Checked, True)
            ' oPeople.Person looks the person up by ID, so the in-memory entry gets the same three
            ' values just written to the file.
            oPeople.Person(currentPerson.ID).Forenames = txtForenames.Text
            oPeople.Person(currentPerson.ID).Surname = txtSurname.Text
            oPeople.Person(currentPerson.ID).Owner = chkOwner.Checked
            RefreshPeople()
            ' Going back to index 0 leaves the form ready for a new entry and clears
            ' bPersonSelected through the selection handler.
            cboPeople.SelectedIndex = 0

        End If


    End Sub

    ''' <summary>
    ''' Save needs both names to be non-empty. For example, forenames "Ann" with an empty surname
    ''' leaves Save disabled. Delete follows bPersonSelected, whatever the text is.
    ''' </summary>
    Private Sub txtForenames_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtForenames.TextChanged
        cmdSave.Enabled = txtForenames.Text <> "" And txtSurname.Text <> ""
        cmdDeletePerson.Enabled = bPersonSelected
        tbbSave.Enabled = txtForenames.Text <> "" And txtSurname.Text <> ""
        tbbDelete.Enabled = bPersonSelected
    End Sub

    Private Sub cboPeople_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPeople.SelectedIndexChanged
        Dim oPerson As Person

        ' bPersonSelected is set before the text boxes change, because their TextChanged handlers
        ' read it to enable Delete.
        If cboPeople.SelectedIndex = 0 Then
            bPersonSelected = False
            txtForenames.Text = ""
            txtSurname.Text = ""
            chkOwner.Checked = False
        Else
            bPersonSelected = True

            ' Every item after index 0 is a Person added by RefreshPeople, so the assignment from
            ' SelectedItem holds.
            oPerson = cboPeople.SelectedItem
            txtForenames.Text = oPerson.Forenames
            txtSurname.Text = oPerson.Surname
            chkOwner.Checked = oPerson.Owner
        End If
    End Sub

    Private Sub txtSurname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSurname.TextChanged
        cmdSave.Enabled = txtForenames.Text <> "" And txtSurname.Text <> ""
        cmdDeletePerson.Enabled = bPersonSelected
        tbbSave.Enabled = txtForenames.Text <> "" And txtSurname.Text <> ""
        tbbDelete.Enabled = bPersonSelected
    End Sub

    ''' <summary>
    ''' OpenNew returns True only when another catalogue was opened. Only then are the list cleared,
    ''' the splash shown and the three collections refreshed.
    ''' </summary>
    Private Sub mnuFileOpenDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenDatabase.Click

        modCommon.sSearchLetter = ""

        If oDVDDB.OpenNew Then
            ' The old DVDs go before the Splash shows, since their categories are gone already.
            lstDVDs.ClearItems()

            'Show the flash screen
            Dim oSplash As New Splash
            Me.Text = ""
            oSplash.ShowDialog()
            Me.Text = modCommon.mCaption

            RefreshPeople()
            RefreshCategories()
            RefreshDVDs()
        End If

        ' Runs on success and on failure alike, so the DVD buttons match oXML.Open afterwards.
        CheckEnabledStatus()
    End Sub

    ''' <summary>
    ''' Enabling the input panel raises InputPanel1_EnabledChanged, which shrinks the tab control in
    ''' portrait so the panel does not cover the name boxes.
    ''' </summary>
    Private Sub txtForenames_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtForenames.GotFocus
        mClipboardFocus = "txtForenames"
        InputPanel1.Enabled = True

    End Sub

    Private Sub txtForenames_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtForenames.LostFocus
        If InputPanel1 IsNot Nothing Then
            InputPanel1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Disabling the panel raises EnabledChanged again, which gives the tab control its full height
    ''' back.
    ''' </summary>
    Private Sub txtSurname_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSurname.LostFocus
        If InputPanel1 IsNot Nothing Then
            InputPanel1.Enabled = False
        End If
    End Sub

    Private Sub txtSurname_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSurname.GotFocus
        ' Records the surname box as the target for the edit context menu.
        mClipboardFocus = "txtSurname"
        InputPanel1.Enabled = True
    End Sub

    Private Sub mnuFileAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileAbout.Click
        Dim oAbout As New frmAbout

        ' The About dialog is modal, so the caption stays blank until it closes.
        Me.Text = ""
        oAbout.ShowDialog()
        Me.Text = modCommon.mCaption
    End Sub

    ''' <summary>
    ''' Cycles through the three letters of one search button on repeated presses, then selects with
    ''' SelectDVD. For example, with ("c", "d", "e") and an empty sSearchLetter, the Case Else picks
    ''' "c"; the next press gives "d", then "e", and the fourth falls to Case Else and gives "c"
    ''' again. A letter left over from a different button also falls to Case Else, so a new button
    ''' always starts at its first letter.
    ''' </summary>
    Public Sub DVDSearch(ByVal sLetter1 As String, ByVal sLetter2 As String, ByVal sLetter3 As String)

        Select Case modCommon.sSearchLetter
            Case sLetter1
                modCommon.sSearchLetter = sLetter2
            Case sLetter2
                modCommon.sSearchLetter = sLetter3
            Case Else 'First time or sLetter3.
                modCommon.sSearchLetter = sLetter1
        End Select

        SelectDVD(modCommon.sSearchLetter)

    End Sub

    ''' <summary>
    ''' Cut, Copy and Delete are disabled only when the focused name box is empty. Paste depends
    ''' only on whether the shared clipboard text is empty.
    ''' </summary>
    Private Sub cmuEdit_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuEdit.Popup
        Dim bEnabled As Boolean = True


        ' Only the two name boxes have a case here. Any other value of mClipboardFocus leaves
        ' bEnabled True.
        Select Case mClipboardFocus
            Case "txtForenames"
                If txtForenames.Text = "" Then
                    bEnabled = False
                End If
            Case "txtSurname"
                If txtSurname.Text = "" Then
                    bEnabled = False
                End If
        End Select

        cmuEditCut.Enabled = bEnabled
        cmuEditCopy.Enabled = bEnabled
        cmuEditDelete.Enabled = bEnabled

        ' modCommon.mClipboard is a string held by the application, not the system clipboard.
        If modCommon.mClipboard = "" Then
            cmuEditPaste.Enabled = False
        Else
            cmuEditPaste.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Cut copies the whole box text into modCommon.mClipboard and then empties the box. That
    ''' raises TextChanged, which turns Save off.
    ''' </summary>
    Private Sub cmuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuEditCut.Click

        Select Case mClipboardFocus
            Case "txtForenames"
                modCommon.mClipboard = txtForenames.Text
                txtForenames.Text = ""
            Case "txtSurname"
                modCommon.mClipboard = txtSurname.Text
                txtSurname.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' Paste replaces the whole text of the target box rather than inserting at the cursor.
    ''' </summary>
    Private Sub cmuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuEditPaste.Click
        Select Case mClipboardFocus
            Case "txtForenames"
                txtForenames.Text = modCommon.mClipboard
            Case "txtSurname"
                txtSurname.Text = modCommon.mClipboard
        End Select
    End Sub

    ''' <summary>
    ''' Copy only reads the focused box; its text is left as it is.
    ''' </summary>
    Private Sub cmuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuEditCopy.Click

        Select Case mClipboardFocus
            Case "txtForenames"
                modCommon.mClipboard = txtForenames.Text
            Case "txtSurname"
                modCommon.mClipboard = txtSurname.Text
        End Select

    End Sub

    ''' <summary>
    ''' Clears the box named by mClipboardFocus without touching the shared clipboard text.
    ''' </summary>
    Private Sub cmuEditDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuEditDelete.Click
        Select Case mClipboardFocus
            Case "txtForenames"
                txtForenames.Text = ""
            Case "txtSurname"
                txtSurname.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 is the blank entry: it clears the description and sets bCategorySelected False. Any
    ''' other index loads the category's description. The Delete buttons follow the flag either way.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged

        Dim oCategory As Category

        If cboCategory.SelectedIndex = 0 Then
            bCategorySelected = False
            txtCategoryDescription.Text = ""
        Else
            bCategorySelected = True

            ' Items after index 0 are Category objects added by RefreshCategories.
            oCategory = cboCategory.SelectedItem
            txtCategoryDescription.Text = oCategory.Description
        End If

        cmdDeleteCategory.Enabled = bCategorySelected
        tbbDelete.Enabled = bCategorySelected

    End Sub

    ''' <summary>
    ''' Save needs a non-empty description; Delete is handled by cboCategory_SelectedIndexChanged.
    ''' </summary>
    Private Sub txtCategoryDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCategoryDescription.TextChanged
        cmdSaveCategory.Enabled = txtCategoryDescription.Text <> ""
        tbbSave.Enabled = txtCategoryDescription.Text <> ""
    End Sub

    ''' <summary>
    ''' Saves the category form in the same way cmdSave_Click handles people: it adds a new category
    ''' unless the description exists, or rewrites the selected one under its ID.
    ''' </summary>
    Private Sub cmdSaveCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveCategory.Click

        Dim bAlreadyExists As Boolean = False
        Dim iCounter As Integer

        Dim oCategory As Category

        'Need to check if the category currently exists!
        For iCounter = 1 To cboCategory.Items.Count - 1
            ' The scan starts at 1 to skip the blank entry, and it compares each stored
            ' description with the trimmed text.
            oCategory = cboCategory.Items(iCounter)
            If oCategory.Description = Trim(txtCategoryDescription.Text) Then bAlreadyExists = True
        Next

        If Not (bCategorySelected) Then

            If bAlreadyExists Then
                MsgBox("Sorry, that Category already exists in the list.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Already Exists")
            Else
                'write new record to file and Dataset
                oXML.AddCategory(txtCategoryDescription.Text, True)
                ' The ID is taken as NextCategoryID - 1, which relies on AddCategory having
                ' advanced NextCategoryID past the ID it used. For example, 5 after the add gives
                ' the new category ID 4.
                oCategory = New Category(oXML.NextCategoryID - 1, txtCategoryDescription.Text)
                oCategories.Add(oCategory)
                RefreshCategories()
                txtCategoryDescription.Text = ""
                ' Returning to index 0 clears the form through cboCategory_SelectedIndexChanged.
                cboCategory.SelectedIndex = 0
                bCategorySelected = False

            End If
        Else
            'Edit Category
            oCategory = cboCategory.SelectedItem

            ' The file is written first, then the matching in-memory category is found by ID and
            ' given the same description.
            oXML.EditCategory(oCategory.ID, txtCategoryDescription.Text, True)
            oCategories.Category(oCategory.ID).Description = txtCategoryDescription.Text
            RefreshCategories()
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected category after a Yes/No question. Every DVD that used it is first moved
    ''' to category 0 and rewritten, so no DVD is left pointing at an ID that no longer exists. Then
    ''' the category is removed from the file and from oCategories.
    ''' </summary>
    Private Sub cmdDeleteCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteCategory.Click
        Dim ans As Integer
        Dim oDVD As DVD
        Dim iCategory As Integer
        Dim bChanged As Boolean
        Dim oCategory As Category

        If bCategorySelected Then
            ans = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete?")

            If ans = MsgBoxResult.Yes Then

                oCategory = cboCategory.SelectedItem
                iCategory = oCategory.ID 'Sets the iCategory to the category to be deleted!

                'Need to search all the DVDs to reset the ID to "0" for the deleted category!
                bChanged = False
                ' Walks lstDVDs.AllItems and rewrites each DVD whose Category matches through
                ' UpdateDVDDataset.
                For Each oDVD In lstDVDs.AllItems
                    If oDVD.Category = iCategory Then
                        oDVD.Category = 0
                        UpdateDVDDataset(oDVD)
                        bChanged = True
                    End If
                Next

                bCategorySelected = False
                ' The buttons are switched off by hand because the selection is about to vanish
                ' when RefreshCategories rebuilds the combo boxes.
                cmdDeleteCategory.Enabled = False
                tbbDelete.Enabled = False

                'Need to delete the category from the file
                oXML.DeleteCategory(iCategory, True)

                ' Removes the category from oCategories by ID, so RefreshCategories no longer
                ' lists it.
                oCategories.Delete(iCategory)
                RefreshCategories()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes every field of the DVD back through oXML.EditDVD, so the whole record is replaced
    ''' with the object's current values. It passes False as the last argument, where the person and
    ''' category calls in this form pass True.
    ''' </summary>
    Private Sub UpdateDVDDataset(ByVal oDVD As DVD)

        With oDVD

            oXML.EditDVD(.ID, .Name, .Owner, .Borrower, .Category, .BorrowedDate, .Notes, .PurchasedDate, .Region, False)

        End With

    End Sub

    ''' <summary>
    ''' Deletes the selected person after a Yes/No question. Each DVD they own or have borrowed is
    ''' reset to 0 for that role and rewritten, and then the person is removed from the file and
    ''' from oPeople.
    ''' </summary>
    Private Sub cmdDeletePerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeletePerson.Click

        Dim ans As Integer
        Dim oDVD As DVD
        Dim iPerson As Integer
        Dim bChanged As Boolean
        Dim oPerson As Person

        If bPersonSelected Then
            ans = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete?")

            If ans = MsgBoxResult.Yes Then

                oPerson = cboPeople.SelectedItem
                iPerson = oPerson.ID 'Sets the iPerson to the person to be deleted!

                'Need to search all the DVDs to reset the ID to "0" for the deleted User!
                bChanged = False
                For Each oDVD In lstDVDs.AllItems
                    ' Owner and borrower are checked separately. A DVD both owned and borrowed by
                    ' the deleted person is reset in both fields and written twice.
                    If oDVD.Owner = iPerson Then
                        oDVD.Owner = 0
                        UpdateDVDDataset(oDVD)
                        bChanged = True
                    End If
                    If oDVD.Borrower = iPerson Then
                        oDVD.Borrower = 0
                        UpdateDVDDataset(oDVD)
                        bChanged = True
                    End If
                Next

                bPersonSelected = False
                cmdDeletePerson.Enabled = False
                ' Delete is switched off before RefreshPeople rebuilds cboPeople and drops the
                ' selection.
                tbbDelete.Enabled = False

                'Need to delete the person from the file 
                oXML.DeletePerson(iPerson, True)

                ' Removes the person from oPeople by ID, so RefreshPeople no longer lists them.
                oPeople.Delete(iPerson)

                RefreshPeople()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Indexes 0 to 3 go straight to lstDVDs.Filter. Owner (4) and Borrower (5) share cboOwners,
    ''' and Category (6) shows cboCategories. For those three, the list filter changes only once a
    ''' name is picked in the second box.
    ''' </summary>
    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged

        If cboFilter.SelectedIndex > -1 Then
            Select Case cboFilter.SelectedIndex
                Case 4 'Owner
                    ' Clearing the second box means the user must pick again. The -1 index raises
                    ' its handler, which ignores any index not above 0.
                    cboOwners.SelectedIndex = -1
                    cboOwners.Visible = True
                    cboCategories.Visible = False
                Case 5 'Borrower
                    cboOwners.SelectedIndex = -1
                    cboOwners.Visible = True
                    cboCategories.Visible = False
                Case 6 'Category
                    cboCategories.SelectedIndex = -1
                    cboOwners.Visible = False
                    cboCategories.Visible = True
                Case Else 'Its a normal filter
                    cboOwners.Visible = False
                    cboCategories.Visible = False
                    lstDVDs.Filter = cboFilter.SelectedIndex
            End Select
        Else
            ' With nothing chosen, both second boxes are hidden and the list falls back to filter
            ' 0.
            cboOwners.Visible = False
            cboCategories.Visible = False
            lstDVDs.Filter = 0
        End If


    End Sub

    Private Sub txtCategoryDescription_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCategoryDescription.GotFocus
        ' Records the category box as the focused box, then enables the input panel, which resizes
        ' the tab control through EnabledChanged.
        mClipboardFocus = "txtCategoryDescription"
        InputPanel1.Enabled = True
    End Sub


    Private Sub txtCategoryDescription_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCategoryDescription.LostFocus
        If InputPanel1 IsNot Nothing Then
            InputPanel1.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Portrait and square layouts show nine buttons with three letters each, cycled by DVDSearch.
    ''' Landscape shows twenty-seven buttons with one letter each, for example button 13 selects "m"
    ''' and button 0 selects "0". The branch depends on mPortrait, which the layout methods set.
    ''' </summary>
    Private Sub sbrSearch_ButtonClicked(ByVal Button As Integer) Handles sbrSearch.ButtonClicked
        If mPortrait Then
            Select Case Button
                Case 0
                    DVDSearch("0", "a", "b")
                Case 1
                    DVDSearch("c", "d", "e")
                Case 2
                    DVDSearch("f", "g", "h")
                Case 3
                    DVDSearch("i", "j", "k")
                Case 4
                    DVDSearch("l", "m", "n")
                Case 5
                    DVDSearch("o", "p", "q")
                Case 6
                    DVDSearch("r", "s", "t")
                Case 7
                    DVDSearch("u", "v", "w")
                Case 8
                    DVDSearch("x", "y", "z")
            End Select
        Else
            ' In landscape, each button jumps straight to its own letter, so no letter is cycled
            ' and sSearchLetter is not changed.
            Select Case Button
                Case 0
                    SelectDVD("0")
                Case 1
                    SelectDVD("a")
                Case 2
                    SelectDVD("b")
                Case 3
                    SelectDVD("c")
                Case 4
                    SelectDVD("d")
                Case 5
                    SelectDVD("e")
                Case 6
                    SelectDVD("f")
                Case 7
                    SelectDVD("g")
                Case 8
                    SelectDVD("h")
                Case 9
                    SelectDVD("i")
                Case 10
                    SelectDVD("j")
                Case 11
                    SelectDVD("k")
                Case 12
                    SelectDVD("l")
                Case 13
                    SelectDVD("m")
                Case 14
                    SelectDVD("n")
                Case 15
                    SelectDVD("o")
                Case 16
                    SelectDVD("p")
                Case 17
                    SelectDVD("q")
                Case 18
                    SelectDVD("r")
                Case 19
                    SelectDVD("s")
                Case 20
                    SelectDVD("t")
                Case 21
                    SelectDVD("u")
                Case 22
                    SelectDVD("v")
                Case 23
                    SelectDVD("w")
                Case 24
                    SelectDVD("x")
                Case 25
                    SelectDVD("y")
                Case 26
                    SelectDVD("z")
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Tab 0 shows the DVD buttons, and tabs 1 and 2 show Save and Delete. The visibility swap runs
    ''' only when the toolbar is in the other state, so moving between tabs 1 and 2 only clears that
    ''' tab's fields.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        If bLoaded Then
            Select Case TabControl1.SelectedIndex
                Case 0
                    If tbbSave.Visible Then
                        tbbSave.Visible = False
                        tbbDelete.Visible = False

                        tbbOpenDatabase.Visible = True
                        tbbSeperator2.Visible = True
                        tbbAddDVD.Visible = True
                        tbbEditDVD.Visible = True
                        tbbDeleteDVD.Visible = True
                    End If
                Case 1, 2
                    If TabControl1.SelectedIndex = 1 Then
                        ' Selecting index 0 clears the form through the selection handler before
                        ' the text boxes are emptied as well.
                        cboPeople.SelectedIndex = 0
                        txtForenames.Text = ""
                        txtSurname.Text = ""
                    Else
                        cboCategory.SelectedIndex = 0
                        txtCategoryDescription.Text = ""
                    End If
                    ' Both buttons start disabled because the form has just been cleared. Typing
                    ' in the boxes or picking an entry turns them back on.
                    tbbSave.Enabled = False
                    tbbDelete.Enabled = False

                    If Not (tbbSave.Visible) Then
                        tbbSave.Visible = True
                        tbbDelete.Visible = True

                        tbbOpenDatabase.Visible = False
                        tbbSeperator2.Visible = False
                        tbbAddDVD.Visible = False
                        tbbEditDVD.Visible = False
                        tbbDeleteDVD.Visible = False
                    End If

            End Select
        End If
    End Sub

#Region " Settings Click Procedure "

    ''' <summary>
    ''' The menu handlers leave bSave at its default of True, so each choice is applied at once and
    ''' also stored in the registry.
    ''' </summary>
    Private Sub mnuSettingsTextSizeNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsTextSizeNormal.Click
        SettingsTextSize("Normal")
    End Sub

    Private Sub mnuSettingsTextSizeExtraSmall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsTextSizeExtraSmall.Click
        SettingsTextSize("ExtraSmall")
    End Sub

    Private Sub mnuSettingsTextSizeSmall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsTextSizeSmall.Click
        SettingsTextSize("Small")
    End Sub

    Private Sub mnuSettingsTextSizeLarge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsTextSizeLarge.Click
        SettingsTextSize("Large")
    End Sub

    ''' <summary>
    ''' Passes both flags so that exactly one of Yes and No ends up ticked.
    ''' </summary>
    Private Sub mnuSettingsRememberYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRememberYes.Click
        SettingsRemember(True, False)
    End Sub

    Private Sub mnuSettingsRememberNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRememberNo.Click
        SettingsRemember(False, True)
    End Sub

    ''' <summary>
    ''' Each region item passes its own text, which SettingsRegion maps to a number.
    ''' </summary>
    Private Sub mnuSettingsRegionNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRegionNone.Click
        SettingsRegion("None")
    End Sub

    Private Sub mnuSettingsRegionR1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRegionR1.Click
        SettingsRegion("R1")
    End Sub

    Private Sub mnuSettingsRegionR2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRegionR2.Click
        SettingsRegion("R2")
    End Sub

    Private Sub mnuSettingsRegionR3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRegionR3.Click
        SettingsRegion("R3")
    End Sub

    Private Sub mnuSettingsRegionR4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRegionR4.Click
        SettingsRegion("R4")
    End Sub

    Private Sub mnuSettingsRegionR5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRegionR5.Click
        SettingsRegion("R5")
    End Sub

    Private Sub mnuSettingsRegionR6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRegionR6.Click
        SettingsRegion("R6")
    End Sub

    ''' <summary>
    ''' Maps the size name to a font size in points: ExtraSmall 6, Small 8, Large 12. Normal and any
    ''' unknown name give 10. It ticks exactly one menu item and stores the name when bSave is True.
    ''' </summary>
    Private Sub SettingsTextSize(ByVal sTextSize As String, Optional ByVal bSave As Boolean = True)
        Dim iReturn As Integer
        Dim iSize As Integer

        mnuSettingsTextSizeExtraSmall.Checked = False
        mnuSettingsTextSizeSmall.Checked = False
        mnuSettingsTextSizeNormal.Checked = False
        mnuSettingsTextSizeLarge.Checked = False

        Select Case sTextSize
            Case "ExtraSmall"
                mnuSettingsTextSizeExtraSmall.Checked = True
                iSize = 6
            Case "Small"
                mnuSettingsTextSizeSmall.Checked = True
                iSize = 8
            Case "Large"
                mnuSettingsTextSizeLarge.Checked = True
                iSize = 12
            Case Else
                mnuSettingsTextSizeNormal.Checked = True
                iSize = 10
        End Select

        ' lstDVDs is Nothing only before frmListing_Load creates it. In that case only the menu
        ' ticks change.
        If Not (lstDVDs Is Nothing) Then lstDVDs.ChangeFontSize(iSize)

        If bSave Then
            iReturn = Registry.CreateValueString("DVD Listing 2", "TextSize", sTextSize)
        End If

    End Sub

    ''' <summary>
    ''' Ticks the two menu items from the flags given and stores "Yes" or "No" as OpenOnStartup when
    ''' bSave is True. OpenDatabase reads that value at the next start.
    ''' </summary>
    Private Sub SettingsRemember(ByVal bYes As Boolean, ByVal bNo As Boolean, Optional ByVal bSave As Boolean = True)
        Dim iReturn As Integer

        mnuSettingsRememberYes.Checked = bYes
        mnuSettingsRememberNo.Checked = bNo

        If bSave Then
            iReturn = Registry.CreateValueString("DVD Listing 2", "OpenOnStartup", IIf(bYes, "Yes", "No"))
        End If

    End Sub

    ''' <summary>
    ''' Any value other than "No" counts as a remembered filter: Yes is ticked, and the number is
    ''' applied to lstDVDs.Filter when the list exists. The text is stored as given when bSave is
    ''' True.
    ''' </summary>
    Private Sub SettingsLastFilter(ByVal sLastFilter As String, Optional ByVal bSave As Boolean = True)
        Dim iReturn As Integer

        If sLastFilter <> "No" Then
            mnuSettingsLastFilterYes.Checked = True
            mnuSettingsLastFilterNo.Checked = False

            If Not (lstDVDs Is Nothing) Then
                If (IsNumeric(sLastFilter) = False) Then
                    MsgBox(sLastFilter)
                End If
                ' CInt turns the text into the filter mode, for example "2" sets Filter 2.
                lstDVDs.Filter = CInt(sLastFilter)
            End If
        Else
            mnuSettingsLastFilterYes.Checked = False
            mnuSettingsLastFilterNo.Checked = True
        End If

        If bSave Then
            iReturn = Registry.CreateValueString("DVD Listing 2", "RememberLastFilter", sLastFilter)
        End If

    End Sub

    ''' <summary>
    ''' Sets the shared iDefaultRegion from the region text: "R1" to "R6" give 1 to 6, and "None" or
    ''' any unknown text gives 0. It ticks exactly one menu item and stores the text when bSave is
    ''' True.
    ''' </summary>
    Private Sub SettingsRegion(ByVal sRegion As String, Optional ByVal bSave As Boolean = True)
        Dim iReturn As Integer

        mnuSettingsRegionNone.Checked = False
        mnuSettingsRegionR1.Checked = False
        mnuSettingsRegionR2.Checked = False
        mnuSettingsRegionR3.Checked = False
        mnuSettingsRegionR4.Checked = False
        mnuSettingsRegionR5.Checked = False
        mnuSettingsRegionR6.Checked = False

        Select Case sRegion
            Case "R1"
                mnuSettingsRegionR1.Checked = True
                iDefaultRegion = 1
            Case "R2"
                mnuSettingsRegionR2.Checked = True
                iDefaultRegion = 2
            Case "R3"
                mnuSettingsRegionR3.Checked = True
                iDefaultRegion = 3
            Case "R4"
                mnuSettingsRegionR4.Checked = True
                iDefaultRegion = 4
            Case "R5"
                mnuSettingsRegionR5.Checked = True
                iDefaultRegion = 5
            Case "R6"
                mnuSettingsRegionR6.Checked = True
                iDefaultRegion = 6
            Case Else
                mnuSettingsRegionNone.Checked = True
                iDefaultRegion = 0
        End Select

        If bSave Then
            iReturn = Registry.CreateValueString("DVD Listing 2", "DefaultRegion", sRegion)
        End If

    End Sub

#End Region



    ''' <summary>
    ''' Chooses one of six fixed layouts from the screen's width and height and the VGA check. For
    ''' example, 240 by 320 is QVGA portrait, 320 by 240 is QVGA landscape and 240 by 240 is QVGA
    ''' square. Each layout sets mPortrait and absolute bounds for every control.
    ''' </summary>
    Private Sub frmListing_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        'Make sure the TabControl is not resized!

        'Need to operate the setup screen for the People
        If Not (CheckVGA()) Then
            'QVGA Screen

            If Screen.PrimaryScreen.Bounds.Width = Screen.PrimaryScreen.Bounds.Height Then
                'Square Screen
                SetSquareScreen()
            ElseIf Screen.PrimaryScreen.Bounds.Width > Screen.PrimaryScreen.Bounds.Height Then
                'Landscape Screen
                SetLandscapeScreen()
            Else
                'Portrait Screen
                SetPortraitScreen()
            End If

        Else
            'VGA Screen
            If Screen.PrimaryScreen.Bounds.Width = Screen.PrimaryScreen.Bounds.Height Then
                ' Square VGA screens get their own layout; it still sets mPortrait True.
                SetSquareVGAScreen()
            ElseIf Screen.PrimaryScreen.Bounds.Width > Screen.PrimaryScreen.Bounds.Height Then
                SetLandscapeVGAScreen()
            Else
                SetPortraitVGAScreen()
            End If

        End If

        ' The layout has just set the tab control back to full height. Calling the input-panel
        ' handler shrinks it again if the panel is still up.
        InputPanel1_EnabledChanged(sender, e)

    End Sub

    ''' <summary>
    ''' QVGA portrait layout, 240 pixels wide. cboOwners and cboCategories share one rectangle to
    ''' the right of cboFilter, because cboFilter_SelectedIndexChanged never shows both at once. For
    ''' example, the filter spans x 2 to 119 and the second box spans x 125 to 238.
    ''' </summary>
    Private Sub SetPortraitScreen()

        mPortrait = True

        ' lstDVDs and sbrSearch are only created in frmListing_Load, and Resize can fire before
        ' that, so every control is checked for Nothing.
        If sbrSearch IsNot Nothing Then sbrSearch.Bounds = New Rectangle(1, 1, 238, 19)

        ' The DVD list fills the tab below the search bar and filter row, from y 44 down to y 245.
        If lstDVDs IsNot Nothing Then lstDVDs.Bounds = New Rectangle(2, 44, 236, 201)
        If cboFilter IsNot Nothing Then cboFilter.Bounds = New Rectangle(2, 22, 117, 21)
        If cboCategories IsNot Nothing Then cboCategories.Bounds = New Rectangle(125, 22, 113, 21)
        If cboOwners IsNot Nothing Then cboOwners.Bounds = New Rectangle(125, 22, 113, 21)

        ' 269 is the full tab height that InputPanel1_EnabledChanged restores when the panel
        ' closes.
        If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(240, 269)
        If Not (tabDVD Is Nothing) Then tabDVD.Size = New Size(232, 243)

        If Not (lblPeople Is Nothing) Then lblPeople.Bounds = New Rectangle(8, 8, 48, 16)
        If Not (cboPeople Is Nothing) Then cboPeople.Bounds = New Rectangle(80, 8, 144, 22)
        If Not (lblForenames Is Nothing) Then lblForenames.Bounds = New Rectangle(8, 48, 72, 16)
        If Not (txtForenames Is Nothing) Then txtForenames.Bounds = New Rectangle(80, 48, 144, 20)
        If Not (lblSurname Is Nothing) Then lblSurname.Bounds = New Rectangle(8, 80, 56, 16)
        If Not (txtSurname Is Nothing) Then txtSurname.Bounds = New Rectangle(80, 80, 144, 20)
        If Not (chkOwner Is Nothing) Then chkOwner.Bounds = New Rectangle(8, 120, 64, 16)

        If Not (lblCategory Is Nothing) Then lblCategory.Bounds = New Rectangle(8, 8, 56, 16)
        If Not (cboCategory Is Nothing) Then cboCategory.Bounds = New Rectangle(80, 8, 144, 21)
        If Not (lblCategoryDescription Is Nothing) Then lblCategoryDescription.Bounds = New Rectangle(8, 48, 64, 16)
        If Not (txtCategoryDescription Is Nothing) Then txtCategoryDescription.Bounds = New Rectangle(80, 48, 144, 20)
    End Sub

    ''' <summary>
    ''' QVGA landscape layout, 320 pixels wide. Widths grow by about 80 pixels, while the list drops
    ''' to 120 pixels high because the screen is only 240 tall. mPortrait False switches the search
    ''' bar to single letters.
    ''' </summary>
    Private Sub SetLandscapeScreen()

        mPortrait = False

        If sbrSearch IsNot Nothing Then sbrSearch.Bounds = New Rectangle(1, 1, 318, 19)

        If lstDVDs IsNot Nothing Then lstDVDs.Bounds = New Rectangle(2, 44, 316, 120)
        If cboFilter IsNot Nothing Then cboFilter.Bounds = New Rectangle(2, 22, 157, 21)
        If cboCategories IsNot Nothing Then cboCategories.Bounds = New Rectangle(165, 22, 153, 21)
        If cboOwners IsNot Nothing Then cboOwners.Bounds = New Rectangle(165, 22, 153, 21)

        ' The tab control is 188 high. InputPanel1_EnabledChanged leaves landscape sizes alone.
        If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(320, 188)
        If Not (tabDVD Is Nothing) Then tabDVD.Size = New Size(312, 163)

        If Not (lblPeople Is Nothing) Then lblPeople.Bounds = New Rectangle(8, 8, 48, 16)
        If Not (cboPeople Is Nothing) Then cboPeople.Bounds = New Rectangle(80, 8, 224, 22)
        If Not (lblForenames Is Nothing) Then lblForenames.Bounds = New Rectangle(8, 48, 72, 16)
        If Not (txtForenames Is Nothing) Then txtForenames.Bounds = New Rectangle(80, 48, 224, 20)
        If Not (lblSurname Is Nothing) Then lblSurname.Bounds = New Rectangle(8, 80, 56, 16)
        If Not (txtSurname Is Nothing) Then txtSurname.Bounds = New Rectangle(80, 80, 224, 20)
        If Not (chkOwner Is Nothing) Then chkOwner.Bounds = New Rectangle(8, 120, 64, 16)

        If Not (lblCategory Is Nothing) Then lblCategory.Bounds = New Rectangle(8, 8, 56, 16)
        If Not (cboCategory Is Nothing) Then cboCategory.Bounds = New Rectangle(80, 8, 224, 21)
        If Not (lblCategoryDescription Is Nothing) Then lblCategoryDescription.Bounds = New Rectangle(8, 48, 64, 16)
        If Not (txtCategoryDescription Is Nothing) Then txtCategoryDescription.Bounds = New Rectangle(80, 48, 224, 20)

    End Sub

    ''' <summary>
    ''' QVGA square layout, with portrait widths and landscape heights. mPortrait is True, so the
    ''' search uses grouped letters, but InputPanel1_EnabledChanged returns early on square screens.
    ''' </summary>
    Private Sub SetSquareScreen()

        mPortrait = True

        If sbrSearch IsNot Nothing Then sbrSearch.Bounds = New Rectangle(1, 1, 238, 19)

        If lstDVDs IsNot Nothing Then lstDVDs.Bounds = New Rectangle(2, 44, 236, 120)
        If cboFilter IsNot Nothing Then cboFilter.Bounds = New Rectangle(2, 22, 117, 21)
        If cboCategories IsNot Nothing Then cboCategories.Bounds = New Rectangle(125, 22, 113, 21)
        If cboOwners IsNot Nothing Then cboOwners.Bounds = New Rectangle(125, 22, 113, 21)

        If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(240, 188)
        If Not (tabDVD Is Nothing) Then tabDVD.Size = New Size(232, 162)

        If Not (lblPeople Is Nothing) Then lblPeople.Bounds = New Rectangle(8, 8, 48, 16)
        If Not (cboPeople Is Nothing) Then cboPeople.Bounds = New Rectangle(80, 8, 144, 22)
        If Not (lblForenames Is Nothing) Then lblForenames.Bounds = New Rectangle(8, 48, 72, 16)
        If Not (txtForenames Is Nothing) Then txtForenames.Bounds = New Rectangle(80, 48, 144, 20)
        If Not (lblSurname Is Nothing) Then lblSurname.Bounds = New Rectangle(8, 80, 56, 16)
        If Not (txtSurname Is Nothing) Then txtSurname.Bounds = New Rectangle(80, 80, 144, 20)
        If Not (chkOwner Is Nothing) Then chkOwner.Bounds = New Rectangle(8, 120, 64, 16)

        If Not (lblCategory Is Nothing) Then lblCategory.Bounds = New Rectangle(8, 8, 56, 16)
        If Not (cboCategory Is Nothing) Then cboCategory.Bounds = New Rectangle(80, 8, 144, 21)
        If Not (lblCategoryDescription Is Nothing) Then lblCategoryDescription.Bounds = New Rectangle(8, 48, 64, 16)
        If Not (txtCategoryDescription Is Nothing) Then txtCategoryDescription.Bounds = New Rectangle(80, 48, 144, 20)

    End Sub

    ''' <summary>
    ''' VGA portrait layout, with about twice the QVGA portrait sizes, for example a search bar of
    ''' 478 by 38 instead of 238 by 19.
    ''' </summary>
    Private Sub SetPortraitVGAScreen()

        mPortrait = True

        If sbrSearch IsNot Nothing Then sbrSearch.Bounds = New Rectangle(1, 1, 478, 38)

        If lstDVDs IsNot Nothing Then lstDVDs.Bounds = New Rectangle(2, 83, 476, 408)
        If cboFilter IsNot Nothing Then cboFilter.Bounds = New Rectangle(2, 41, 234, 42)
        If cboCategories IsNot Nothing Then cboCategories.Bounds = New Rectangle(250, 41, 226, 42)
        If cboOwners IsNot Nothing Then cboOwners.Bounds = New Rectangle(250, 41, 226, 42)

        ' 538 is the full height that InputPanel1_EnabledChanged restores on VGA portrait.
        If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(480, 538)
        If Not (tabDVD Is Nothing) Then tabDVD.Size = New Size(464, 486)

        If Not (lblPeople Is Nothing) Then lblPeople.Bounds = New Rectangle(16, 16, 96, 32)
        If Not (cboPeople Is Nothing) Then cboPeople.Bounds = New Rectangle(160, 16, 288, 44)
        If Not (lblForenames Is Nothing) Then lblForenames.Bounds = New Rectangle(16, 96, 144, 32)
        If Not (txtForenames Is Nothing) Then txtForenames.Bounds = New Rectangle(160, 96, 288, 40)
        If Not (lblSurname Is Nothing) Then lblSurname.Bounds = New Rectangle(16, 160, 112, 32)
        If Not (txtSurname Is Nothing) Then txtSurname.Bounds = New Rectangle(160, 160, 288, 40)
        If Not (chkOwner Is Nothing) Then chkOwner.Bounds = New Rectangle(16, 240, 128, 32)

        If Not (lblCategory Is Nothing) Then lblCategory.Bounds = New Rectangle(16, 16, 112, 32)
        If Not (cboCategory Is Nothing) Then cboCategory.Bounds = New Rectangle(160, 16, 288, 42)
        If Not (lblCategoryDescription Is Nothing) Then lblCategoryDescription.Bounds = New Rectangle(16, 96, 128, 32)
        If Not (txtCategoryDescription Is Nothing) Then txtCategoryDescription.Bounds = New Rectangle(160, 96, 288, 40)

    End Sub

    ''' <summary>
    ''' VGA landscape layout, about twice the QVGA landscape sizes and 640 pixels wide. mPortrait is
    ''' False, so single-letter search buttons are used.
    ''' </summary>
    Private Sub SetLandscapeVGAScreen()

        mPortrait = False

        If sbrSearch IsNot Nothing Then sbrSearch.Bounds = New Rectangle(1, 1, 638, 38)

        If lstDVDs IsNot Nothing Then lstDVDs.Bounds = New Rectangle(2, 83, 632, 246)
        If cboFilter IsNot Nothing Then cboFilter.Bounds = New Rectangle(2, 41, 314, 42)
        If cboCategories IsNot Nothing Then cboCategories.Bounds = New Rectangle(330, 41, 306, 42)
        If cboOwners IsNot Nothing Then cboOwners.Bounds = New Rectangle(330, 41, 306, 42)

        If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(640, 376)
        If Not (tabDVD Is Nothing) Then tabDVD.Size = New Size(624, 326)

        If Not (lblPeople Is Nothing) Then lblPeople.Bounds = New Rectangle(16, 16, 96, 32)
        If Not (cboPeople Is Nothing) Then cboPeople.Bounds = New Rectangle(160, 16, 448, 44)
        If Not (lblForenames Is Nothing) Then lblForenames.Bounds = New Rectangle(16, 96, 144, 32)
        If Not (txtForenames Is Nothing) Then txtForenames.Bounds = New Rectangle(160, 96, 448, 40)
        If Not (lblSurname Is Nothing) Then lblSurname.Bounds = New Rectangle(16, 160, 112, 32)
        If Not (txtSurname Is Nothing) Then txtSurname.Bounds = New Rectangle(160, 160, 448, 40)
        If Not (chkOwner Is Nothing) Then chkOwner.Bounds = New Rectangle(16, 240, 128, 32)

        If Not (lblCategory Is Nothing) Then lblCategory.Bounds = New Rectangle(16, 16, 112, 32)
        If Not (cboCategory Is Nothing) Then cboCategory.Bounds = New Rectangle(160, 16, 448, 42)
        If Not (lblCategoryDescription Is Nothing) Then lblCategoryDescription.Bounds = New Rectangle(16, 96, 128, 32)
        If Not (txtCategoryDescription Is Nothing) Then txtCategoryDescription.Bounds = New Rectangle(160, 96, 448, 40)

    End Sub

    ''' <summary>
    ''' VGA square layout, with VGA portrait widths and VGA landscape heights. mPortrait is True, so
    ''' the grouped search buttons are used.
    ''' </summary>
    Private Sub SetSquareVGAScreen()

        mPortrait = True

        If sbrSearch IsNot Nothing Then sbrSearch.Bounds = New Rectangle(1, 1, 478, 38)

        If lstDVDs IsNot Nothing Then lstDVDs.Bounds = New Rectangle(2, 83, 476, 246)
        If cboFilter IsNot Nothing Then cboFilter.Bounds = New Rectangle(2, 41, 234, 42)
        If cboCategories IsNot Nothing Then cboCategories.Bounds = New Rectangle(250, 41, 226, 42)
        If cboOwners IsNot Nothing Then cboOwners.Bounds = New Rectangle(250, 41, 226, 42)

        If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(480, 376)
        If Not (tabDVD Is Nothing) Then tabDVD.Size = New Size(464, 324)

        If Not (lblPeople Is Nothing) Then lblPeople.Bounds = New Rectangle(16, 16, 96, 32)
        If Not (cboPeople Is Nothing) Then cboPeople.Bounds = New Rectangle(160, 16, 310, 44)
        If Not (lblForenames Is Nothing) Then lblForenames.Bounds = New Rectangle(16, 96, 144, 32)
        If Not (txtForenames Is Nothing) Then txtForenames.Bounds = New Rectangle(160, 96, 288, 40)
        If Not (lblSurname Is Nothing) Then lblSurname.Bounds = New Rectangle(16, 160, 112, 32)
        If Not (txtSurname Is Nothing) Then txtSurname.Bounds = New Rectangle(160, 160, 288, 40)
        If Not (chkOwner Is Nothing) Then chkOwner.Bounds = New Rectangle(16, 240, 128, 32)

        If Not (lblCategory Is Nothing) Then lblCategory.Bounds = New Rectangle(16, 16, 112, 32)
        If Not (cboCategory Is Nothing) Then cboCategory.Bounds = New Rectangle(160, 16, 288, 42)
        If Not (lblCategoryDescription Is Nothing) Then lblCategoryDescription.Bounds = New Rectangle(16, 96, 128, 32)
        If Not (txtCategoryDescription Is Nothing) Then txtCategoryDescription.Bounds = New Rectangle(160, 96, 288, 40)
    End Sub

    Private Sub mnuSettingsLastFilterYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsLastFilterYes.Click
        ' Saves the current lstDVDs.Filter as the remembered value, e.g. "6" for a category filter.
        SettingsLastFilter(lstDVDs.Filter.ToString)
    End Sub

    ''' <summary>
    ''' Unticks Yes and stores "No", so the next start begins with no filter.
    ''' </summary>
    Private Sub mnuSettingsLastFilterNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsLastFilterNo.Click
        SettingsLastFilter("No")
    End Sub

    ''' <summary>
    ''' Category filters are coded as 300 plus the category ID, for example category 3 gives Filter
    ''' 303. The blank entry at index 0 changes nothing.
    ''' </summary>
    Private Sub cboCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategories.SelectedIndexChanged
        If cboCategories.SelectedIndex > 0 Then lstDVDs.Filter = 300 + CType(cboCategories.SelectedItem, Category).ID
    End Sub

    ''' <summary>
    ''' Shares cboOwners between the owner and borrower filters and tells them apart by cboFilter's
    ''' index. An owner filter is 100 plus the person's ID and a borrower filter is 200 plus it, so
    ''' person 7 gives 107 or 207.
    ''' </summary>
    Private Sub cboOwners_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOwners.SelectedIndexChanged
        If cboOwners.SelectedIndex > 0 Then
            If cboFilter.SelectedIndex = 4 Then
                lstDVDs.Filter = 100 + CType(cboOwners.SelectedItem, Person).ID
            Else
                lstDVDs.Filter = 200 + CType(cboOwners.SelectedItem, Person).ID
            End If
        End If
    End Sub

    Private Sub frmListing_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        cboFilter.Visible = True
    End Sub

    ''' <summary>
    ''' Only portrait screens that are not square are adjusted; landscape and square layouts keep
    ''' their size. The tab control loses height while the panel is up on the People or Categories
    ''' tab: QVGA goes from 269 to 189 and VGA from 538 to 378. On the DVD tab, or with the panel
    ''' closed, it gets the full height back.
    ''' </summary>
    Private Sub InputPanel1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel1.EnabledChanged

        If Not (mPortrait) Or Screen.PrimaryScreen.Bounds.Width = Screen.PrimaryScreen.Bounds.Height Then
            'Screen is either Landscape or square
            Exit Sub
        ElseIf Not CheckVGA() Then
            'QVGA Screen
            If Not (InputPanel1.Enabled) Or TabControl1.SelectedIndex = 0 Then
                'Allocate the Full Window for the Full DVD List
                If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(240, 269)
            Else
                If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(240, 189)
            End If
        Else
            'VGA Screen
            If Not (InputPanel1.Enabled) Or TabControl1.SelectedIndex = 0 Then
                'Allocate the Full Window for the Full DVD List
                If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(480, 538)

            Else
                If Not (TabControl1 Is Nothing) Then TabControl1.Size = New Size(480, 378)
            End If
        End If


    End Sub

End Class
