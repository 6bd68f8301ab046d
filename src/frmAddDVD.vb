' Edits a single DVD record on a Windows Forms screen, starting either blank for a new entry or
' filled from an existing DVD object, and writes the result through modCommon.oXML when a toolbar
' button is clicked. Callers set DVD and ScreenType ("Add" or "Edit") before the form loads. Load
' fills the owner, borrower and category combo boxes from the shared modCommon lists, then either
' resets the fields or copies them from the DVD. Cut, copy, paste and delete use a string held in
' modCommon rather than the system clipboard, and they act on whichever text box last had focus.
' Resize picks one of six fixed layouts from the screen's shape and whether CheckVGA reports a VGA
' screen, and the input panel handler shortens the tab control when the soft keyboard is shown in
' portrait.
Option Strict On
Option Explicit On 

Imports Microsoft

Public Class frmAddDVD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The record being edited. The save handler writes every field back into this object, so it
    ''' must be set through the DVD property before saving, in Add mode as well as Edit.
    ''' </summary>
    Private mDVD As DVD
    ''' <summary>
    ''' Compared against the exact strings "Add" and "Edit". Any other value leaves the fields as
    ''' the designer set them on load and saves through EditDVD.
    ''' </summary>
    Private mScreenType As String = ""
    ''' <summary>
    ''' Name of the text box that last got focus ("txtDVDName" or "txtNotes"), which the edit menu
    ''' handlers use to pick their target. It stays set after focus moves to a combo box, and it is
    ''' empty until either text box has been focused.
    ''' </summary>
    Private mClipboardFocus As String = ""
    Private mID As Integer
    Private mSaveTop As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Each date picker is created here, after InitializeComponent, and takes the location and
        ' size of a placeholder label. Until this runs, both picker fields are Nothing, which is
        ' why CheckPopupVisible and the layout methods test them.
        Me.dtpBorrowedDate = New DateTimePickerControl.DateTimePicker
        Me.dtpBorrowedDate.Format = DVDListing3.DateTimePickerControl.DateTimePickerFormat.Short
        Me.dtpBorrowedDate.Location = lblBorrowedDate.Location
        Me.dtpBorrowedDate.Size = lblBorrowedDate.Size

        ' The picker is added to the label's parent before the label is removed, because removing
        ' the label from its parent's Controls clears its Parent.
        Me.lblBorrowedDate.Parent.Controls.Add(Me.dtpBorrowedDate)
        Me.lblBorrowedDate.Parent.Controls.Remove(Me.lblBorrowedDate)

        Me.dtpPurchasedDate = New DateTimePickerControl.DateTimePicker
        Me.dtpPurchasedDate.Format = DVDListing3.DateTimePickerControl.DateTimePickerFormat.Short
        Me.dtpPurchasedDate.Location = lblPurchasedDate.Location
        Me.dtpPurchasedDate.Size = lblPurchasedDate.Size

        Me.lblPurchasedDate.Parent.Controls.Add(Me.dtpPurchasedDate)
        Me.lblPurchasedDate.Parent.Controls.Remove(Me.lblPurchasedDate)

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Public Property DVD() As DVD
        Get
            Return mDVD
        End Get
        Set(ByVal Value As DVD)
            mDVD = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Object but keeps it as a String via CStr, so later tests compare against the
    ''' literal mode names.
    ''' </summary>
    Public Property ScreenType() As Object
        Get
            Return mScreenType
        End Get
        Set(ByVal Value As Object)
            mScreenType = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Fills the owner and borrower lists with a blank string at index 0, followed by every Person
    ''' in modCommon.oPeople in list order. Index 0 is the "nobody" choice; LoadDVD relies on it by
    ''' starting at index 1, and the save handler relies on it by testing SelectedIndex &gt; 0.
    ''' </summary>
    Private Sub LoadPeople()
        ' Clear the combo boxes
        cboOwner.Items.Clear()
        cboOwner.Items.Add("")

        cboBorrower.Items.Clear()
        cboBorrower.Items.Add("")

        Dim vPerson As Person
        Dim i As Integer
        For i = 0 To modCommon.oPeople.Count - 1
            vPerson = modCommon.oPeople.Item(i)
            cboOwner.Items.Add(vPerson)
            cboBorrower.Items.Add(vPerson)
        Next

        vPerson = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as LoadPeople: a blank entry at index 0, then every Category from
    ''' modCommon.oCategories, so category ID lookups also skip index 0.
    ''' </summary>
    Private Sub LoadCategories()
        cboCategory.Items.Clear()
        cboCategory.Items.Add("")

        Dim vCategory As Category
        Dim i As Integer
        For i = 0 To modCommon.oCategories.Count - 1
            vCategory = modCommon.oCategories.Item(i)
            cboCategory.Items.Add(vCategory)
        Next

        vCategory = Nothing
    End Sub

    ''' <summary>
    ''' The lists must be filled before the mode branch, because both Add (SelectedIndex = 0) and
    ''' Edit (ID matching in LoadDVD) need the blank entry and the Person and Category items to
    ''' exist.
    ''' </summary>
    Private Sub frmAddDVD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = modCommon.mCaption

        Me.LoadPeople()
        Me.LoadCategories()

        ' Add clears every field and selects the blank entry in each combo. The default region is
        ' applied as an index into cboRegion, so iDefaultRegion must be within that combo's item
        ' range.
        Select Case Me.mScreenType
            Case "Add"
                txtDVDName.Text = ""
                cboOwner.SelectedIndex = 0
                cboBorrower.SelectedIndex = 0
                cboCategory.SelectedIndex = 0
                dtpBorrowedDate.Text = ""
                txtNotes.Text = ""
                dtpPurchasedDate.Text = ""
                cboRegion.SelectedIndex = modCommon.iDefaultRegion
            Case "Edit"
                LoadDVD()
        End Select

        txtDVDName.Focus()
    End Sub

    ''' <summary>
    ''' Copies the DVD's text fields, then selects combo items by matching stored IDs. A stored ID
    ''' of 0 or less, or one with no matching entry, leaves that combo's selection unchanged.
    ''' </summary>
    Private Sub LoadDVD()
        txtDVDName.Text = mDVD.Name
        dtpBorrowedDate.Text = mDVD.BorrowedDate
        txtNotes.Text = mDVD.Notes
        dtpPurchasedDate.Text = mDVD.PurchasedDate

        Dim i As Integer

        If mDVD.Owner > 0 Then
            ' Starts at 1 to skip the blank string at index 0, which would fail the CType to
            ' Person. For example, Owner = 7 with people whose IDs are 3 and 7 at indexes 1 and 2
            ' selects index 2.
            For i = 1 To cboOwner.Items.Count - 1
                If CType(cboOwner.Items(i), Person).ID = mDVD.Owner Then
                    cboOwner.SelectedItem = cboOwner.Items(i)
                End If
            Next
        End If

        If mDVD.Borrower > 0 Then
            For i = 1 To cboBorrower.Items.Count - 1
                If CType(cboBorrower.Items(i), Person).ID = mDVD.Borrower Then
                    cboBorrower.SelectedItem = cboBorrower.Items(i)
                End If
            Next
        End If

        If mDVD.Category > 0 Then
            For i = 1 To cboCategory.Items.Count - 1
                If CType(cboCategory.Items(i), Category).ID = mDVD.Category Then
                    cboCategory.SelectedItem = cboCategory.Items(i)
                End If
            Next
        End If

        ' The region number is used directly as the combo index, so region 2 selects the third
        ' item. The save handler reverses this by storing SelectedIndex.
        If mDVD.Region > 0 Then
            cboRegion.SelectedIndex = mDVD.Region
        Else
            cboRegion.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Hides the soft input panel when the name box loses focus. GotFocus on either text box turns
    ''' it back on, and each change raises InputPanel1_EnabledChanged, which resizes the tabs.
    ''' </summary>
    Private Sub txtDVDName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDVDName.LostFocus
        If not InputPanel1 Is Nothing Then
            InputPanel1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables cut, copy and delete unless the last focused text box is empty. When no text box has
    ''' been focused yet, they stay enabled and their handlers match no case. Paste depends only on
    ''' whether the shared string is non-empty.
    ''' </summary>
    Private Sub cmuEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuEdit.Popup
        Dim bEnable As Boolean = True
        Select Case mClipboardFocus
            Case "txtDVDName"
                If txtDVDName.Text = "" Then
                    bEnable = False
                End If
            Case "txtNotes"
                If txtNotes.Text = "" Then
                    bEnable = False
                End If
        End Select

        cmuEditCut.Enabled = bEnable
        cmuEditCopy.Enabled = bEnable
        cmuEditDelete.Enabled = bEnable

        If modCommon.mClipboard = "" Then
            cmuEditPaste.Enabled = False
        Else
            cmuEditPaste.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Copy, cut and paste work on the whole text of the target box rather than a selection, and
    ''' the value is kept in modCommon.mClipboard rather than on this form.
    ''' </summary>
    Private Sub cmuEditCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuEditCopy.Click
        Select Case mClipboardFocus
            Case "txtDVDName"
                modCommon.mClipboard = txtDVDName.Text
            Case "txtNotes"
                modCommon.mClipboard = txtNotes.Text
        End Select
    End Sub

    ''' <summary>
    ''' Pasting replaces the box's entire text with the shared string instead of inserting at the
    ''' caret.
    ''' </summary>
    Private Sub cmuEditPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuEditPaste.Click
        Select Case mClipboardFocus
            Case "txtDVDName"
                txtDVDName.Text = modCommon.mClipboard
            Case "txtNotes"
                txtNotes.Text = modCommon.mClipboard
        End Select
    End Sub

    Private Sub cmuEditCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuEditCut.Click
        Select Case mClipboardFocus
            Case "txtDVDName"
                modCommon.mClipboard = txtDVDName.Text
                txtDVDName.Text = ""
            Case "txtNotes"
                modCommon.mClipboard = txtNotes.Text
                txtNotes.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' Delete empties the target box but leaves the shared clipboard string as it was.
    ''' </summary>
    Private Sub cmuEditDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuEditDelete.Click
        Select Case mClipboardFocus
            Case "txtDVDName"
                txtDVDName.Text = ""
            Case "txtNotes"
                txtNotes.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' The handler does not check which toolbar button raised the event; every click runs the save
    ''' path below.
    ''' </summary>
    Private Sub tbrAddDVD_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrAddDVD.ButtonClick
        ' Any open calendar popup is closed before the picker text is read into the record.
        CheckPopupVisible()

        Dim iBorrower As Integer
        Dim iCategory As Integer
        Dim iOwner As Integer

        ' A SelectedIndex of 0 (the blank entry) or -1 (nothing selected) leaves the ID at 0,
        ' which means "none". LoadDVD treats 0 the same way on the next edit.
        If cboOwner.SelectedIndex > 0 Then
            iOwner = CType(cboOwner.SelectedItem, Person).ID
        End If
        If cboBorrower.SelectedIndex > 0 Then
            iBorrower = CType(cboBorrower.SelectedItem, Person).ID
        End If
        If cboCategory.SelectedIndex > 0 Then
            iCategory = CType(cboCategory.SelectedItem, Category).ID
        End If

        With mDVD
            .Name = txtDVDName.Text
            .Owner = iOwner
            .Borrower = iBorrower
            .Category = iCategory
            .BorrowedDate = dtpBorrowedDate.Text
            .Notes = txtNotes.Text
            .PurchasedDate = dtpPurchasedDate.Text
            ' Maps -1 to 0 so an unselected region saves as 0; any other index is stored as the
            ' region number itself.
            .Region = CType(IIf(cboRegion.SelectedIndex > 0, cboRegion.SelectedIndex, 0), Integer)
        End With

        ' Add and Edit pass the same values, Edit also passing the existing ID. The final True
        ' argument is passed in both cases.
        If Me.mScreenType = "Add" Then
            modCommon.oXML.AddDVD(Me.mDVD.Name, Me.mDVD.Owner, Me.mDVD.Borrower, Me.mDVD.Category, Me.mDVD.BorrowedDate, Me.mDVD.Notes, Me.mDVD.PurchasedDate, Me.mDVD.Region, True)
        Else
            modCommon.oXML.EditDVD(Me.mDVD.ID, Me.mDVD.Name, Me.mDVD.Owner, Me.mDVD.Borrower, Me.mDVD.Category, Me.mDVD.BorrowedDate, Me.mDVD.Notes, Me.mDVD.PurchasedDate, Me.mDVD.Region, True)
        End If

        ' This must follow AddDVD. The new record's ID is taken as one less than oXML.NextDVDID,
        ' e.g. NextDVDID of 15 after the add gives ID 14, and that ID is left on the object
        ' returned by the DVD property.
        If Me.mScreenType = "Add" Then
            mDVD.ID = modCommon.oXML.NextDVDID - 1
        End If

        modCommon.oSound.Play()

        ' The form closes after every save; no path keeps it open for another entry.
        Close()
    End Sub

    Private Sub txtDVDName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDVDName.TextChanged
        ' The save button is usable only while the name is non-empty; a name made only of spaces
        ' still counts as non-empty.
        tbrSave.Enabled = Not txtDVDName.Text = ""
    End Sub

    ''' <summary>
    ''' Records this box as the edit menu target and shows the soft input panel; the matching
    ''' LostFocus handler hides it again.
    ''' </summary>
    Private Sub txtDVDName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDVDName.GotFocus

        Me.CheckPopupVisible()
        mClipboardFocus = "txtDVDName"
        InputPanel1.Enabled = True
    End Sub

    ''' <summary>
    ''' Clicks on the form surface close any open date popup.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.CheckPopupVisible()
    End Sub

    Private Sub tabGeneral_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tabGeneral.MouseDown
        Me.CheckPopupVisible()
    End Sub

    ''' <summary>
    ''' Closes the drop-down calendar of either date picker, and is called from focus, click and
    ''' tab-change handlers so an open popup goes away when the user moves elsewhere. It returns
    ''' early while either picker is still Nothing, as is the case for events raised during
    ''' InitializeComponent before the constructor creates the pickers.
    ''' </summary>
    Private Sub CheckPopupVisible()
        If dtpBorrowedDate Is Nothing Or dtpPurchasedDate Is Nothing Then Exit Sub

        If dtpBorrowedDate.PopupVisible Then
            dtpBorrowedDate.PopupVisible = False
        End If

        If dtpPurchasedDate.PopupVisible Then
            dtpPurchasedDate.PopupVisible = False
        End If
    End Sub

    Private Sub tabAdditional_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tabAdditional.MouseDown
        Me.CheckPopupVisible()
    End Sub

    Private Sub cboOwner_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOwner.GotFocus
        Me.CheckPopupVisible()
    End Sub

    Private Sub cboCategory_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.GotFocus
        Me.CheckPopupVisible()
    End Sub

    Private Sub cboBorrower_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBorrower.GotFocus
        Me.CheckPopupVisible()
    End Sub

    Private Sub cboRegion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRegion.GotFocus
        Me.CheckPopupVisible()
    End Sub

    ''' <summary>
    ''' Same pattern as the name box: sets the edit menu target and shows the input panel.
    ''' </summary>
    Private Sub txtNotes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.GotFocus
        Me.CheckPopupVisible()
        mClipboardFocus = "txtNotes"
        InputPanel1.Enabled = True
    End Sub

    Private Sub txtNotes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.LostFocus
        If not InputPanel1 Is Nothing Then
            InputPanel1.Enabled = False
        End If
    End Sub

    Private Sub tabAddDVD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAddDVD.SelectedIndexChanged
        Me.CheckPopupVisible()
    End Sub

    ''' <summary>
    ''' Choosing the blank entry, or losing the selection, clears the borrowed date so the date is
    ''' not saved without a borrower. Picking a person leaves the date untouched.
    ''' </summary>
    Private Sub cboBorrower_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBorrower.SelectedIndexChanged
        ' If the person has no DVD's on loan then there is no borrowed date to be set
        If cboBorrower.SelectedIndex <= 0 AndAlso dtpBorrowedDate.Text <> "" Then
            dtpBorrowedDate.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Chooses the layout by comparing screen width with height: equal is square, wider is
    ''' landscape, otherwise portrait. For example, a 240 x 320 non-VGA screen runs
    ''' SetPortraitScreen. The input panel handler is called last so that a visible soft keyboard
    ''' still shortens the tab control after the full-size layout is applied.
    ''' </summary>
    Private Sub frmAddDVD_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not CheckVGA() Then
            Select Case Screen.PrimaryScreen.Bounds.Width
                Case Screen.PrimaryScreen.Bounds.Height
                    ' Square Screen
                    SetSquareScreen()
                Case Is > Screen.PrimaryScreen.Bounds.Height
                    ' Landscape Screen
                    SetLandscapeScreen()
                Case Else
                    ' Portrait Screen
                    SetPortraitScreen()
            End Select
        Else
            Select Case Screen.PrimaryScreen.Bounds.Width
                Case Screen.PrimaryScreen.Bounds.Height
                    ' Square Screen
                    SetSquareVGAScreen()
                Case Is > Screen.PrimaryScreen.Bounds.Height
                    ' Landscape Screen
                    SetLandscapeVGAScreen()
                Case Else
                    ' Portrait Screen
                    SetPortraitVGAScreen()
            End Select
        End If

        InputPanel1_EnabledChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Fixed bounds for a non-VGA portrait screen. Controls form two groups whose Y values each
    ''' start at 16: name, owner, borrower, category and borrowed date in one, and notes, region and
    ''' purchased date in the other. Each control is tested for Nothing so that a Resize raised
    ''' while fields are still unassigned skips the missing ones.
    ''' </summary>
    Private Sub SetPortraitScreen()
        If Not tabAddDVD Is Nothing Then
            tabAddDVD.Size = New Size(240, 272)
        End If

        If Not lblDVDName Is Nothing Then
            lblDVDName.Bounds = New Rectangle(8, 16, 40, 16)
        End If
        If Not txtDVDName Is Nothing Then
            txtDVDName.Bounds = New Rectangle(72, 16, 152, 20)
        End If

        If Not lblPerson Is Nothing Then
            lblPerson.Bounds = New Rectangle(8, 48, 48, 16)
        End If
        If Not cboOwner Is Nothing Then
            cboOwner.Bounds = New Rectangle(72, 48, 152, 41)
        End If

        If Not lblBorrower Is Nothing Then
            lblBorrower.Bounds = New Rectangle(8, 80, 56, 16)
        End If
        If Not lblCategory Is Nothing Then
            lblCategory.Bounds = New Rectangle(8, 112, 56, 16)
        End If

        If Not cboBorrower Is Nothing Then
            cboBorrower.Bounds = New Rectangle(72, 80, 152, 21)
        End If
        If Not cboCategory Is Nothing Then
            cboCategory.Bounds = New Rectangle(72, 112, 152, 21)
        End If

        If Not lblBorrowedDateLabel Is Nothing Then
            lblBorrowedDateLabel.Bounds = New Rectangle(8, 145, 88, 16)
        End If
        If Not dtpBorrowedDate Is Nothing Then
            dtpBorrowedDate.Bounds = New Rectangle(112, 145, 112, 17)
        End If

        If Not lblNotes Is Nothing Then
            lblNotes.Bounds = New Rectangle(8, 16, 40, 16)
        End If
        If Not txtNotes Is Nothing Then
            txtNotes.Bounds = New Rectangle(72, 16, 152, 40)
        End If

        If Not lblRegion Is Nothing Then
            lblRegion.Bounds = New Rectangle(8, 72, 48, 16)
        End If
        If Not cboRegion Is Nothing Then
            cboRegion.Bounds = New Rectangle(72, 72, 152, 21)
        End If
        If Not lblPurchasedDateLabel Is Nothing Then
            lblPurchasedDateLabel.Bounds = New Rectangle(8, 112, 96, 16)
        End If
        If Not dtpPurchasedDate Is Nothing Then
            dtpPurchasedDate.Bounds = New Rectangle(112, 112, 112, 17)
        End If
    End Sub

    ''' <summary>
    ''' Same positions as portrait, but the tab is 320 x 188 and the input controls widen from 152
    ''' to 232 (the date pickers from 112 to 192), keeping every right edge at 304.
    ''' </summary>
    Private Sub SetLandscapeScreen()
        If Not tabAddDVD Is Nothing Then
            tabAddDVD.Size = New Size(320, 188)
        End If

        If Not lblDVDName Is Nothing Then
            lblDVDName.Bounds = New Rectangle(8, 16, 40, 16)
        End If
        If Not txtDVDName Is Nothing Then
            txtDVDName.Bounds = New Rectangle(72, 16, 232, 20)
        End If

        If Not lblPerson Is Nothing Then
            lblPerson.Bounds = New Rectangle(8, 48, 48, 16)
        End If
        If Not cboOwner Is Nothing Then
            cboOwner.Bounds = New Rectangle(72, 48, 232, 41)
        End If

        If Not lblBorrower Is Nothing Then
            lblBorrower.Bounds = New Rectangle(8, 80, 56, 16)
        End If
        If Not cboBorrower Is Nothing Then
            cboBorrower.Bounds = New Rectangle(72, 80, 232, 21)
        End If

        If Not lblCategory Is Nothing Then
            lblCategory.Bounds = New Rectangle(8, 112, 56, 16)
        End If
        If Not cboCategory Is Nothing Then
            cboCategory.Bounds = New Rectangle(72, 112, 232, 21)
        End If

        If Not lblBorrowedDateLabel Is Nothing Then
            lblBorrowedDateLabel.Bounds = New Rectangle(8, 145, 88, 16)
        End If
        If Not dtpBorrowedDate Is Nothing Then
            dtpBorrowedDate.Bounds = New Rectangle(112, 145, 192, 17)
        End If

        If Not lblNotes Is Nothing Then
            lblNotes.Bounds = New Rectangle(8, 16, 40, 16)
        End If
        If Not txtNotes Is Nothing Then
            txtNotes.Bounds = New Rectangle(72, 16, 232, 40)
        End If

        If Not lblRegion Is Nothing Then
            lblRegion.Bounds = New Rectangle(8, 72, 48, 16)
        End If
        If Not cboRegion Is Nothing Then
            cboRegion.Bounds = New Rectangle(72, 72, 232, 21)
        End If
        If Not lblPurchasedDateLabel Is Nothing Then
            lblPurchasedDateLabel.Bounds = New Rectangle(8, 112, 96, 16)
        End If
        If Not dtpPurchasedDate Is Nothing Then
            dtpPurchasedDate.Bounds = New Rectangle(112, 112, 192, 17)
        End If
    End Sub

    ''' <summary>
    ''' Uses the portrait widths with the landscape tab height of 188, giving a 240 x 188 tab.
    ''' </summary>
    Private Sub SetSquareScreen()
        If Not tabAddDVD Is Nothing Then
            tabAddDVD.Size = New Size(240, 188)
        End If

        If Not lblDVDName Is Nothing Then
            lblDVDName.Bounds = New Rectangle(8, 16, 40, 16)
        End If
        If Not txtDVDName Is Nothing Then
            txtDVDName.Bounds = New Rectangle(72, 16, 152, 20)
        End If

        If Not lblPerson Is Nothing Then
            lblPerson.Bounds = New Rectangle(8, 48, 48, 16)
        End If
        If Not cboOwner Is Nothing Then
            cboOwner.Bounds = New Rectangle(72, 48, 152, 41)
        End If

        If Not lblBorrower Is Nothing Then
            lblBorrower.Bounds = New Rectangle(8, 80, 56, 16)
        End If
        If Not cboBorrower Is Nothing Then
            cboBorrower.Bounds = New Rectangle(72, 80, 152, 21)
        End If

        If Not lblCategory Is Nothing Then
            lblCategory.Bounds = New Rectangle(8, 112, 56, 16)
        End If
        If Not cboCategory Is Nothing Then
            cboCategory.Bounds = New Rectangle(72, 112, 152, 21)
        End If

        If Not lblBorrowedDateLabel Is Nothing Then
            lblBorrowedDateLabel.Bounds = New Rectangle(8, 145, 88, 16)
        End If
        If Not dtpBorrowedDate Is Nothing Then
            dtpBorrowedDate.Bounds = New Rectangle(112, 145, 112, 17)
        End If

        If Not lblNotes Is Nothing Then
            lblNotes.Bounds = New Rectangle(8, 16, 40, 16)
        End If
        If Not txtNotes Is Nothing Then
            txtNotes.Bounds = New Rectangle(72, 16, 152, 40)
        End If

        If Not lblRegion Is Nothing Then
            lblRegion.Bounds = New Rectangle(8, 72, 48, 16)
        End If
        If Not cboRegion Is Nothing Then
            cboRegion.Bounds = New Rectangle(72, 72, 152, 21)
        End If
        If Not lblPurchasedDateLabel Is Nothing Then
            lblPurchasedDateLabel.Bounds = New Rectangle(8, 112, 96, 16)
        End If
        If Not dtpPurchasedDate Is Nothing Then
            dtpPurchasedDate.Bounds = New Rectangle(112, 112, 112, 17)
        End If
    End Sub

    ''' <summary>
    ''' Every value is double the non-VGA portrait layout. For example, the name box at
    ''' (72,16,152,20) becomes (144,32,304,40), and the tab grows from 240 x 272 to 480 x 544.
    ''' </summary>
    Private Sub SetPortraitVGAScreen()
        If Not tabAddDVD Is Nothing Then
            tabAddDVD.Size = New Size(480, 544)
        End If

        If Not lblDVDName Is Nothing Then
            lblDVDName.Bounds = New Rectangle(16, 32, 80, 32)
        End If
        If Not txtDVDName Is Nothing Then
            txtDVDName.Bounds = New Rectangle(144, 32, 304, 40)
        End If

        If Not lblPerson Is Nothing Then
            lblPerson.Bounds = New Rectangle(16, 96, 96, 32)
        End If
        If Not cboOwner Is Nothing Then
            cboOwner.Bounds = New Rectangle(144, 96, 304, 82)
        End If

        If Not lblBorrower Is Nothing Then
            lblBorrower.Bounds = New Rectangle(16, 160, 112, 32)
        End If
        If Not cboBorrower Is Nothing Then
            cboBorrower.Bounds = New Rectangle(144, 160, 304, 42)
        End If

        If Not lblCategory Is Nothing Then
            lblCategory.Bounds = New Rectangle(16, 224, 112, 32)
        End If
        If Not cboCategory Is Nothing Then
            cboCategory.Bounds = New Rectangle(144, 224, 304, 42)
        End If

        If Not dtpBorrowedDate Is Nothing Then
            dtpBorrowedDate.Bounds = New Rectangle(224, 290, 224, 34)
        End If
        If Not lblBorrowedDateLabel Is Nothing Then
            lblBorrowedDateLabel.Bounds = New Rectangle(16, 290, 176, 32)
        End If

        If Not lblNotes Is Nothing Then
            lblNotes.Bounds = New Rectangle(16, 32, 80, 32)
        End If
        If Not txtNotes Is Nothing Then
            txtNotes.Bounds = New Rectangle(144, 32, 304, 80)
        End If

        If Not lblRegion Is Nothing Then
            lblRegion.Bounds = New Rectangle(16, 144, 96, 32)
        End If
        If Not cboRegion Is Nothing Then
            cboRegion.Bounds = New Rectangle(144, 144, 304, 42)
        End If
        If Not lblPurchasedDateLabel Is Nothing Then
            lblPurchasedDateLabel.Bounds = New Rectangle(16, 224, 192, 32)
        End If
        If Not dtpPurchasedDate Is Nothing Then
            dtpPurchasedDate.Bounds = New Rectangle(224, 224, 224, 34)
        End If
    End Sub

    ''' <summary>
    ''' Every value is double SetLandscapeScreen: the tab is 640 x 376, the inputs are 464 wide and
    ''' the date pickers are 384 wide, with right edges at 608.
    ''' </summary>
    Private Sub SetLandscapeVGAScreen()
        If Not tabAddDVD Is Nothing Then
            tabAddDVD.Size = New Size(640, 376)
        End If

        If Not lblDVDName Is Nothing Then
            lblDVDName.Bounds = New Rectangle(16, 32, 80, 32)
        End If
        If Not txtDVDName Is Nothing Then
            txtDVDName.Bounds = New Rectangle(144, 32, 464, 40)
        End If

        If Not lblPerson Is Nothing Then
            lblPerson.Bounds = New Rectangle(16, 96, 96, 32)
        End If
        If Not cboOwner Is Nothing Then
            cboOwner.Bounds = New Rectangle(144, 96, 464, 82)
        End If

        If Not lblBorrower Is Nothing Then
            lblBorrower.Bounds = New Rectangle(16, 160, 112, 32)
        End If
        If Not cboBorrower Is Nothing Then
            cboBorrower.Bounds = New Rectangle(144, 160, 464, 42)
        End If

        If Not lblCategory Is Nothing Then
            lblCategory.Bounds = New Rectangle(16, 224, 112, 32)
        End If
        If Not cboCategory Is Nothing Then
            cboCategory.Bounds = New Rectangle(144, 224, 464, 42)
        End If

        If Not lblBorrowedDateLabel Is Nothing Then
            lblBorrowedDateLabel.Bounds = New Rectangle(16, 290, 176, 32)
        End If
        If Not dtpBorrowedDate Is Nothing Then
            dtpBorrowedDate.Bounds = New Rectangle(224, 290, 384, 34)
        End If

        If Not lblNotes Is Nothing Then
            lblNotes.Bounds = New Rectangle(16, 32, 80, 32)
        End If
        If Not txtNotes Is Nothing Then
            txtNotes.Bounds = New Rectangle(144, 32, 464, 80)
        End If

        If Not lblRegion Is Nothing Then
            lblRegion.Bounds = New Rectangle(16, 144, 96, 32)
        End If
        If Not cboRegion Is Nothing Then
            cboRegion.Bounds = New Rectangle(144, 144, 464, 42)
        End If
        If Not lblPurchasedDateLabel Is Nothing Then
            lblPurchasedDateLabel.Bounds = New Rectangle(16, 224, 192, 32)
        End If
        If Not dtpPurchasedDate Is Nothing Then
            dtpPurchasedDate.Bounds = New Rectangle(224, 224, 384, 34)
        End If

    End Sub

    ''' <summary>
    ''' Double the non-VGA square layout: portrait VGA positions with a 480 x 376 tab.
    ''' </summary>
    Private Sub SetSquareVGAScreen()
        If Not tabAddDVD Is Nothing Then
            tabAddDVD.Size = New Size(480, 376)
        End If

        If Not lblDVDName Is Nothing Then
            lblDVDName.Bounds = New Rectangle(16, 32, 80, 32)
        End If
        If Not txtDVDName Is Nothing Then
            txtDVDName.Bounds = New Rectangle(144, 32, 304, 40)
        End If

        If Not lblPerson Is Nothing Then
            lblPerson.Bounds = New Rectangle(16, 96, 96, 32)
        End If
        If Not cboOwner Is Nothing Then
            cboOwner.Bounds = New Rectangle(144, 96, 304, 82)
        End If

        If Not lblBorrower Is Nothing Then
            lblBorrower.Bounds = New Rectangle(16, 160, 112, 32)
        End If
        If Not cboBorrower Is Nothing Then
            cboBorrower.Bounds = New Rectangle(144, 160, 304, 42)
        End If

        If Not lblCategory Is Nothing Then
            lblCategory.Bounds = New Rectangle(16, 224, 112, 32)
        End If
        If Not cboCategory Is Nothing Then
            cboCategory.Bounds = New Rectangle(144, 224, 304, 42)
        End If

        If Not dtpBorrowedDate Is Nothing Then
            dtpBorrowedDate.Bounds = New Rectangle(224, 290, 224, 34)
        End If
        If Not lblBorrowedDateLabel Is Nothing Then
            lblBorrowedDateLabel.Bounds = New Rectangle(16, 290, 176, 32)
        End If

        If Not lblNotes Is Nothing Then
            lblNotes.Bounds = New Rectangle(16, 32, 80, 32)
        End If
        If Not txtNotes Is Nothing Then
            txtNotes.Bounds = New Rectangle(144, 32, 304, 80)
        End If

        If Not lblRegion Is Nothing Then
            lblRegion.Bounds = New Rectangle(16, 144, 96, 32)
        End If
        If Not cboRegion Is Nothing Then
            cboRegion.Bounds = New Rectangle(144, 144, 304, 42)
        End If
        If Not lblPurchasedDateLabel Is Nothing Then
            lblPurchasedDateLabel.Bounds = New Rectangle(16, 224, 192, 32)
        End If
        If Not dtpPurchasedDate Is Nothing Then
            dtpPurchasedDate.Bounds = New Rectangle(224, 224, 224, 34)
        End If
    End Sub

    ''' <summary>
    ''' Runs when the soft input panel is shown or hidden, and after every Resize. The tab height
    ''' changes only when mPortrait is True and the screen is not square: non-VGA uses 272 hidden
    ''' and 192 shown, an 80-pixel cut, while VGA uses 544 and 384, a 160-pixel cut. In other cases
    ''' the size set by Resize is left as is.
    ''' </summary>
    Private Sub InputPanel1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel1.EnabledChanged
        ' Check to see if the form is in Portrait mode
        If mPortrait = True And Screen.PrimaryScreen.Bounds.Width <> Screen.PrimaryScreen.Bounds.Height Then
            ' Check if we are running on a VGA Appliance
            If Not CheckVGA() Then
                If Not Me.InputPanel1.Enabled Then
                    If Not tabAddDVD Is Nothing Then
                        tabAddDVD.Size = New Size(240, 272)
                    End If
                Else
                    If Not tabAddDVD Is Nothing Then
                        tabAddDVD.Size = New Size(240, 192)
                    End If
                End If
            Else
                If Not Me.InputPanel1.Enabled Then
                    If Not tabAddDVD Is Nothing Then
                        tabAddDVD.Size = New Size(480, 544)
                    End If
                Else
                    If Not tabAddDVD Is Nothing Then
                        tabAddDVD.Size = New Size(480, 384)
                    End If
                End If
            End If
        End If
    End Sub

End Class
