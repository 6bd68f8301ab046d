Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Reflection

''' <summary>
''' Owner-drawn progress bar cut from strips of one embedded bitmap, with a value from 0 to 100.
''' </summary>
Public Class GraphicalScrollBar
    Inherits System.Windows.Forms.Control

    'Class members
    Private mOffScreenBitmap As Bitmap 'vizualisation
    Private mValue As Integer

    'Getters and setters
    Public ReadOnly Property OffScreen() As Bitmap
        Get
            Return mOffScreenBitmap
        End Get
    End Property

    Public Property Value() As Integer
        Get
            Return mValue
        End Get
        Set(ByVal Value As Integer)
            ' Out-of-range values are clamped, and the bar repaints only when the value changes.
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            If mValue <> Value Then
                mValue = Value
                Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The resource name must be the root namespace plus the file name, or the bitmap fails to
    ''' load.
    ''' </summary>
    Private img As Image

    'Class implementation
    Public Sub New()
        'Load the Image from the EmbeddedResource in the Assembly
        img = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DVDListing3.status_vga.bmp"))
    End Sub

    'Overrided OnPaint
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' OffScreen stays Nothing until OnResize has run.
        Dim memoryGraph As Graphics = Graphics.FromImage(OffScreen)
        'Background
        Dim brushBack As New SolidBrush(BackColor)
        memoryGraph.FillRectangle(brushBack, ClientRectangle)
        brushBack.Dispose()

        If Not img Is Nothing Then
            'Use the Image to draw something
            Dim imgAttr As New ImageAttributes()
            ' Magenta pixels in the strip are drawn as transparent.
            imgAttr.SetColorKey(Color.FromArgb(255, 0, 255), Color.FromArgb(255, 0, 255))
            If Not CheckVGA() Then
                ' The frame comes from y=70 and the fill from y=93. At 100 the fill is 100 * 1.5 =
                ' 150 px wide, inside the 153 px frame.
                memoryGraph.DrawImage(img, New Rectangle(0, 0, 153, 23), 0, 70, 153, 23, GraphicsUnit.Pixel, imgAttr)
                memoryGraph.DrawImage(img, New Rectangle(1, 1, CInt(mValue * 1.5), 20), 1, 93, CInt(mValue * 1.5), 20, GraphicsUnit.Pixel, imgAttr)
            Else
                ' The frame comes from y=0 and the fill from y=37. At 100 the fill is 300 px,
                ' inside the 304 px frame.
                memoryGraph.DrawImage(img, New Rectangle(0, 0, 304, 37), 0, 0, 304, 37, GraphicsUnit.Pixel, imgAttr)
                memoryGraph.DrawImage(img, New Rectangle(1, 1, (mValue * 3), 33), 1, 37, (mValue * 3), 33, GraphicsUnit.Pixel, imgAttr)
            End If
            imgAttr.Dispose()
        End If

        'Display the progress
        e.Graphics.DrawImage(OffScreen, 0, 0)

        'Clean GDI+
        memoryGraph.Dispose()
    End Sub 'OnPaint

    'OnPaintBackground
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        'In order to avoid flicker...
    End Sub 'OnPaintBackground

    'OnResize
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        'Set the zone that is going to be used to draw the progress
        If Not mOffScreenBitmap Is Nothing Then mOffScreenBitmap.Dispose()
        If Not CheckVGA() Then
            ' The size is fixed to the drawn strip rather than the control size, and the bitmap is
            ' rebuilt on every resize.
            mOffScreenBitmap = New Bitmap(153, 23)
        Else
            mOffScreenBitmap = New Bitmap(304, 37)
        End If
    End Sub 'OnResize
End Class
