' An About form that sets its caption and, in the demo case, its version label when it loads. It
' re-lays out its controls on every resize. The layout is one of six fixed pixel arrangements,
' chosen by whether CheckVGA returns true and by whether the primary screen is square, wider than
' tall, or taller than wide. Each arrangement shows one set of picture boxes and hides the other,
' so only one set is ever visible after a resize.
Partial Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' lblType is only overwritten when bDemo is true; otherwise it keeps the text set by
    ''' InitializeComponent.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Text = mCaption
        If bDemo Then lblType.Text = "Demo Version"

    End Sub

    ''' <summary>
    ''' The layout follows the primary screen's bounds, not the form's own size. A 320x240 screen
    ''' picks landscape, 240x320 picks portrait, and 480x640 with CheckVGA true picks
    ''' SetPortraitVGAScreen. Equality is tested first so that a square screen never falls through
    ''' to the portrait branch.
    ''' </summary>
    Private Sub frmAbout_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        If Not CheckVGA() Then
            If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
                SetSquareScreen()
            ElseIf System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
                SetLandscapeScreen()
            Else
                SetPortraitScreen()
            End If
        Else
            If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
                SetSquareVGAScreen()
            ElseIf System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
                SetLandscapeVGAScreen()
            Else
                SetPortraitVGAScreen()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the extra height by placing lblType at y 120 and the two link rows at 216 and 240, well
    ''' below the other layouts.
    ''' </summary>
    Private Sub SetPortraitScreen()

        picIcon.Bounds = New System.Drawing.Rectangle(24, 16, 37, 37)
        picLogo.Bounds = New System.Drawing.Rectangle(80, 24, 136, 36)
        picIcon.Visible = True
        picLogo.Visible = True
        picIconVGA.Visible = False
        picLogoVGA.Visible = False
        picVGA.Visible = False
        lblType.Bounds = New System.Drawing.Rectangle(56, 120, 136, 24)
        lblWebSiteLabel.Bounds = New System.Drawing.Rectangle(8, 216, 56, 16)
        lblWebSite.Bounds = New System.Drawing.Rectangle(64, 216, 152, 16)
        lblSupportLabel.Bounds = New System.Drawing.Rectangle(8, 240, 48, 16)
        lblSupport.Bounds = New System.Drawing.Rectangle(64, 240, 160, 16)

    End Sub

    ''' <summary>
    ''' Same control sizes as portrait, but the images and lblType shift right by 40 (picIcon x 24
    ''' to 64). Everything shifts up: lblType to y 85 and the link rows to 136 and 160.
    ''' </summary>
    Private Sub SetLandscapeScreen()

        picIcon.Bounds = New System.Drawing.Rectangle(64, 16, 37, 37)
        picLogo.Bounds = New System.Drawing.Rectangle(120, 24, 136, 36)
        picIcon.Visible = True
        picLogo.Visible = True
        picIconVGA.Visible = False
        picLogoVGA.Visible = False
        picVGA.Visible = False
        lblType.Bounds = New System.Drawing.Rectangle(96, 85, 136, 24)
        lblWebSiteLabel.Bounds = New System.Drawing.Rectangle(8, 136, 56, 16)
        lblWebSite.Bounds = New System.Drawing.Rectangle(64, 136, 152, 16)
        lblSupportLabel.Bounds = New System.Drawing.Rectangle(8, 160, 48, 16)
        lblSupport.Bounds = New System.Drawing.Rectangle(64, 160, 160, 16)

    End Sub

    ''' <summary>
    ''' Takes its x positions from the portrait layout and its y positions from the landscape
    ''' layout.
    ''' </summary>
    Private Sub SetSquareScreen()

        picIcon.Bounds = New System.Drawing.Rectangle(24, 16, 37, 37)
        picLogo.Bounds = New System.Drawing.Rectangle(80, 24, 136, 36)
        picIcon.Visible = True
        picLogo.Visible = True
        picIconVGA.Visible = False
        picLogoVGA.Visible = False
        picVGA.Visible = False
        lblType.Bounds = New System.Drawing.Rectangle(56, 85, 136, 24)
        lblWebSiteLabel.Bounds = New System.Drawing.Rectangle(8, 136, 56, 16)
        lblWebSite.Bounds = New System.Drawing.Rectangle(64, 136, 152, 16)
        lblSupportLabel.Bounds = New System.Drawing.Rectangle(8, 160, 48, 16)
        lblSupport.Bounds = New System.Drawing.Rectangle(64, 160, 160, 16)

    End Sub

    ''' <summary>
    ''' Uses roughly doubled portrait coordinates, for example lblType at (56,120,136,24) becomes
    ''' (112,240,272,48). The images are not exact doubles: the icon goes from 37 to 72. Every
    ''' layout sets all five picture boxes' Visible flags, so switching between VGA and non-VGA
    ''' leaves no stale images showing.
    ''' </summary>
    Private Sub SetPortraitVGAScreen()

        picIconVGA.Bounds = New System.Drawing.Rectangle(48, 32, 72, 72)
        picLogoVGA.Bounds = New System.Drawing.Rectangle(160, 48, 264, 63)
        picIcon.Visible = False
        picLogo.Visible = False
        picIconVGA.Visible = True
        picLogoVGA.Visible = True
        picVGA.Visible = True
        lblType.Bounds = New System.Drawing.Rectangle(112, 240, 272, 48)
        lblWebSiteLabel.Bounds = New System.Drawing.Rectangle(16, 432, 102, 32)
        lblWebSite.Bounds = New System.Drawing.Rectangle(128, 432, 304, 32)
        lblSupportLabel.Bounds = New System.Drawing.Rectangle(16, 480, 96, 32)
        lblSupport.Bounds = New System.Drawing.Rectangle(128, 480, 320, 32)

    End Sub

    ''' <summary>
    ''' Doubles the landscape rows (lblType y 85 to 170, link rows 136 and 160 to 272 and 320) and
    ''' uses a right shift of 80 instead of 40.
    ''' </summary>
    Private Sub SetLandscapeVGAScreen()

        picIconVGA.Bounds = New System.Drawing.Rectangle(128, 32, 72, 72)
        picLogoVGA.Bounds = New System.Drawing.Rectangle(240, 48, 264, 63)
        picIcon.Visible = False
        picLogo.Visible = False
        picIconVGA.Visible = True
        picLogoVGA.Visible = True
        picVGA.Visible = True
        lblType.Bounds = New System.Drawing.Rectangle(192, 170, 272, 48)
        lblWebSiteLabel.Bounds = New System.Drawing.Rectangle(16, 272, 102, 32)
        lblWebSite.Bounds = New System.Drawing.Rectangle(128, 272, 304, 32)
        lblSupportLabel.Bounds = New System.Drawing.Rectangle(16, 320, 96, 32)
        lblSupport.Bounds = New System.Drawing.Rectangle(128, 320, 320, 32)

    End Sub

    ''' <summary>
    ''' Like the non-VGA square layout, this combines portrait VGA x positions with landscape VGA y
    ''' positions.
    ''' </summary>
    Private Sub SetSquareVGAScreen()

        picIconVGA.Bounds = New System.Drawing.Rectangle(48, 32, 72, 72)
        picLogoVGA.Bounds = New System.Drawing.Rectangle(160, 48, 264, 63)
        picIcon.Visible = False
        picLogo.Visible = False
        picIconVGA.Visible = True
        picLogoVGA.Visible = True
        picVGA.Visible = True
        lblType.Bounds = New System.Drawing.Rectangle(112, 170, 272, 48)
        lblWebSiteLabel.Bounds = New System.Drawing.Rectangle(16, 272, 102, 32)
        lblWebSite.Bounds = New System.Drawing.Rectangle(128, 272, 304, 32)
        lblSupportLabel.Bounds = New System.Drawing.Rectangle(16, 320, 96, 32)
        lblSupport.Bounds = New System.Drawing.Rectangle(128, 320, 320, 32)

    End Sub
End Class
