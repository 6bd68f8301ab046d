' Draws a scrollable, owner-painted list of DVD objects with an icon on each row and a
' double-height selected row that also shows an owner or borrower name. A master list holds every
' DVD, and the Filter setter rebuilds the shown list from it, clears the selection and sorts it.
' Items, SelectedIndex, drawing and mouse hit-testing all work on that shown list. OnResize and
' RefreshScrollBar size the scroll bar so that its Value is the top visible index and LargeChange
' is the number of items drawn. OnPaint renders those rows into an off-screen bitmap and copies it
' inside the border drawn by OnPaintBackground. Mouse and arrow keys go through the SelectedIndex
' setter, which scrolls the selection into view and raises SelectedIndexChanged.
Imports System.Drawing.Imaging

Public Class AdvancedList
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Created by OnResize once the control has a real size, and replaced on each resize. Until
    ''' then it is Nothing and OnPaint draws nothing. It covers the area left of the scroll bar and
    ''' inside the 1-pixel border.
    ''' </summary>
    Private mOffScreenBitmap As Bitmap
    ''' <summary>
    ''' Sheet of state icons. OnPaint cuts 10-pixel cells from one strip, or 20-pixel cells from two
    ''' rows of four when CheckVGA is true.
    ''' </summary>
    Dim imgIcons As Image

    'Controls
    Private mVScrollBar As VScrollBar

    'Data
    Private mList As ArrayList
    ''' <summary>
    ''' The list that Items exposes and that is drawn and hit-tested. With no filter it is the same
    ''' object as mList. Until Filter is first set it is a separate empty list, so DVDs added with
    ''' bRefresh False stay unseen until a Filter assignment.
    ''' </summary>
    Private mFilterList As ArrayList
    Private mItemHeight As Integer = -1
    ''' <summary>
    ''' Index into Items, not into mList; -1 means no selection.
    ''' </summary>
    Private mSelectedIndex As Integer = -1
    Private mPeople As People
    ''' <summary>
    ''' Set while RefreshScrollBar changes the scroll bar, so that paints triggered by those changes
    ''' exit at once instead of recursing.
    ''' </summary>
    Private bRefreshingScrollBar As Boolean = False
    Private bFirstTimeSelected As Boolean = False

    'Filter
    Private iFilter As Integer = 0
    ''' <summary>
    ''' Owner, borrower or category ID used by filters 4, 5 and 6; a value of 0 there keeps every
    ''' DVD.
    ''' </summary>
    Private iExtraFilter As Integer = 0

    ''' <summary>
    ''' Chosen in the constructor from CheckVGA. It is the width given to the scroll bar and the
    ''' width taken from the drawing area.
    ''' </summary>
    Dim SCROLL_WIDTH As Integer = NORMAL_SCROLL_WIDTH
    Const NORMAL_SCROLL_WIDTH As Integer = 12
    ''' <summary>
    ''' Also the size of each icon cell in the sheet when CheckVGA is true.
    ''' </summary>
    Const VGA_SCROLL_WIDTH As Integer = 20

    Public Event SelectedIndexChanged As EventHandler

    Public Sub New()
        MyBase.New()

        imgIcons = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly. _
            GetManifestResourceStream("DVDListing3.icon_states.bmp"))


        'Check for VGA
        If CheckVGA() = False Then
            SCROLL_WIDTH = NORMAL_SCROLL_WIDTH
        Else
            SCROLL_WIDTH = VGA_SCROLL_WIDTH
        End If

        ' The scroll bar is a child of this control and stays hidden until OnResize or
        ' RefreshScrollBar finds more items than rows. Each change of its Value repaints the list.
        mVScrollBar = New VScrollBar()

        With mVScrollBar
            .Parent = Me
            .SmallChange = 1
            .Visible = False
            AddHandler .ValueChanged, AddressOf ScrollValueChanged
        End With

        mList = New ArrayList()
        mFilterList = New ArrayList()
        ' Row height is 1.3 times the measured height of one letter in the current font,
        ' truncated, so rows scale with font and screen DPI. For a letter 16 pixels tall this
        ' gives Fix(20.8) = 20.
        Dim g As Graphics = CreateGraphics()
        'IMPORTANT: DPI relativity
        mItemHeight = Fix(g.MeasureString("A", Font).Height * 1.3)
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Adds to the master list only. Reassigning Filter to its current value rebuilds Items, clears
    ''' the selection, scrolls to the top and sorts. Passing bRefresh False skips all of that, so a
    ''' batch of adds can be followed by one Filter assignment.
    ''' </summary>
    Public Sub AddDVD(ByVal mDVD As DVD, Optional ByVal bRefresh As Boolean = True)
        mList.Add(mDVD)
        If bRefresh = True Then Filter = iFilter
    End Sub
    Public Property People() As People
        Get
            Return mPeople
        End Get
        Set(ByVal Value As People)
            mPeople = Value
        End Set
    End Property
    ''' <summary>
    ''' The filtered view; indexes from SelectedIndex and from mouse clicks refer to this list.
    ''' </summary>
    Public ReadOnly Property Items() As ArrayList
        Get
            Return mFilterList
        End Get
    End Property
    ''' <summary>
    ''' Every DVD, whatever the filter shows in Items.
    ''' </summary>
    Public ReadOnly Property AllItems() As ArrayList
        Get
            Return mList
        End Get
    End Property
    Public ReadOnly Property OffScreen() As Bitmap
        Get
            Return mOffScreenBitmap
        End Get
    End Property
    Public ReadOnly Property VScrollBar() As VScrollBar
        Get
            Return mVScrollBar
        End Get
    End Property
    ''' <summary>
    ''' If the index no longer fits Items, or the item is not a DVD, the cast fails. The selection
    ''' is then cleared and the property returns Nothing.
    ''' </summary>
    Public ReadOnly Property SelectedItem() As DVD
        Get
            If mSelectedIndex = -1 Then
                Return Nothing
            Else
                Try
                    Return DirectCast(Items(mSelectedIndex), DVD)
                Catch
                    mSelectedIndex = -1
                End Try
            End If
        End Get
    End Property
    Protected Overridable Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)


        MyBase.OnMouseDown(e)


        sSearchLetter = ""

        ' Row under the pointer, counted from the top visible index. The division is floating, so
        ' Value 3, ItemHeight 20 and Y 45 give Floor(3 + 2.25) = 5.
        Dim iIndex As Integer = Math.Floor(mVScrollBar.Value + (e.Y / ItemHeight))

        ' Positions past the end give -1 here. An index equal to Count is turned into -1 by the
        ' SelectedIndex setter, so a click below the last row clears the selection.
        If iIndex > Items.Count Then
            If iIndex = Items.Count And SelectedIndex = Items.Count Then

            Else
                iIndex = -1
            End If
        End If

        ' The selected row is drawn two rows tall, so positions below it map one index lower. With
        ' Value 0, ItemHeight 20 and item 2 selected, Y 70 (its second line) gives raw 3 and then
        ' 2. Y 90 gives 4 and then 3, the item drawn just under it.
        If SelectedIndex > -1 Then
            If iIndex > SelectedIndex Then
                iIndex -= 1
            End If

        End If

        SelectedIndex = iIndex

        Refresh()

    End Sub

    Public Property SelectedIndex() As Integer
        Get
            Return mSelectedIndex
        End Get
        Set(ByVal value As Integer)

            Dim iPreviousIndex As Integer
            ' VB's / gives a Double, and the assignment rounds to the nearest even number. A
            ' height of 250 with rows of 20 gives 12 rows, and 270 gives 14.
            Dim iViewCount As Integer = ClientSize.Height / ItemHeight
            Dim bIsVisible As Integer

            iPreviousIndex = mSelectedIndex
            ' Values from Items.Count up clear the selection. The event below fires even when the
            ' index is unchanged, and its EventArgs is Nothing.
            If value >= Items.Count Then value = -1
            If mSelectedIndex > -1 And mSelectedIndex < value Then
                'Move down the list
                'Is it visible
                Dim iHotIndex As Integer = iViewCount + mVScrollBar.Value - 1
                If mSelectedIndex >= mVScrollBar.Value And mSelectedIndex < iHotIndex Then
                    'It is in view
                    mSelectedIndex = value
                Else
                    'Need to scroll
                    mSelectedIndex = value
                End If
            Else
                mSelectedIndex = value
            End If

            ' A selection that is not fully visible is scrolled to become the top row. Clearing
            ' the selection fails the visibility test and scrolls back to index 0. A changed Value
            ' repaints through ScrollValueChanged.
            bIsVisible = IsSelectedVisible(iViewCount)

            If bIsVisible = 0 Then
                If mSelectedIndex = -1 Then
                    mVScrollBar.Value = 0
                Else
                    mVScrollBar.Value = mSelectedIndex
                End If
            End If

            ' bFirstTimeSelected is set when a selection appears where there was none;
            ' RefreshScrollBar clears it.
            If iPreviousIndex = -1 And mSelectedIndex > -1 Then
                'First time selected, not initializing
                bFirstTimeSelected = True
            End If

            RaiseEvent SelectedIndexChanged(Me, Nothing)


        End Set
    End Property

    Protected Sub ScrollValueChanged(ByVal o As Object, ByVal e As EventArgs)
        Refresh()
    End Sub
    Protected Overridable Property ItemHeight() As Integer
        Get
            Return mItemHeight
        End Get
        Set(ByVal Value As Integer)
            mItemHeight = Value
        End Set
    End Property
    Public ReadOnly Property ListItemHeight() As Integer
        Get
            Return mItemHeight
        End Get
    End Property

    ''' <summary>
    ''' Scrolls up so that index becomes the top row, or down so that it becomes the last drawn row.
    ''' With Value 0 and DrawCount 10, index 12 sets Value to 3, so rows 3 to 12 show. An index
    ''' already in view changes nothing.
    ''' </summary>
    Public Sub EnsureVisible(ByVal index As Integer)
        If index < mVScrollBar.Value Then
            mVScrollBar.Value = index
            Refresh()
        ElseIf index >= mVScrollBar.Value + DrawCount Then
            mVScrollBar.Value = (index - DrawCount) + 1
            Refresh()
        End If
    End Sub
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        ' Taking focus on click lets the arrow keys reach OnKeyDown.
        Focus()
        Refresh()
    End Sub


    ''' <summary>
    ''' Rows drawn from the top index: LargeChange, or fewer when a page would pass the last item.
    ''' With 25 items (Maximum 24) and LargeChange 10, Value 20 gives 24 - 20 + 1 = 5 rows. Value 14
    ''' gives 10 rows, items 14 to 23.
    ''' </summary>
    Protected ReadOnly Property DrawCount() As Integer
        Get
            If mVScrollBar.Value + mVScrollBar.LargeChange > mVScrollBar.Maximum Then
                Return mVScrollBar.Maximum - mVScrollBar.Value + 1
            Else
                Return mVScrollBar.LargeChange
            End If
        End Get
    End Property


    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        ' A control with no size yet (1 by 1 under Mono, and before ItemHeight is measured) waits
        ' for its real bounds.
        If ItemHeight < 1 Or ClientSize.Width <= SCROLL_WIDTH + 2 Or ClientSize.Height <= 2 Then Exit Sub

        Dim iViewCount As Integer = ClientSize.Height / ItemHeight
        Dim bIsVisible As Integer

        bIsVisible = 0
        ' A visible selection takes two rows, so one fewer item fits and the scroll bar appears
        ' one item sooner.
        If mSelectedIndex <> -1 Then
            bIsVisible = IsSelectedVisible(iViewCount)
        End If

        'Force it to the size we want
        mVScrollBar.Bounds = New Rectangle(ClientSize.Width - SCROLL_WIDTH, 0, _
                                          SCROLL_WIDTH, ClientSize.Height)
        If mOffScreenBitmap IsNot Nothing Then mOffScreenBitmap.Dispose()

        ' LargeChange is the number of items in a page, and DrawCount draws that many. When all
        ' items fit, it equals the item count so that every item is drawn. The bitmap leaves out
        ' the scroll bar and the 1-pixel border.
        If Items.Count > iViewCount - bIsVisible Then
            mVScrollBar.Visible = True
            mVScrollBar.LargeChange = iViewCount - bIsVisible
            mOffScreenBitmap = New Bitmap(ClientSize.Width - SCROLL_WIDTH - 1, _
                                                ClientSize.Height - 2)
        Else
            mVScrollBar.Visible = False
            mVScrollBar.LargeChange = Items.Count
            mOffScreenBitmap = New Bitmap(ClientSize.Width - 2, _
                                  ClientSize.Height - 2)
        End If
        ' Maximum is Count - 1, so Value is the index of the top visible row. An empty list gives
        ' 0, since a Maximum below 0 would drag Minimum and Value down to -1 with it.
        mVScrollBar.Maximum = Math.Max(Items.Count - 1, 0)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        ' Nothing to draw before the first resize, nor while RefreshScrollBar is changing the
        ' scroll bar: hiding it paints the list at once under Mono, with half-set values.
        If OffScreen Is Nothing Or bRefreshingScrollBar Then Exit Sub
        Dim i As Integer
        Dim iTop As Integer = 0
        Dim FontNormal As Font
        Dim FontBold As Font
        Dim ForeColor As Color
        Dim c As Integer
        Dim DVD As DVD
        ' Every row is drawn into the off-screen bitmap and copied to the screen in one DrawImage
        ' at the end.
        Dim g As Graphics = Graphics.FromImage(OffScreen)
        Dim intOwner As Integer
        Dim intOnline As Integer
        Dim borders As ImageAttributes
        Dim iSelected As Integer
        Dim iOwner As Integer
        Dim iBorrower As Integer
        Dim iIcon As Integer
        Dim rect As Rectangle
        Dim iItemOwner As Integer
        Dim iItemBorrower As Integer

        Dim iStart As Integer

        ' Each DVD's Owner and Borrower IDs are compared with these two IDs to choose its icon.
        intOwner = oPeople.OwnerID
        intOnline = oPeople.OnlineRentalID
        ' Text starts at this x offset, which leaves room for the icon; the offset is twice as
        ' wide under VGA.
        If CheckVGA() = False Then
            iStart = 25
        Else
            iStart = 50
        End If

        g.FillRectangle(New SolidBrush(BackColor), ClientRectangle)
        FontNormal = New Font(Font.Name, Font.Size, FontStyle.Regular)
        FontBold = New Font(Font.Name, Font.Size, FontStyle.Bold)
        borders = New ImageAttributes

        iSelected = -1

        ' Pixels of exactly RGB(255, 0, 255) in the icon sheet are drawn transparent.
        borders.SetColorKey(Color.FromArgb(255, 0, 255), Color.FromArgb(255, 0, 255))

        If Items.Count > 0 Then
            ' RefreshScrollBar runs before each paint of a non-empty list. A change of selection
            ' or row height therefore reaches the scroll bar before rows are counted.
            If bRefreshingScrollBar = False Then
                RefreshScrollBar()
            End If
            i = mVScrollBar.Value
            ' Draws DrawCount items from the top visible index. iTop moves down one row height per
            ' line of text, and two for the selected item.
            For c = i To mVScrollBar.Value + DrawCount - 1
                If c = SelectedIndex Then
                    ' The selected item gets a highlight two rows tall, with its separator line at
                    ' the bottom of the second row.
                    iSelected = c
                    g.FillRectangle(New SolidBrush(SystemColors.Highlight), 1, iTop + 1, _
                        ClientSize.Width - IIf(mVScrollBar.Visible, mVScrollBar.Width, 4), ItemHeight * 2)
                    g.DrawLine(New Pen(Color.FromArgb(200, 200, 200)), 1, iTop + (ItemHeight * 2), _
                        ClientSize.Width - IIf(mVScrollBar.Visible, mVScrollBar.Width, 4), iTop + (ItemHeight * 2))
                    ForeColor = SystemColors.HighlightText
                Else
                    ' Stripes follow the index in Items rather than the screen position, so each
                    ' item keeps its colour while scrolling.
                    If (c Mod 2) = 0 Then
                        g.FillRectangle(New SolidBrush(Color.LightBlue), 1, iTop + 1, _
                            ClientSize.Width - IIf(mVScrollBar.Visible, mVScrollBar.Width, 4), ItemHeight)
                    End If
                    g.DrawLine(New Pen(Color.FromArgb(200, 200, 200)), 1, iTop + ItemHeight, _
                        ClientSize.Width - IIf(mVScrollBar.Visible, mVScrollBar.Width, 4), iTop + ItemHeight)
                    ForeColor = Me.ForeColor
                End If
                DVD = CType(Items(c), DVD)

                'Calculate Icon status
                iOwner = -1
                iBorrower = -1
                ' iOwner is 1 for the OwnerID, 2 for the OnlineRentalID and 3 for any other
                ' positive ID. iBorrower is 1 for the OwnerID and 2 for any other positive ID. A
                ' value of -1 means none, from an ID of 0 or below.
                If DVD.Owner > 0 Then
                    If DVD.Owner = intOwner Then
                        iOwner = 1
                    ElseIf DVD.Owner = intOnline Then
                        iOwner = 2
                    Else
                        iOwner = 3
                    End If
                End If
                If DVD.Borrower > 0 Then
                    If DVD.Borrower = intOwner Then
                        iBorrower = 1
                    Else
                        iBorrower = 2
                    End If
                End If
                iIcon = CheckIconStatus(iOwner, iBorrower)
                'Overwrite for rips
                If DVD.Category > 0 Then
                    If oCategories.Category(DVD.Category).Description = "DVD Rip" Then iIcon = 7
                End If


                If iIcon > -1 Then
                    If imgIcons IsNot Nothing Then

                        If CheckVGA() = False Then
                            ' Normal icons are 10-pixel cells in one strip 40 pixels down the
                            ' sheet, with cell n starting at x = 10n. Each is centred in the first
                            ' row of its item.
                            rect = New Rectangle(4, iTop + (ItemHeight - 10) / 2, _
                                  10, 10)
                            g.DrawImage(imgIcons, rect, iIcon * 10, 40, 10, 10, _
                                        GraphicsUnit.Pixel, borders)


                        Else

                            ' VGA icons are 20-pixel cells in two rows of four: cells 0 to 3 at y
                            ' 0 and cells 4 to 7 at y 20. Each starts at x = 20 times its place in
                            ' the row, so cell 5 is read from (20, 20).
                            rect = New Rectangle(8, iTop + (ItemHeight - (VGA_SCROLL_WIDTH)) / 2, _
                                                  VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH)

                            Select Case iIcon
                                        'First row
                                Case 0 : g.DrawImage(imgIcons, rect, 0, 0, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)

                                Case 1 : g.DrawImage(imgIcons, rect, VGA_SCROLL_WIDTH, 0, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)

                                Case 2 : g.DrawImage(imgIcons, rect, 40, 0, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)

                                Case 3 : g.DrawImage(imgIcons, rect, 60, 0, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)
                                        'Second row
                                Case 4 : g.DrawImage(imgIcons, rect, 0, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)

                                Case 5 : g.DrawImage(imgIcons, rect, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)


                                Case 6 : g.DrawImage(imgIcons, rect, 40, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)

                                Case 7 : g.DrawImage(imgIcons, rect, 60, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, VGA_SCROLL_WIDTH, _
                                                      GraphicsUnit.Pixel, borders)
                            End Select


                        End If

                    End If
                End If

                ' The selected item shows its name in bold. A second row shows the borrower's name
                ' when the owner is the OwnerID and it is lent out, otherwise the owner's name, or
                ' "No owner" when Owner is 0 or below. Names come from mPeople, so People must be
                ' assigned before a selected item with an owner is painted.
                If c = SelectedIndex Then
                    g.DrawString(DVD.Name, FontBold, New SolidBrush(ForeColor), _
                        iStart, iTop)
                    iTop += ItemHeight

                    iItemOwner = DVD.Owner
                    iItemBorrower = DVD.Borrower


                    If iItemOwner > 0 Then
                        If iItemOwner = intOwner Then
                            'I am the owner
                            If iItemBorrower > 0 Then
                                g.DrawString("Borrower: " & mPeople.Person(iItemBorrower).Name, _
                                      FontNormal, New SolidBrush(ForeColor), iStart, iTop)
                            Else
                                g.DrawString("Owner: " & mPeople.Person(iItemOwner).Name, _
                                   FontNormal, New SolidBrush(ForeColor), iStart, iTop)
                            End If
                        Else
                            g.DrawString("Owner: " & mPeople.Person(iItemOwner).Name, _
                                    FontNormal, New SolidBrush(ForeColor), iStart, iTop)
                        End If

                    Else
                        g.DrawString("No owner", _
                                    FontNormal, New SolidBrush(ForeColor), iStart, iTop)
                    End If
                    iTop += ItemHeight
                Else
                    ' Unselected text is drawn one pixel lower than the selected name.
                    g.DrawString(DVD.Name, _
                                 FontNormal, New SolidBrush(ForeColor), iStart, iTop + 1)

                    iTop += ItemHeight
                End If

            Next
        End If
        ' The bitmap is placed at (1,1), inside the border from OnPaintBackground.
        e.Graphics.DrawImage(OffScreen, 1, 1)

        g.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the colour of the top-left pixel, read from a Bitmap copy of the image.
    ''' </summary>
    Private Function BackgroundImageColour(ByVal img As Image) As Color
        Dim b As New Bitmap(img)

        Dim c As Color = b.GetPixel(0, 0)


        Return c
    End Function
    ''' <summary>
    ''' Only the black 1-pixel border is drawn. The base background erase is skipped because the
    ''' off-screen bitmap covers the whole interior.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        e.Graphics.DrawRectangle(New Pen(Color.Black), 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
    End Sub

    ''' <summary>
    ''' Repeats the scroll bar sizing of OnResize without rebuilding the bitmap, and adds one rule.
    ''' When the last item is selected, one row is reserved for its second line and the view is
    ''' pinned to the bottom.
    ''' </summary>
    Private Sub RefreshScrollBar()
        Dim iViewCount As Integer = ClientSize.Height / ItemHeight
        Dim iFmHot As Integer
        Dim bIsAtBottomAlready As Boolean = False

        iFmHot = 0 'So it wont go nuts when using the resizing function 
        'if no item is selected (mSelectedIndex = -1)
        bRefreshingScrollBar = True
        'close now so that it wont trigger an endless recursive
        'function

        If mSelectedIndex <> -1 Then
            iFmHot = IsSelectedVisible(iViewCount)
        End If


        'Force it to the size we want
        mVScrollBar.Bounds = New Rectangle(ClientSize.Width - SCROLL_WIDTH, 0, _
                                          SCROLL_WIDTH, ClientSize.Height)
        'Resizing the Vertical ScrollBar


        If SelectedIndex = Items.Count - 1 Then
            iFmHot = 1
            bIsAtBottomAlready = True
        End If
        If Items.Count > iViewCount - iFmHot Then
            mVScrollBar.Visible = True
            mVScrollBar.LargeChange = iViewCount - iFmHot
        Else
            mVScrollBar.Visible = False
            mVScrollBar.LargeChange = Items.Count
        End If

        mVScrollBar.Maximum = Math.Max(Items.Count - 1, 0)

        If bIsAtBottomAlready Then mVScrollBar.Value = mVScrollBar.Maximum - mVScrollBar.LargeChange + 1

        bFirstTimeSelected = False
        bRefreshingScrollBar = False
        'reopen for any resizing or what so ever
    End Sub

    ''' <summary>
    ''' Returns 1 when the selection lies from the top index up to the second-last visible row, and
    ''' 0 otherwise, including when nothing is selected. The last row is excluded because a
    ''' selection there would have its second line cut off. With Value 5 and 10 rows, indexes 5 to
    ''' 13 count as visible and 14 does not. Callers subtract the result from the row count.
    ''' </summary>
    Private Function IsSelectedVisible(ByVal iViewCount As Integer) As Integer

        Dim iIndex As Integer = iViewCount + mVScrollBar.Value - 1

        If mSelectedIndex >= mVScrollBar.Value And mSelectedIndex < iIndex Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Maps the owner and borrower codes from OnPaint to an icon cell. An owner alone gives 0 for
    ''' the OwnerID, 6 for the online rental ID and 3 otherwise. A borrower overrides that: 1 or 4
    ''' when the OwnerID is borrowing, 2 or 5 for other borrowers, with 4 and 5 used when the owner
    ''' is the online rental ID. With neither, it returns -1 and no icon is drawn.
    ''' </summary>
    Private Function CheckIconStatus(ByVal iOwner As Integer, ByVal iBorrower As Integer) As Integer


        Dim iStatus As Integer = -1

        If iOwner > 0 Then

            Select Case iOwner
                Case 1 : iStatus = 0 'I own it
                Case 2 : iStatus = 6
                Case Else : iStatus = 3
            End Select
        End If

        If iBorrower > 0 Then
            If iBorrower = 1 Then
                If iOwner = 2 Then
                    iStatus = 4
                Else
                    iStatus = 1
                End If
            Else
                If iOwner = 2 Then
                    iStatus = 5
                Else
                    iStatus = 2
                End If
            End If
        End If

        Return iStatus

    End Function


    ''' <summary>
    ''' Up and Down come to OnKeyDown rather than moving the focus to another control.
    ''' </summary>
    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Return keyData = Keys.Up Or keyData = Keys.Down Or MyBase.IsInputKey(keyData)
    End Function

    ''' <summary>
    ''' Up and Down step the selection one item within 0 to Count - 1, and from no selection either
    ''' key picks item 0. On an empty list the setter turns that 0 back into -1. The setter also
    ''' does any scrolling.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)

        Select Case e.KeyCode

            Case Keys.Up
                If SelectedIndex = -1 Then
                    SelectedIndex = 0
                Else
                    If SelectedIndex > 0 Then
                        SelectedIndex -= 1
                    End If
                End If
                Refresh()

            Case Keys.Down
                If SelectedIndex = -1 Then
                    SelectedIndex = 0
                Else
                    If SelectedIndex < Items.Count - 1 Then
                        SelectedIndex += 1
                    End If
                End If
                Refresh()

        End Select

    End Sub

    ''' <summary>
    ''' Values below 9 choose a filter directly: 1 owned by the OwnerID, 2 borrowed by the OwnerID,
    ''' 3 owned by the OwnerID and lent out, and 4 to 6 reuse the last stored ID. Any other value
    ''' below 9 shows every DVD. From 100 up, the hundreds pick owner (1xx), borrower (2xx) or
    ''' category (3xx and above), and the rest is the ID, so 305 selects category 5. Values 9 to 99
    ''' match no case and reapply the current filter.
    ''' </summary>
    Public Property Filter() As Integer

        Get
            Return iFilter
        End Get
        Set(ByVal value As Integer)

            Dim DVD As DVD

            Select Case value
                Case Is < 9
                    iFilter = value
                Case Is >= 300
                    iExtraFilter = value - 300
                    iFilter = 6
                Case Is >= 200
                    iExtraFilter = value - 200
                    iFilter = 5
                Case Is >= 100
                    iExtraFilter = value - 100
                    iFilter = 4
            End Select

            Select Case iFilter
                Case 1 : 'I own it
                    mFilterList = New ArrayList
                    For Each DVD In mList
                        If DVD.Owner = oPeople.OwnerID Then
                            mFilterList.Add(DVD)
                        End If
                    Next

                Case 2 : 'I am borrowing it
                    mFilterList = New ArrayList
                    For Each DVD In mList
                        If DVD.Borrower = oPeople.OwnerID Then
                            mFilterList.Add(DVD)
                        End If
                    Next
                Case 3 : 'I am lending it
                    mFilterList = New ArrayList
                    For Each DVD In mList
                        If DVD.Owner = oPeople.OwnerID And DVD.Borrower > 0 Then
                            mFilterList.Add(DVD)
                        End If
                    Next
                Case 4 : 'Owner filter
                    mFilterList = New ArrayList
                    For Each DVD In mList
                        If DVD.Owner = iExtraFilter Or iExtraFilter = 0 Then
                            mFilterList.Add(DVD)
                        End If
                    Next
                Case 5 : 'Borrower filter
                    mFilterList = New ArrayList
                    For Each DVD In mList
                        If DVD.Borrower = iExtraFilter Or iExtraFilter = 0 Then
                            mFilterList.Add(DVD)
                        End If
                    Next
                Case 6 : 'Category filter
                    mFilterList = New ArrayList
                    For Each DVD In mList
                        If DVD.Category = iExtraFilter Or iExtraFilter = 0 Then
                            mFilterList.Add(DVD)
                        End If
                    Next
                ' With no filter, Items is the master list itself, so the sort below also reorders
                ' AllItems.
                Case Else : 'None
                    mFilterList = mList
            End Select

            ' Rebuilding always clears the selection, which scrolls back to the top and raises
            ' SelectedIndexChanged.
            SelectedIndex = -1
            If Items.Count = 0 Then
                mVScrollBar.Visible = False
                Refresh()
            End If

            If iFilter < 9 Then
                ' ArrayList.Sort orders the items through each element's IComparable
                ' implementation.
                mFilterList.Sort()
                Refresh()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Rebuilding the filtered list after the removal also clears the selection.
    ''' </summary>
    Public Sub RemoveDVD(ByVal mDVD As DVD)
        mList.Remove(mDVD)
        Filter = iFilter
    End Sub

    ''' <summary>
    ''' Clears the filtered list and the master list, which are one list with no filter active.
    ''' </summary>
    Public Sub ClearItems()
        Items.Clear()
        mList.Clear()
    End Sub
    ''' <summary>
    ''' Row height is remeasured from the new font as in the constructor. On the next paint of a
    ''' non-empty list, RefreshScrollBar recounts the rows, while the off-screen bitmap keeps its
    ''' size until the next resize.
    ''' </summary>
    Public Sub ChangeFontSize(ByVal size As Integer)

        Font = New Font(Font.Name, size, Font.Style)
        Dim g As Graphics = CreateGraphics()
        'IMPORTANT: DPI relativity
        mItemHeight = Fix(g.MeasureString("A", Font).Height * 1.3)
        g.Dispose()
        Refresh()


    End Sub
End Class
