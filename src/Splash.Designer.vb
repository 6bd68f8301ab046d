Partial Class Splash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents prbLoading As System.Windows.Forms.ProgressBar
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents picLogoVGA As System.Windows.Forms.PictureBox
    Friend WithEvents picIconVGA As System.Windows.Forms.PictureBox
    Friend WithEvents picVGA As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Splash))
        Me.prbLoading = New System.Windows.Forms.ProgressBar
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.picLogoVGA = New System.Windows.Forms.PictureBox
        Me.picIconVGA = New System.Windows.Forms.PictureBox
        Me.picVGA = New System.Windows.Forms.PictureBox
        '
        'prbLoading
        '
        Me.prbLoading.BackColor = System.Drawing.Color.White
        Me.prbLoading.Location = New System.Drawing.Point(48, 144)
        Me.prbLoading.Size = New System.Drawing.Size(144, 20)
        Me.prbLoading.Visible = False
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(80, 24)
        Me.picLogo.Size = New System.Drawing.Size(133, 32)
        '
        'picIcon
        '
        Me.picIcon.Image = CType(resources.GetObject("picIcon.Image"), System.Drawing.Image)
        Me.picIcon.Location = New System.Drawing.Point(24, 16)
        Me.picIcon.Size = New System.Drawing.Size(36, 36)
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
        'Splash
        '
        Me.ClientSize = New System.Drawing.Size(234, 288)
        Me.Controls.Add(Me.picVGA)
        Me.Controls.Add(Me.picLogoVGA)
        Me.Controls.Add(Me.picIconVGA)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.prbLoading)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Text = "Loading List..."

    End Sub

End Class
