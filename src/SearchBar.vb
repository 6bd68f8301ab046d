' A button-strip control that draws every button from one embedded image sheet and reports presses
' by index. CheckVGA picks between a 19-pixel-high layout and a doubled 38-pixel one, and
' mPortrait picks a 9-button or 27-button row. OnResize creates the off-screen bitmap that OnPaint
' later draws into before copying it to the screen. OnMouseDown hit-tests against the rectangle
' set for the current orientation, stores the index, repaints that button pressed and raises
' ButtonClicked. OnMouseUp clears the index and repaints the normal strip.
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Public Class SearchBar
    Inherits Control

    ''' <summary>
    ''' Button is the zero-based index into rButtons in portrait or rLandscapeButton in landscape,
    ''' so the same number names different buttons in each orientation.
    ''' </summary>
    Public Event ButtonClicked(ByVal Button As Integer)

    Private mOffScreenBitmap As Bitmap
    Private img As Image
    ''' <summary>
    ''' The nine portrait hit rectangles sit side by side with no gaps: each X equals the previous X
    ''' plus Width. They end at 238 (or 478), which matches the strip width drawn in OnPaint.
    ''' </summary>
    Private rButtons(8) As Rectangle
    ''' <summary>
    ''' The 27 landscape hit rectangles follow the same rule and end at 318 (or 638).
    ''' </summary>
    Private rLandscapeButton(26) As Rectangle

    ''' <summary>
    ''' Holds the index of the pressed button, or -1 when none is pressed. OnPaint reads it to
    ''' decide whether to overlay a pressed tile.
    ''' </summary>
    Private iButtonClicked% = -1

    Public ReadOnly Property OffScreen() As Bitmap
        Get
            Return mOffScreenBitmap
        End Get
    End Property

    Public Sub New()

        ' The whole sheet is loaded once here and kept for every paint, because each strip and
        ' pressed tile is cut from it at fixed pixel rows.
        img = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("DVDListing3.search_bar_vga.bmp"))

        If CheckVGA() = False Then
            ' Portrait
            rButtons(0) = New Rectangle(0, 0, 30, 19)
            rButtons(1) = New Rectangle(30, 0, 26, 19)
            rButtons(2) = New Rectangle(56, 0, 25, 19)
            rButtons(3) = New Rectangle(81, 0, 22, 19)
            rButtons(4) = New Rectangle(103, 0, 27, 19)
            rButtons(5) = New Rectangle(130, 0, 27, 19)
            rButtons(6) = New Rectangle(157, 0, 24, 19)
            rButtons(7) = New Rectangle(181, 0, 29, 19)
            rButtons(8) = New Rectangle(210, 0, 28, 19)

            ' Landscape
            rLandscapeButton(0) = New Rectangle(0, 0, 17, 19)
            rLandscapeButton(1) = New Rectangle(17, 0, 11, 19)
            rLandscapeButton(2) = New Rectangle(28, 0, 11, 19)
            rLandscapeButton(3) = New Rectangle(39, 0, 10, 19)
            rLandscapeButton(4) = New Rectangle(49, 0, 11, 19)
            rLandscapeButton(5) = New Rectangle(60, 0, 11, 19)
            rLandscapeButton(6) = New Rectangle(71, 0, 12, 19)
            rLandscapeButton(7) = New Rectangle(83, 0, 11, 19)
            rLandscapeButton(8) = New Rectangle(94, 0, 11, 19)
            rLandscapeButton(9) = New Rectangle(105, 0, 12, 19)
            rLandscapeButton(10) = New Rectangle(117, 0, 11, 19)
            rLandscapeButton(11) = New Rectangle(128, 0, 11, 19)
            rLandscapeButton(12) = New Rectangle(139, 0, 12, 19)
            rLandscapeButton(13) = New Rectangle(151, 0, 14, 19)
            rLandscapeButton(14) = New Rectangle(165, 0, 11, 19)
            rLandscapeButton(15) = New Rectangle(176, 0, 11, 19)
            rLandscapeButton(16) = New Rectangle(187, 0, 11, 19)
            rLandscapeButton(17) = New Rectangle(198, 0, 11, 19)
            rLandscapeButton(18) = New Rectangle(209, 0, 12, 19)
            rLandscapeButton(19) = New Rectangle(221, 0, 12, 19)
            rLandscapeButton(20) = New Rectangle(233, 0, 11, 19)
            rLandscapeButton(21) = New Rectangle(244, 0, 11, 19)
            rLandscapeButton(22) = New Rectangle(255, 0, 11, 19)
            rLandscapeButton(23) = New Rectangle(266, 0, 13, 19)
            rLandscapeButton(24) = New Rectangle(279, 0, 11, 19)
            rLandscapeButton(25) = New Rectangle(290, 0, 11, 19)
            rLandscapeButton(26) = New Rectangle(301, 0, 17, 19)
        Else
            ' Double the non-VGA sizes: 30 becomes 60 and 19 becomes 38, ending at 478 in portrait
            ' and 638 in landscape.
            rButtons(0) = New Rectangle(0, 0, 60, 38)
            rButtons(1) = New Rectangle(60, 0, 52, 38)
            rButtons(2) = New Rectangle(112, 0, 50, 38)
            rButtons(3) = New Rectangle(162, 0, 44, 38)
            rButtons(4) = New Rectangle(206, 0, 54, 38)
            rButtons(5) = New Rectangle(260, 0, 54, 38)
            rButtons(6) = New Rectangle(314, 0, 48, 38)
            rButtons(7) = New Rectangle(362, 0, 58, 38)
            rButtons(8) = New Rectangle(420, 0, 58, 38)

            rLandscapeButton(0) = New Rectangle(0, 0, 34, 38)
            rLandscapeButton(1) = New Rectangle(34, 0, 22, 38)
            rLandscapeButton(2) = New Rectangle(56, 0, 22, 38)
            rLandscapeButton(3) = New Rectangle(78, 0, 20, 38)
            rLandscapeButton(4) = New Rectangle(98, 0, 22, 38)
            rLandscapeButton(5) = New Rectangle(120, 0, 22, 38)
            rLandscapeButton(6) = New Rectangle(142, 0, 24, 38)
            rLandscapeButton(7) = New Rectangle(166, 0, 22, 38)
            rLandscapeButton(8) = New Rectangle(188, 0, 22, 38)
            rLandscapeButton(9) = New Rectangle(210, 0, 24, 38)
            rLandscapeButton(10) = New Rectangle(234, 0, 22, 38)
            rLandscapeButton(11) = New Rectangle(256, 0, 22, 38)
            rLandscapeButton(12) = New Rectangle(278, 0, 24, 38)
            rLandscapeButton(13) = New Rectangle(302, 0, 28, 38)
            rLandscapeButton(14) = New Rectangle(330, 0, 22, 38)
            rLandscapeButton(15) = New Rectangle(352, 0, 22, 38)
            rLandscapeButton(16) = New Rectangle(374, 0, 22, 38)
            rLandscapeButton(17) = New Rectangle(396, 0, 22, 38)
            rLandscapeButton(18) = New Rectangle(418, 0, 24, 38)
            rLandscapeButton(19) = New Rectangle(442, 0, 24, 38)
            rLandscapeButton(20) = New Rectangle(466, 0, 22, 38)
            rLandscapeButton(21) = New Rectangle(488, 0, 22, 38)
            rLandscapeButton(22) = New Rectangle(510, 0, 22, 38)
            rLandscapeButton(23) = New Rectangle(532, 0, 26, 38)
            rLandscapeButton(24) = New Rectangle(558, 0, 22, 38)
            rLandscapeButton(25) = New Rectangle(580, 0, 22, 38)
            rLandscapeButton(26) = New Rectangle(602, 0, 36, 38)
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Drawing goes into OffScreen rather than e.Graphics, so the screen only ever receives the
        ' finished frame.
        Dim g As Graphics = Graphics.FromImage(OffScreen)
        Dim rDest As Rectangle
        Dim iaTransparent As ImageAttributes

        'Double Buffering
        'Background Color
        Dim brushBack As New System.Drawing.SolidBrush(BackColor)
        ' This fills the entire client area, which is why OnPaintBackground can be left empty.
        g.FillRectangle(brushBack, ClientRectangle)
        brushBack.Dispose()

        If Not img Is Nothing Then
            iaTransparent = New ImageAttributes
            ' Equal low and high keys make only pixels of exactly RGB 255,0,255 transparent, so
            ' the strip shows BackColor through those pixels.
            iaTransparent.SetColorKey(Color.FromArgb(255, 0, 255), _
                                           Color.FromArgb(255, 0, 255))

            If CheckVGA() = False Then
                If mPortrait Then
                    ' The source is the normal strip at y 190.
                    rDest = New Rectangle(0, 0, 238, 19)
                    ' The destination and source are the same size, so the strip is copied pixel
                    ' for pixel without scaling.
                    g.DrawImage(img, rDest, 0, 190, 238, 19, GraphicsUnit.Pixel, iaTransparent)

                    If iButtonClicked <> -1 Then
                        ' The pressed tile comes from the row directly below the normal strip (190
                        ' + 19 = 209), at the button's own X and width. It is drawn over exactly
                        ' that button. For example, with index 3 the source is 22 pixels wide from
                        ' x 81 at y 209.
                        g.DrawImage(img, rButtons(iButtonClicked), rButtons(iButtonClicked).X, 209, rButtons(iButtonClicked).Width, 19, GraphicsUnit.Pixel, iaTransparent)
                    End If
                Else
                    rDest = New Rectangle(0, 0, 318, 19)
                    ' In landscape the normal strip is at y 152 and the pressed row at 152 + 19 =
                    ' 171.
                    g.DrawImage(img, rDest, 0, 152, 318, 19, GraphicsUnit.Pixel, iaTransparent)

                    If iButtonClicked <> -1 Then
                        g.DrawImage(img, rLandscapeButton(iButtonClicked), rLandscapeButton(iButtonClicked).X, 171, rLandscapeButton(iButtonClicked).Width, 19, GraphicsUnit.Pixel, iaTransparent)
                    End If
                End If
            Else
                If mPortrait Then
                    ' Portrait
                    rDest = New Rectangle(0, 0, 478, 38)
                    ' In the doubled layout the pressed rows again lie one strip height below the
                    ' normal ones: 76 + 38 = 114 in portrait, and 0 + 38 = 38 in landscape.
                    g.DrawImage(img, rDest, 0, 76, 478, 38, GraphicsUnit.Pixel, iaTransparent)

                    If iButtonClicked <> -1 Then
                        g.DrawImage(img, rButtons(iButtonClicked), rButtons(iButtonClicked).X, 114, rButtons(iButtonClicked).Width, 38, GraphicsUnit.Pixel, iaTransparent)
                    End If
                Else
                    ' Landscape
                    rDest = New Rectangle(0, 0, 638, 38)
                    g.DrawImage(img, rDest, 0, 0, 638, 38, GraphicsUnit.Pixel, iaTransparent)

                    If iButtonClicked <> -1 Then
                        g.DrawImage(img, rLandscapeButton(iButtonClicked), rLandscapeButton(iButtonClicked).X, 38, rLandscapeButton(iButtonClicked).Width, 38, GraphicsUnit.Pixel, iaTransparent)
                    End If
                End If
            End If
            iaTransparent.Dispose()
        End If

        ' The whole off-screen frame is copied to the screen in one call.
        e.Graphics.DrawImage(OffScreen, 0, 0)

        'Free resources
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Leaving this empty stops Windows Forms from erasing the control before OnPaint. Since
    ''' OnPaint covers the whole client area itself, an erase would only add flicker.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        'Stub
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' The previous bitmap is disposed before it is replaced, so repeated resizes do not keep
        ' old bitmaps alive. The new size depends only on the layout and orientation, not on the
        ' control's actual size.
        If Not mOffScreenBitmap Is Nothing Then mOffScreenBitmap.Dispose()
        If CheckVGA() = False Then
            If mPortrait Then
                mOffScreenBitmap = New Bitmap(238, 19)
            Else
                mOffScreenBitmap = New Bitmap(318, 19)
            End If
        Else
            If mPortrait Then
                mOffScreenBitmap = New Bitmap(478, 38)
            Else
                mOffScreenBitmap = New Bitmap(638, 38)
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i As Integer

        MyBase.OnMouseDown(e)

        ' Rectangle.Contains includes the left and top edges and excludes the right and bottom. In
        ' portrait, a press at x 100 falls in rButtons(3), which spans 81 to 102, so the index
        ' becomes 3. A press at x 103 falls in rButtons(4).
        If mPortrait Then
            For i = 0 To 8
                If rButtons(i).Contains(e.X, e.Y) Then
                    iButtonClicked = i
                    ' Refresh paints synchronously, so the pressed tile is already on screen
                    ' before ButtonClicked handlers run.
                    Refresh()
                    Exit For
                End If
            Next
        Else
            For i = 0 To 26
                If rLandscapeButton(i).Contains(e.X, e.Y) Then
                    iButtonClicked = i
                    Refresh()
                    Exit For
                End If
            Next
        End If

        ' When no rectangle contains the point, the index keeps its value from before this press.
        If iButtonClicked <> -1 Then
            RaiseEvent ButtonClicked(iButtonClicked)
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
    End Sub

    ''' <summary>
    ''' Releasing the button anywhere clears the pressed state, whether or not the release lands on
    ''' the same button.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        iButtonClicked = -1
        ' The repaint draws the normal strip without an overlay, because the index is now -1.
        Refresh()
    End Sub

End Class
