Imports System.Windows.Forms


Namespace DateTimePickerControl
''' <summary>
''' The program's own date picker. It shows Text, the date in the chosen Format, and drops a
''' calendar over its form; picking a day sets Text and closes the calendar. An empty Text means no
''' date.
''' </summary>
Public Class DateTimePicker
    Inherits Control

    Private mFormat As DateTimePickerFormat = DateTimePickerFormat.Long
    Private WithEvents mCalendar As MonthCalendar

    Public Property Format() As DateTimePickerFormat
        Get
            Return mFormat
        End Get
        Set(ByVal Value As DateTimePickerFormat)
            mFormat = Value
        End Set
    End Property

    Public Property PopupVisible() As Boolean
        Get
            Return mCalendar IsNot Nothing AndAlso mCalendar.Visible
        End Get
        Set(ByVal Value As Boolean)
            Dim oForm As Form = FindForm()
            Dim dDate As Date
            Dim pt As Point

            If Not Value Or oForm Is Nothing Then
                If mCalendar IsNot Nothing Then mCalendar.Visible = False
                Exit Property
            End If

            If mCalendar Is Nothing Then
                mCalendar = New MonthCalendar
                mCalendar.MaxSelectionCount = 1
                ' Mono's calendar draws no days at the default 8.25 points.
                mCalendar.Font = New Font(Font.FontFamily, 8)
            End If
            If Date.TryParse(Text, dDate) Then mCalendar.SetDate(dDate)
            mCalendar.Parent = oForm

            ' Below the picker where the calendar fits, else above it, and always inside the form.
            pt = oForm.PointToClient(PointToScreen(Point.Empty))
            If pt.Y + Height + mCalendar.Height <= oForm.ClientSize.Height Then
                pt.Y += Height
            Else
                pt.Y = Math.Max(0, pt.Y - mCalendar.Height)
            End If
            pt.X = Math.Max(0, Math.Min(pt.X, oForm.ClientSize.Width - mCalendar.Width))
            mCalendar.Location = pt
            mCalendar.Visible = True
            mCalendar.BringToFront()
        End Set
    End Property

    Private Sub mCalendar_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles mCalendar.DateSelected
        If mFormat = DateTimePickerFormat.Long Then
            Text = e.Start.ToLongDateString()
        Else
            Text = e.Start.ToShortDateString()
        End If
        PopupVisible = False
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        PopupVisible = Not PopupVisible
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' A box with the date and a drop-down arrow at the right.
        Dim iArrow As Integer = Height - 6
        e.Graphics.FillRectangle(SystemBrushes.Window, ClientRectangle)
        e.Graphics.DrawRectangle(SystemPens.WindowFrame, 0, 0, Width - 1, Height - 1)
        e.Graphics.DrawString(Text, Font, SystemBrushes.WindowText, 2, 1)
        e.Graphics.FillPolygon(SystemBrushes.WindowText, New Point() { _
            New Point(Width - iArrow - 3, 5), New Point(Width - 3, 5), New Point(Width - 3 - iArrow \ 2, Height - 5)})
    End Sub

End Class

End Namespace
