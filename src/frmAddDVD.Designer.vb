Partial Class frmAddDVD
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAddDVD))
        Me.cmuEdit = New System.Windows.Forms.ContextMenu
        Me.cmuEditCut = New System.Windows.Forms.MenuItem
        Me.cmuEditCopy = New System.Windows.Forms.MenuItem
        Me.cmuEditPaste = New System.Windows.Forms.MenuItem
        Me.cmuEditDelete = New System.Windows.Forms.MenuItem
        Me.mnuMainMenu = New System.Windows.Forms.MainMenu
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel
        Me.tbrAddDVD = New System.Windows.Forms.ToolBar
        Me.tbrSave = New System.Windows.Forms.ToolBarButton
        Me.imlToolbar = New System.Windows.Forms.ImageList
        Me.tabAddDVD = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.lblBorrowedDate = New System.Windows.Forms.Label
        Me.lblBorrowedDateLabel = New System.Windows.Forms.Label
        Me.lblDVDName = New System.Windows.Forms.Label
        Me.txtDVDName = New System.Windows.Forms.TextBox
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblBorrower = New System.Windows.Forms.Label
        Me.cboBorrower = New System.Windows.Forms.ComboBox
        Me.lblPerson = New System.Windows.Forms.Label
        Me.cboOwner = New System.Windows.Forms.ComboBox
        Me.tabAdditional = New System.Windows.Forms.TabPage
        Me.lblPurchasedDate = New System.Windows.Forms.Label
        Me.lblPurchasedDateLabel = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.cboRegion = New System.Windows.Forms.ComboBox
        Me.lblRegion = New System.Windows.Forms.Label
        Me.cmuEdit.MenuItems.Add(Me.cmuEditCut)
        Me.cmuEdit.MenuItems.Add(Me.cmuEditCopy)
        Me.cmuEdit.MenuItems.Add(Me.cmuEditPaste)
        Me.cmuEdit.MenuItems.Add(Me.cmuEditDelete)
        '
        'cmuEditCut
        '
        Me.cmuEditCut.Text = "Cut"
        '
        'cmuEditCopy
        '
        Me.cmuEditCopy.Text = "Copy"
        '
        'cmuEditPaste
        '
        Me.cmuEditPaste.Text = "Paste"
        '
        'cmuEditDelete
        '
        Me.cmuEditDelete.Text = "Delete"
        '
        'tabAddDVD
        '
        Me.tabAddDVD.Controls.Add(Me.tabGeneral)
        Me.tabAddDVD.Controls.Add(Me.tabAdditional)
        Me.tabAddDVD.SelectedIndex = 0
        Me.tabAddDVD.Size = New System.Drawing.Size(240, 272)
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblBorrowedDate)
        Me.tabGeneral.Controls.Add(Me.lblBorrowedDateLabel)
        Me.tabGeneral.Controls.Add(Me.lblDVDName)
        Me.tabGeneral.Controls.Add(Me.txtDVDName)
        Me.tabGeneral.Controls.Add(Me.cboCategory)
        Me.tabGeneral.Controls.Add(Me.lblCategory)
        Me.tabGeneral.Controls.Add(Me.lblBorrower)
        Me.tabGeneral.Controls.Add(Me.cboBorrower)
        Me.tabGeneral.Controls.Add(Me.lblPerson)
        Me.tabGeneral.Controls.Add(Me.cboOwner)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 4)
        Me.tabGeneral.Size = New System.Drawing.Size(232, 246)
        Me.tabGeneral.Text = "General"
        '
        'lblBorrowedDate
        '
        Me.lblBorrowedDate.Location = New System.Drawing.Point(112, 152)
        Me.lblBorrowedDate.Size = New System.Drawing.Size(112, 17)
        '
        'lblBorrowedDateLabel
        '
        Me.lblBorrowedDateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBorrowedDateLabel.ForeColor = System.Drawing.Color.Navy
        Me.lblBorrowedDateLabel.Location = New System.Drawing.Point(8, 152)
        Me.lblBorrowedDateLabel.Size = New System.Drawing.Size(88, 16)
        Me.lblBorrowedDateLabel.Text = "Borrowed Date:"
        '
        'lblDVDName
        '
        Me.lblDVDName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDVDName.ForeColor = System.Drawing.Color.Navy
        Me.lblDVDName.Location = New System.Drawing.Point(8, 16)
        Me.lblDVDName.Size = New System.Drawing.Size(40, 16)
        Me.lblDVDName.Text = "Name:"
        '
        'txtDVDName
        '
        Me.txtDVDName.ContextMenu = Me.cmuEdit
        Me.txtDVDName.Location = New System.Drawing.Point(72, 16)
        Me.txtDVDName.Size = New System.Drawing.Size(152, 20)
        Me.txtDVDName.Text = ""
        '
        'cboCategory
        '
        Me.cboCategory.Location = New System.Drawing.Point(72, 112)
        Me.cboCategory.Size = New System.Drawing.Size(152, 21)
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCategory.ForeColor = System.Drawing.Color.Navy
        Me.lblCategory.Location = New System.Drawing.Point(8, 112)
        Me.lblCategory.Size = New System.Drawing.Size(56, 16)
        Me.lblCategory.Text = "Category:"
        '
        'lblBorrower
        '
        Me.lblBorrower.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBorrower.ForeColor = System.Drawing.Color.Navy
        Me.lblBorrower.Location = New System.Drawing.Point(8, 80)
        Me.lblBorrower.Size = New System.Drawing.Size(56, 16)
        Me.lblBorrower.Text = "Borrower:"
        '
        'cboBorrower
        '
        Me.cboBorrower.Location = New System.Drawing.Point(72, 80)
        Me.cboBorrower.Size = New System.Drawing.Size(152, 21)
        '
        'lblPerson
        '
        Me.lblPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPerson.ForeColor = System.Drawing.Color.Navy
        Me.lblPerson.Location = New System.Drawing.Point(8, 48)
        Me.lblPerson.Size = New System.Drawing.Size(48, 16)
        Me.lblPerson.Text = "Owner:"
        '
        'cboOwner
        '
        Me.cboOwner.Location = New System.Drawing.Point(72, 48)
        Me.cboOwner.Size = New System.Drawing.Size(152, 21)
        '
        'tabAdditional
        '
        Me.tabAdditional.Controls.Add(Me.lblPurchasedDate)
        Me.tabAdditional.Controls.Add(Me.lblPurchasedDateLabel)
        Me.tabAdditional.Controls.Add(Me.txtNotes)
        Me.tabAdditional.Controls.Add(Me.lblNotes)
        Me.tabAdditional.Controls.Add(Me.cboRegion)
        Me.tabAdditional.Controls.Add(Me.lblRegion)
        Me.tabAdditional.Location = New System.Drawing.Point(4, 4)
        Me.tabAdditional.Size = New System.Drawing.Size(232, 246)
        Me.tabAdditional.Text = "Additional"
        '
        'lblPurchasedDate
        '
        Me.lblPurchasedDate.Location = New System.Drawing.Point(112, 112)
        Me.lblPurchasedDate.Size = New System.Drawing.Size(112, 17)
        '
        'lblPurchasedDateLabel
        '
        Me.lblPurchasedDateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPurchasedDateLabel.ForeColor = System.Drawing.Color.Navy
        Me.lblPurchasedDateLabel.Location = New System.Drawing.Point(8, 112)
        Me.lblPurchasedDateLabel.Size = New System.Drawing.Size(96, 16)
        Me.lblPurchasedDateLabel.Text = "Purchased Date:"
        '
        'txtNotes
        '
        Me.txtNotes.ContextMenu = Me.cmuEdit
        Me.txtNotes.Location = New System.Drawing.Point(72, 16)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Size = New System.Drawing.Size(152, 40)
        Me.txtNotes.Text = ""
        '
        'lblNotes
        '
        Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.ForeColor = System.Drawing.Color.Navy
        Me.lblNotes.Location = New System.Drawing.Point(8, 16)
        Me.lblNotes.Size = New System.Drawing.Size(40, 16)
        Me.lblNotes.Text = "Notes:"
        '
        'cboRegion
        '
        Me.cboRegion.Items.Add("")
        Me.cboRegion.Items.Add("1: United States/Canada")
        Me.cboRegion.Items.Add("2: Europe/Japan/Middle E/S Africa")
        Me.cboRegion.Items.Add("3: SE Asia")
        Me.cboRegion.Items.Add("4: Australia/South America")
        Me.cboRegion.Items.Add("5: Africa/Rusia/Rest of Asia")
        Me.cboRegion.Items.Add("6: China")
        Me.cboRegion.Location = New System.Drawing.Point(72, 72)
        Me.cboRegion.Size = New System.Drawing.Size(152, 21)
        '
        'lblRegion
        '
        Me.lblRegion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRegion.ForeColor = System.Drawing.Color.Navy
        Me.lblRegion.Location = New System.Drawing.Point(8, 72)
        Me.lblRegion.Size = New System.Drawing.Size(48, 16)
        Me.lblRegion.Text = "Region:"
        '
        'frmAddDVD
        '
        Me.Controls.Add(Me.tabAddDVD)
        Me.Controls.Add(Me.tbrAddDVD)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMainMenu
        Me.Text = "Add DVD"

        If Not CheckVGA() Then
            Me.imlToolbar.Images.Add(New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DVDListing3.Save.ico")))
            Me.imlToolbar.ImageSize = New System.Drawing.Size(16, 16)
        Else
            Me.imlToolbar.Images.Add(New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DVDListing3.save_dvd.ico")))
            Me.imlToolbar.ImageSize = New System.Drawing.Size(32, 32)
        End If
        '
        'tbrAddDVD
        '
        Me.tbrAddDVD.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbrAddDVD.Buttons.Add(Me.tbrSave)
        Me.tbrAddDVD.ImageList = Me.imlToolbar
        '
        'tbrSave
        '
        Me.tbrSave.Enabled = False
        Me.tbrSave.ImageIndex = 0

    End Sub

#End Region

    Friend WithEvents mnuMainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents cmuEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents cmuEditCut As System.Windows.Forms.MenuItem
    Private WithEvents dtpPurchasedDate As DVDListing3.DateTimePickerControl.DateTimePicker
    Friend WithEvents cmuEditCopy As System.Windows.Forms.MenuItem
    Friend WithEvents cmuEditPaste As System.Windows.Forms.MenuItem
    Private WithEvents dtpBorrowedDate As DVDListing3.DateTimePickerControl.DateTimePicker
    Friend WithEvents cmuEditDelete As System.Windows.Forms.MenuItem
    Friend WithEvents tbrSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblPerson As System.Windows.Forms.Label
    Friend WithEvents tbrAddDVD As System.Windows.Forms.ToolBar
    Friend WithEvents tabAddDVD As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabAdditional As System.Windows.Forms.TabPage
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents cboOwner As System.Windows.Forms.ComboBox
    Friend WithEvents lblDVDName As System.Windows.Forms.Label
    Friend WithEvents txtDVDName As System.Windows.Forms.TextBox
    Friend WithEvents cboRegion As System.Windows.Forms.ComboBox
    Friend WithEvents imlToolbar As System.Windows.Forms.ImageList
    Friend WithEvents cboBorrower As System.Windows.Forms.ComboBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents lblBorrowedDate As System.Windows.Forms.Label
    Friend WithEvents lblBorrowedDateLabel As System.Windows.Forms.Label
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblBorrower As System.Windows.Forms.Label
    Friend WithEvents lblPurchasedDateLabel As System.Windows.Forms.Label
    Friend WithEvents lblPurchasedDate As System.Windows.Forms.Label
End Class
