Partial Class frmListing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mnuSettingsRegionNone As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSeperator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbOpenDatabase As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmdDeleteCategory As System.Windows.Forms.Button
    Friend WithEvents tbbSeperator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuSettingsTextSizeExtraSmall As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSeperator2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSeperator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpenDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileCreateDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsTextSizeSmall As System.Windows.Forms.MenuItem
    Friend WithEvents chkOwner As System.Windows.Forms.CheckBox
    Friend WithEvents cboPeople As System.Windows.Forms.ComboBox
    Friend WithEvents lblPeople As System.Windows.Forms.Label
    Friend WithEvents txtForenames As System.Windows.Forms.TextBox
    Friend WithEvents lblForenames As System.Windows.Forms.Label
    Friend WithEvents lblCategoryDescription As System.Windows.Forms.Label
    Friend WithEvents mnuSettingsTextSize As System.Windows.Forms.MenuItem
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents tabPeople As System.Windows.Forms.TabPage
    Friend WithEvents tabDVD As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents mnuSettingsTextSizeNormal As System.Windows.Forms.MenuItem
    Friend WithEvents tbbDeleteDVD As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmuListDelete As System.Windows.Forms.MenuItem
    Friend WithEvents cmuListEdit As System.Windows.Forms.MenuItem
    Friend WithEvents txtCategoryDescription As System.Windows.Forms.TextBox
    Friend WithEvents cmuListAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.MenuItem
    Friend WithEvents cmuList As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbEditDVD As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAddDVD As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrMenu As System.Windows.Forms.ToolBar
    Friend WithEvents mnuSettingsTextSizeLarge As System.Windows.Forms.MenuItem
    Friend WithEvents cmdSaveCategory As System.Windows.Forms.Button
    Friend WithEvents mnuDVD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDVDDelete As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSeperator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuDVDEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDVDAdd As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolbar As System.Windows.Forms.ImageList
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboOwners As System.Windows.Forms.ComboBox
    Friend WithEvents mnuSettingsRemember As System.Windows.Forms.MenuItem
    Friend WithEvents cboCategories As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDeletePerson As System.Windows.Forms.Button
    Friend WithEvents mnuSettingsLastFilterYes As System.Windows.Forms.MenuItem
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmuEditDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsLastFilterNo As System.Windows.Forms.MenuItem
    Friend WithEvents cmuEditPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsRememberYes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsLastFilter As System.Windows.Forms.MenuItem
    Friend WithEvents cmuEditCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsRegionR6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsRememberNo As System.Windows.Forms.MenuItem
    Friend WithEvents cmuEditCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsRegionR5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmuEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSettingsRegionR4 As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuMainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuSettingsRegion As System.Windows.Forms.MenuItem
    Friend WithEvents cboFilter As System.Windows.Forms.ComboBox
    Friend WithEvents mnuSettingsRegionR3 As System.Windows.Forms.MenuItem
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents mnuSettingsRegionR2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsRegionR1 As System.Windows.Forms.MenuItem
    Friend WithEvents tabCategories As System.Windows.Forms.TabPage

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmListing))
        Me.mnuMainMenu = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileCreateDatabase = New System.Windows.Forms.MenuItem
        Me.mnuFileOpenDatabase = New System.Windows.Forms.MenuItem
        Me.mnuFileSeperator1 = New System.Windows.Forms.MenuItem
        Me.mnuFileAbout = New System.Windows.Forms.MenuItem
        Me.mnuFileSeperator2 = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.mnuSettings = New System.Windows.Forms.MenuItem
        Me.mnuSettingsTextSize = New System.Windows.Forms.MenuItem
        Me.mnuSettingsTextSizeExtraSmall = New System.Windows.Forms.MenuItem
        Me.mnuSettingsTextSizeSmall = New System.Windows.Forms.MenuItem
        Me.mnuSettingsTextSizeNormal = New System.Windows.Forms.MenuItem
        Me.mnuSettingsTextSizeLarge = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRemember = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRememberYes = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRememberNo = New System.Windows.Forms.MenuItem
        Me.mnuSettingsLastFilter = New System.Windows.Forms.MenuItem
        Me.mnuSettingsLastFilterYes = New System.Windows.Forms.MenuItem
        Me.mnuSettingsLastFilterNo = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegion = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegionNone = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegionR1 = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegionR2 = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegionR3 = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegionR4 = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegionR5 = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRegionR6 = New System.Windows.Forms.MenuItem
        Me.mnuDVD = New System.Windows.Forms.MenuItem
        Me.mnuDVDAdd = New System.Windows.Forms.MenuItem
        Me.mnuDVDEdit = New System.Windows.Forms.MenuItem
        Me.mnuDVDDelete = New System.Windows.Forms.MenuItem
        Me.imlToolbar = New System.Windows.Forms.ImageList
        Me.tbrMenu = New System.Windows.Forms.ToolBar
        Me.tbbSeperator1 = New System.Windows.Forms.ToolBarButton
        Me.tbbSave = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbOpenDatabase = New System.Windows.Forms.ToolBarButton
        Me.tbbSeperator2 = New System.Windows.Forms.ToolBarButton
        Me.tbbAddDVD = New System.Windows.Forms.ToolBarButton
        Me.tbbEditDVD = New System.Windows.Forms.ToolBarButton
        Me.tbbDeleteDVD = New System.Windows.Forms.ToolBarButton
        Me.tbbSeperator3 = New System.Windows.Forms.ToolBarButton
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.cmuList = New System.Windows.Forms.ContextMenu
        Me.cmuListAdd = New System.Windows.Forms.MenuItem
        Me.cmuListEdit = New System.Windows.Forms.MenuItem
        Me.cmuListDelete = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabDVD = New System.Windows.Forms.TabPage
        Me.cboOwners = New System.Windows.Forms.ComboBox
        Me.cboCategories = New System.Windows.Forms.ComboBox
        Me.cboFilter = New System.Windows.Forms.ComboBox
        Me.tabPeople = New System.Windows.Forms.TabPage
        Me.cmdDeletePerson = New System.Windows.Forms.Button
        Me.chkOwner = New System.Windows.Forms.CheckBox
        Me.cboPeople = New System.Windows.Forms.ComboBox
        Me.lblPeople = New System.Windows.Forms.Label
        Me.lblSurname = New System.Windows.Forms.Label
        Me.txtSurname = New System.Windows.Forms.TextBox
        Me.cmuEdit = New System.Windows.Forms.ContextMenu
        Me.cmuEditCut = New System.Windows.Forms.MenuItem
        Me.cmuEditCopy = New System.Windows.Forms.MenuItem
        Me.cmuEditPaste = New System.Windows.Forms.MenuItem
        Me.cmuEditDelete = New System.Windows.Forms.MenuItem
        Me.lblForenames = New System.Windows.Forms.Label
        Me.txtForenames = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.tabCategories = New System.Windows.Forms.TabPage
        Me.txtCategoryDescription = New System.Windows.Forms.TextBox
        Me.lblCategoryDescription = New System.Windows.Forms.Label
        Me.cmdDeleteCategory = New System.Windows.Forms.Button
        Me.cmdSaveCategory = New System.Windows.Forms.Button
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.MenuItems.Add(Me.mnuFile)
        Me.mnuMainMenu.MenuItems.Add(Me.mnuSettings)
        Me.mnuMainMenu.MenuItems.Add(Me.mnuDVD)
        '
        'mnuFile
        '
        Me.mnuFile.MenuItems.Add(Me.mnuFileCreateDatabase)
        Me.mnuFile.MenuItems.Add(Me.mnuFileOpenDatabase)
        Me.mnuFile.MenuItems.Add(Me.mnuFileSeperator1)
        Me.mnuFile.MenuItems.Add(Me.mnuFileAbout)
        Me.mnuFile.MenuItems.Add(Me.mnuFileSeperator2)
        Me.mnuFile.MenuItems.Add(Me.mnuFileExit)
        Me.mnuFile.Text = "&File"
        Me.mnuFileCreateDatabase.Text = "&Create Database"
        Me.mnuFileOpenDatabase.Text = "&Open Database"
        Me.mnuFileSeperator1.Text = "-"
        Me.mnuFileAbout.Text = "&About DVD Listing..."
        Me.mnuFileSeperator2.Text = "-"
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuSettings
        '
        Me.mnuSettings.MenuItems.Add(Me.mnuSettingsTextSize)
        Me.mnuSettings.MenuItems.Add(Me.mnuSettingsRemember)
        Me.mnuSettings.MenuItems.Add(Me.mnuSettingsLastFilter)
        Me.mnuSettings.MenuItems.Add(Me.mnuSettingsRegion)
        Me.mnuSettings.Text = "&Setup"
        Me.mnuSettingsTextSize.MenuItems.Add(Me.mnuSettingsTextSizeExtraSmall)
        Me.mnuSettingsTextSize.MenuItems.Add(Me.mnuSettingsTextSizeSmall)
        Me.mnuSettingsTextSize.MenuItems.Add(Me.mnuSettingsTextSizeNormal)
        Me.mnuSettingsTextSize.MenuItems.Add(Me.mnuSettingsTextSizeLarge)
        Me.mnuSettingsTextSize.Text = "Text Size"
        Me.mnuSettingsTextSizeExtraSmall.Text = "Extra Small"
        Me.mnuSettingsTextSizeSmall.Text = "Small"
        Me.mnuSettingsTextSizeNormal.Checked = True
        Me.mnuSettingsTextSizeNormal.Text = "Normal"
        Me.mnuSettingsTextSizeLarge.Text = "Large"
        Me.mnuSettingsRemember.MenuItems.Add(Me.mnuSettingsRememberYes)
        Me.mnuSettingsRemember.MenuItems.Add(Me.mnuSettingsRememberNo)
        Me.mnuSettingsRemember.Text = "Remember Last List"
        Me.mnuSettingsRememberYes.Checked = True
        Me.mnuSettingsRememberYes.Text = "Yes"
        Me.mnuSettingsRememberNo.Text = "No"
        Me.mnuSettingsLastFilter.Enabled = False
        Me.mnuSettingsLastFilter.MenuItems.Add(Me.mnuSettingsLastFilterYes)
        Me.mnuSettingsLastFilter.MenuItems.Add(Me.mnuSettingsLastFilterNo)
        Me.mnuSettingsLastFilter.Text = "Remember Last Filter"
        Me.mnuSettingsLastFilterYes.Text = "Yes"
        Me.mnuSettingsLastFilterNo.Checked = True
        Me.mnuSettingsLastFilterNo.Text = "No"
        Me.mnuSettingsRegion.MenuItems.Add(Me.mnuSettingsRegionNone)
        Me.mnuSettingsRegion.MenuItems.Add(Me.mnuSettingsRegionR1)
        Me.mnuSettingsRegion.MenuItems.Add(Me.mnuSettingsRegionR2)
        Me.mnuSettingsRegion.MenuItems.Add(Me.mnuSettingsRegionR3)
        Me.mnuSettingsRegion.MenuItems.Add(Me.mnuSettingsRegionR4)
        Me.mnuSettingsRegion.MenuItems.Add(Me.mnuSettingsRegionR5)
        Me.mnuSettingsRegion.MenuItems.Add(Me.mnuSettingsRegionR6)
        Me.mnuSettingsRegion.Text = "Default Region"
        Me.mnuSettingsRegionNone.Checked = True
        Me.mnuSettingsRegionNone.Text = "(None)"
        Me.mnuSettingsRegionR1.Text = "1: United States/Canada"
        Me.mnuSettingsRegionR2.Text = "2: Europe/Japan/Middle E/S Africa"
        Me.mnuSettingsRegionR3.Text = "3: SE Asia"
        Me.mnuSettingsRegionR4.Text = "4: Australia/South America"
        Me.mnuSettingsRegionR5.Text = "5: Africa/Russia/Rest of Asia"
        Me.mnuSettingsRegionR6.Text = "6: China"
        '
        'mnuDVD
        '
        Me.mnuDVD.MenuItems.Add(Me.mnuDVDAdd)
        Me.mnuDVD.MenuItems.Add(Me.mnuDVDEdit)
        Me.mnuDVD.MenuItems.Add(Me.mnuDVDDelete)
        Me.mnuDVD.Text = "D&VD"
        Me.mnuDVDAdd.Text = "&Add"
        Me.mnuDVDEdit.Enabled = False
        Me.mnuDVDEdit.Text = "&Edit"
        Me.mnuDVDDelete.Enabled = False
        Me.mnuDVDDelete.Text = "&Delete"
        '
        'imlToolbar
        '
        Me.imlToolbar.ImageSize = New System.Drawing.Size(16, 16)
        '
        'tbrMenu
        '
        Me.tbrMenu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbrMenu.Buttons.Add(Me.tbbSeperator1)
        Me.tbrMenu.Buttons.Add(Me.tbbSave)
        Me.tbrMenu.Buttons.Add(Me.tbbDelete)
        Me.tbrMenu.Buttons.Add(Me.tbbOpenDatabase)
        Me.tbrMenu.Buttons.Add(Me.tbbSeperator2)
        Me.tbrMenu.Buttons.Add(Me.tbbAddDVD)
        Me.tbrMenu.Buttons.Add(Me.tbbEditDVD)
        Me.tbrMenu.Buttons.Add(Me.tbbDeleteDVD)
        Me.tbrMenu.Buttons.Add(Me.tbbSeperator3)
        Me.tbrMenu.Buttons.Add(Me.tbbExit)
        Me.tbbSeperator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbbSave.Visible = False
        Me.tbbDelete.Visible = False
        Me.tbbSeperator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbbEditDVD.Enabled = False
        Me.tbbDeleteDVD.Enabled = False
        Me.tbbSeperator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'cmuList
        '
        Me.cmuList.MenuItems.Add(Me.cmuListAdd)
        Me.cmuList.MenuItems.Add(Me.cmuListEdit)
        Me.cmuList.MenuItems.Add(Me.cmuListDelete)
        Me.cmuListAdd.Text = "Add"
        Me.cmuListEdit.Text = "Edit"
        Me.cmuListDelete.Text = "Delete"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabDVD)
        Me.TabControl1.Controls.Add(Me.tabPeople)
        Me.TabControl1.Controls.Add(Me.tabCategories)
        Me.TabControl1.Font = New System.Drawing.Font("Teen Light", 8.249999!, System.Drawing.FontStyle.Bold)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 269)
        '
        'tabDVD
        '
        Me.tabDVD.Controls.Add(Me.cboOwners)
        Me.tabDVD.Controls.Add(Me.cboCategories)
        Me.tabDVD.Controls.Add(Me.cboFilter)
        Me.tabDVD.Location = New System.Drawing.Point(4, 4)
        Me.tabDVD.Size = New System.Drawing.Size(232, 242)
        Me.tabDVD.Text = "DVD's"
        '
        'cboOwners
        '
        Me.cboOwners.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cboOwners.Items.Add("(None)")
        Me.cboOwners.Items.Add("Owned DVD's")
        Me.cboOwners.Items.Add("Borrowed DVD's")
        Me.cboOwners.Items.Add("Loaned DVD's")
        Me.cboOwners.Items.Add("Unownded DVD's")
        Me.cboOwners.Location = New System.Drawing.Point(125, 22)
        Me.cboOwners.Size = New System.Drawing.Size(113, 21)
        Me.cboOwners.Visible = False
        '
        'cboCategories
        '
        Me.cboCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cboCategories.Items.Add("(None)")
        Me.cboCategories.Items.Add("Owned DVD's")
        Me.cboCategories.Items.Add("Borrowed DVD's")
        Me.cboCategories.Items.Add("Loaned DVD's")
        Me.cboCategories.Items.Add("Unownded DVD's")
        Me.cboCategories.Location = New System.Drawing.Point(125, 22)
        Me.cboCategories.Size = New System.Drawing.Size(113, 21)
        Me.cboCategories.Visible = False
        '
        'cboFilter
        '
        Me.cboFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cboFilter.Items.Add("(None)")
        Me.cboFilter.Items.Add("Owned DVD's")
        Me.cboFilter.Items.Add("Borrowed DVD's")
        Me.cboFilter.Items.Add("Loaned DVD's")
        Me.cboFilter.Items.Add("Filter by Owner...")
        Me.cboFilter.Items.Add("Filter by Borrower...")
        Me.cboFilter.Items.Add("Filter by Category...")
        Me.cboFilter.Location = New System.Drawing.Point(2, 22)
        Me.cboFilter.Size = New System.Drawing.Size(117, 21)
        Me.cboFilter.Visible = False
        '
        'tabPeople
        '
        Me.tabPeople.Controls.Add(Me.cmdDeletePerson)
        Me.tabPeople.Controls.Add(Me.chkOwner)
        Me.tabPeople.Controls.Add(Me.cboPeople)
        Me.tabPeople.Controls.Add(Me.lblPeople)
        Me.tabPeople.Controls.Add(Me.lblSurname)
        Me.tabPeople.Controls.Add(Me.txtSurname)
        Me.tabPeople.Controls.Add(Me.lblForenames)
        Me.tabPeople.Controls.Add(Me.txtForenames)
        Me.tabPeople.Controls.Add(Me.cmdSave)
        Me.tabPeople.Location = New System.Drawing.Point(4, 4)
        Me.tabPeople.Size = New System.Drawing.Size(232, 242)
        Me.tabPeople.Text = "People"
        '
        'cmdDeletePerson
        '
        Me.cmdDeletePerson.Enabled = False
        Me.cmdDeletePerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDeletePerson.Location = New System.Drawing.Point(96, 120)
        Me.cmdDeletePerson.Size = New System.Drawing.Size(56, 24)
        Me.cmdDeletePerson.Text = "Delete"
        Me.cmdDeletePerson.Visible = False
        '
        'chkOwner
        '
        Me.chkOwner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.249999!, System.Drawing.FontStyle.Bold)
        Me.chkOwner.ForeColor = System.Drawing.Color.Navy
        Me.chkOwner.Location = New System.Drawing.Point(8, 120)
        Me.chkOwner.Size = New System.Drawing.Size(64, 16)
        Me.chkOwner.Text = "Owner"
        '
        'cboPeople
        '
        Me.cboPeople.Location = New System.Drawing.Point(80, 8)
        Me.cboPeople.Size = New System.Drawing.Size(144, 22)
        '
        'lblPeople
        '
        Me.lblPeople.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPeople.ForeColor = System.Drawing.Color.Navy
        Me.lblPeople.Location = New System.Drawing.Point(8, 8)
        Me.lblPeople.Size = New System.Drawing.Size(48, 16)
        Me.lblPeople.Text = "People:"
        '
        'lblSurname
        '
        Me.lblSurname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSurname.ForeColor = System.Drawing.Color.Navy
        Me.lblSurname.Location = New System.Drawing.Point(8, 80)
        Me.lblSurname.Size = New System.Drawing.Size(56, 16)
        Me.lblSurname.Text = "Surname:"
        '
        'txtSurname
        '
        Me.txtSurname.ContextMenu = Me.cmuEdit
        Me.txtSurname.Location = New System.Drawing.Point(80, 80)
        Me.txtSurname.Size = New System.Drawing.Size(144, 20)
        Me.txtSurname.Text = ""
        '
        'cmuEdit
        '
        Me.cmuEdit.MenuItems.Add(Me.cmuEditCut)
        Me.cmuEdit.MenuItems.Add(Me.cmuEditCopy)
        Me.cmuEdit.MenuItems.Add(Me.cmuEditPaste)
        Me.cmuEdit.MenuItems.Add(Me.cmuEditDelete)
        Me.cmuEditCut.Text = "Cut"
        Me.cmuEditCopy.Text = "Copy"
        Me.cmuEditPaste.Text = "Paste"
        Me.cmuEditDelete.Text = "Delete"
        '
        'lblForenames
        '
        Me.lblForenames.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForenames.ForeColor = System.Drawing.Color.Navy
        Me.lblForenames.Location = New System.Drawing.Point(8, 48)
        Me.lblForenames.Size = New System.Drawing.Size(72, 16)
        Me.lblForenames.Text = "Forenames:"
        '
        'txtForenames
        '
        Me.txtForenames.ContextMenu = Me.cmuEdit
        Me.txtForenames.Location = New System.Drawing.Point(80, 48)
        Me.txtForenames.Size = New System.Drawing.Size(144, 20)
        Me.txtForenames.Text = ""
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.Location = New System.Drawing.Point(168, 120)
        Me.cmdSave.Size = New System.Drawing.Size(56, 24)
        Me.cmdSave.Text = "Save"
        Me.cmdSave.Visible = False
        '
        'tabCategories
        '
        Me.tabCategories.Controls.Add(Me.txtCategoryDescription)
        Me.tabCategories.Controls.Add(Me.lblCategoryDescription)
        Me.tabCategories.Controls.Add(Me.cmdDeleteCategory)
        Me.tabCategories.Controls.Add(Me.cmdSaveCategory)
        Me.tabCategories.Controls.Add(Me.cboCategory)
        Me.tabCategories.Controls.Add(Me.lblCategory)
        Me.tabCategories.Location = New System.Drawing.Point(4, 4)
        Me.tabCategories.Size = New System.Drawing.Size(232, 242)
        Me.tabCategories.Text = "Categories"
        '
        'txtCategoryDescription
        '
        Me.txtCategoryDescription.Location = New System.Drawing.Point(80, 48)
        Me.txtCategoryDescription.Size = New System.Drawing.Size(144, 20)
        Me.txtCategoryDescription.Text = ""
        '
        'lblCategoryDescription
        '
        Me.lblCategoryDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCategoryDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblCategoryDescription.Location = New System.Drawing.Point(8, 48)
        Me.lblCategoryDescription.Size = New System.Drawing.Size(72, 16)
        Me.lblCategoryDescription.Text = "Description:"
        '
        'cmdDeleteCategory
        '
        Me.cmdDeleteCategory.Enabled = False
        Me.cmdDeleteCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDeleteCategory.Location = New System.Drawing.Point(96, 88)
        Me.cmdDeleteCategory.Size = New System.Drawing.Size(56, 24)
        Me.cmdDeleteCategory.Text = "Delete"
        Me.cmdDeleteCategory.Visible = False
        '
        'cmdSaveCategory
        '
        Me.cmdSaveCategory.Enabled = False
        Me.cmdSaveCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSaveCategory.Location = New System.Drawing.Point(168, 88)
        Me.cmdSaveCategory.Size = New System.Drawing.Size(56, 24)
        Me.cmdSaveCategory.Text = "Save"
        Me.cmdSaveCategory.Visible = False
        '
        'cboCategory
        '
        Me.cboCategory.Location = New System.Drawing.Point(80, 8)
        Me.cboCategory.Size = New System.Drawing.Size(144, 22)
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCategory.ForeColor = System.Drawing.Color.Navy
        Me.lblCategory.Location = New System.Drawing.Point(8, 8)
        Me.lblCategory.Size = New System.Drawing.Size(56, 16)
        Me.lblCategory.Text = "Category:"
        '
        'frmListing
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tbrMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMainMenu
        Me.Text = "DVD Listing v3.1"

    End Sub

End Class
