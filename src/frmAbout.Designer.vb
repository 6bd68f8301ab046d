Partial Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblType As System.Windows.Forms.Label

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents picLogoVGA As System.Windows.Forms.PictureBox
    Friend WithEvents picIconVGA As System.Windows.Forms.PictureBox
    Friend WithEvents lblWebSiteLabel As System.Windows.Forms.Label
    Friend WithEvents lblSupportLabel As System.Windows.Forms.Label
    Friend WithEvents lblWebSite As System.Windows.Forms.Label
    Friend WithEvents lblSupport As System.Windows.Forms.Label
    Friend WithEvents picVGA As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.lblType = New System.Windows.Forms.Label
        Me.lblWebSiteLabel = New System.Windows.Forms.Label
        Me.lblSupportLabel = New System.Windows.Forms.Label
        Me.lblWebSite = New System.Windows.Forms.Label
        Me.lblSupport = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.picLogoVGA = New System.Windows.Forms.PictureBox
        Me.picIconVGA = New System.Windows.Forms.PictureBox
        Me.picVGA = New System.Windows.Forms.PictureBox
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblType.Location = New System.Drawing.Point(56, 120)
        Me.lblType.Size = New System.Drawing.Size(136, 24)
        Me.lblType.Text = "Full Version"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblWebSiteLabel
        '
        Me.lblWebSiteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblWebSiteLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblWebSiteLabel.Location = New System.Drawing.Point(8, 216)
        Me.lblWebSiteLabel.Size = New System.Drawing.Size(64, 16)
        Me.lblWebSiteLabel.Text = "Web Site:"
        '
        'lblSupportLabel
        '
        Me.lblSupportLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSupportLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSupportLabel.Location = New System.Drawing.Point(8, 240)
        Me.lblSupportLabel.Size = New System.Drawing.Size(56, 16)
        Me.lblSupportLabel.Text = "Support:"
        '
        'lblWebSite
        '
        Me.lblWebSite.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblWebSite.Location = New System.Drawing.Point(72, 216)
        Me.lblWebSite.Size = New System.Drawing.Size(152, 16)
        Me.lblWebSite.Text = "http://www.vendor.example"
        '
        'lblSupport
        '
        Me.lblSupport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblSupport.Location = New System.Drawing.Point(72, 240)
        Me.lblSupport.Size = New System.Drawing.Size(160, 16)
        Me.lblSupport.Text = "support@vendor.example"
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(80, 24)
        Me.picLogo.Size = New System.Drawing.Size(136, 36)
        '
        'picIcon
        '
        Me.picIcon.Image = CType(resources.GetObject("picIcon.Image"), System.Drawing.Image)
        Me.picIcon.Location = New System.Drawing.Point(24, 16)
        Me.picIcon.Size = New System.Drawing.Size(37, 37)
        '
        'picLogoVGA
        '
        Me.picLogoVGA.Image = CType(resources.GetObject("picLogoVGA.Image"), System.Drawing.Image)
        Me.picLogoVGA.Location = New System.Drawing.Point(160, 48)
        Me.picLogoVGA.Size = New System.Drawing.Size(264, 63)
        Me.picLogoVGA.Visible = False
        '
        'picIconVGA
        '
        Me.picIconVGA.Image = CType(resources.GetObject("picIconVGA.Image"), System.Drawing.Image)
        Me.picIconVGA.Location = New System.Drawing.Point(48, 32)
        Me.picIconVGA.Size = New System.Drawing.Size(72, 72)
        Me.picIconVGA.Visible = False
        '
        'picVGA
        '
        Me.picVGA.Image = CType(resources.GetObject("picVGA.Image"), System.Drawing.Image)
        Me.picVGA.Location = New System.Drawing.Point(248, 112)
        Me.picVGA.Size = New System.Drawing.Size(76, 31)
        Me.picVGA.Visible = False
        '
        'frmAbout
        '
        Me.ClientSize = New System.Drawing.Size(234, 288)
        Me.Controls.Add(Me.picVGA)
        Me.Controls.Add(Me.picLogoVGA)
        Me.Controls.Add(Me.picIconVGA)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblSupport)
        Me.Controls.Add(Me.lblWebSite)
        Me.Controls.Add(Me.lblSupportLabel)
        Me.Controls.Add(Me.lblWebSiteLabel)
        Me.Controls.Add(Me.lblType)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Text = "About DVD Listing..."

    End Sub

End Class
