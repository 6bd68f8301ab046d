''' <summary>
''' Splash form that, while its Load handler runs, fills the global People, DVDs and Categories
''' collections from the oXML tables and then closes itself. Load shows the form, places a
''' GraphicalScrollBar at bounds chosen by CheckVGA and mPortrait, and sizes the job with
''' CheckTotalCount. It then runs LoadPeople, LoadDVDs and LoadCategories in that order. All three
''' advance one shared counter that drives both prbLoading and the graphical bar, so progress runs
''' from 0 to 100 across them. Resize picks an icon and logo layout from the primary screen's shape
''' and from CheckVGA.
''' </summary>
Public Class Splash

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private WithEvents mGSB As GraphicalScrollBar

    ''' <summary>
    ''' Denominator for every progress value; it stays zero when all tables are empty, and Load then
    ''' skips the loaders, so no division by zero occurs.
    ''' </summary>
    Private iTotalCount As Integer = 0

    ''' <summary>
    ''' Shared by all three loaders and never reset, so each loader continues the progress from
    ''' where the previous one stopped.
    ''' </summary>
    Private iCurrentCount As Integer = 0

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mCaption
        ' The form is shown and painted first because loading runs inside this handler and blocks
        ' further painting.
        Me.Visible = True
        Me.Refresh()

        ' Each bounds size matches the strip GraphicalScrollBar draws for the same CheckVGA
        ' result: 153x23, or 304x37.
        mGSB = New GraphicalScrollBar()
        ' Allow to specify location and size using designer
        With mGSB
            If Not CheckVGA() Then
                If mPortrait Then
                    .Bounds = New System.Drawing.Rectangle(45, 120, 153, 23)
                Else
                    .Bounds = New System.Drawing.Rectangle(85, 100, 153, 23)
                End If
            Else
                If mPortrait Then
                    .Bounds = New System.Drawing.Rectangle(90, 240, 304, 37)
                Else
                    .Bounds = New System.Drawing.Rectangle(170, 200, 304, 37)
                End If
            End If
            .Parent = Me
            .Visible = True
        End With

        ' Must run before the loaders, which divide by iTotalCount.
        CheckTotalCount()

        If iTotalCount > 0 Then
            LoadPeople()
            LoadDVDs()
            LoadCategories()
        End If

        ' Reached whether or not anything was loaded.
        Me.Close()

    End Sub

    Private Sub CheckTotalCount()

        iTotalCount = oXML.DVDTable.Rows.Count
        ' Mirrors the ten-row stop in LoadDVDs so the total equals the rows actually processed;
        ' for example, 25 DVDs, 3 people and 4 categories in demo mode give 10+3+4=17.
        If bDemo And iTotalCount > 10 Then
            iTotalCount = 10
        End If

        iTotalCount += oXML.PersonTable.Rows.Count
        iTotalCount += oXML.CategoryTable.Rows.Count

    End Sub

    Private Sub LoadPeople()

        Dim oPerson As Person
        Dim oPerRow As DataRow

        oPeople = New People()

        For Each oPerRow In oXML.PersonTable.Rows
            iCurrentCount = iCurrentCount + 1
            ' The implicit conversion rounds while Int truncates: with 1 of 17 rows, 5.88 gives
            ' prbLoading 6 and mGSB 5. The mGSB setter clamps to 0..100 and repaints only on
            ' change.
            prbLoading.Value = (iCurrentCount / iTotalCount) * 100
            mGSB.Value = Int((iCurrentCount / iTotalCount) * 100)

            oPerson = New Person(oPerRow.Item("ID"), oPerRow.Item("Forenames"), oPerRow.Item("Surname"))
            ' Stores True only when the Owner field compares equal to True; any other value stores
            ' False.
            oPerson.Owner = IIf(oPerRow.Item("Owner") = True, True, False)
            oPeople.Add(oPerson)
        Next

    End Sub

    Private Sub LoadCategories()

        Dim oCategory As Category
        Dim oCatRow As DataRow

        oCategories = New Categories()

        For Each oCatRow In oXML.CategoryTable.Rows
            iCurrentCount = iCurrentCount + 1
            prbLoading.Value = (iCurrentCount / iTotalCount) * 100
            mGSB.Value = Int((iCurrentCount / iTotalCount) * 100)

            oCategory = New Category(oCatRow.Item("ID"), oCatRow.Item("Description"))
            oCategories.Add(oCategory)
        Next

    End Sub

    Private Sub LoadDVDs()

        Dim oDVD As DVD
        Dim oDVDRow As DataRow
        Dim iCounter As Integer = 0

        oDVDs = New DVDs()

        For Each oDVDRow In oXML.DVDTable.Rows
            iCurrentCount = iCurrentCount + 1
            ' Counts DVD rows only, because iCurrentCount already includes the people rows.
            iCounter += 1
            prbLoading.Value = (iCurrentCount / iTotalCount) * 100
            mGSB.Value = Int((iCurrentCount / iTotalCount) * 100)

            oDVD = New DVD()
            With oDVD
                .ID = oDVDRow.Item("ID")
                .Name = oDVDRow.Item("Name")
                .Owner = oDVDRow.Item("Owner")
                .Borrower = oDVDRow.Item("Borrower")
                .Category = oDVDRow.Item("Category")
                .BorrowedDate = oDVDRow.Item("BorrowedDate")
                .Notes = oDVDRow.Item("Notes")
                .PurchasedDate = oDVDRow.Item("PurchasedDate")
                .Region = oDVDRow.Item("Region")
            End With
            oDVDs.Add(oDVD)
            ' The test comes after Add, so demo mode keeps exactly the first ten DVDs.
            If bDemo And iCounter >= 10 Then
                Exit For
            End If
        Next

    End Sub

    Private Sub Splash_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not CheckVGA() Then

            ' Equal width and height are tested before the landscape and portrait comparisons.
            If Screen.PrimaryScreen.Bounds.Width = Screen.PrimaryScreen.Bounds.Height Then
                SetSquareScreen()
            ElseIf Screen.PrimaryScreen.Bounds.Width > Screen.PrimaryScreen.Bounds.Height Then
                SetLandscapeScreen()
            Else
                SetPortraitScreen()
            End If

        Else ' On VGA-Device

            If Screen.PrimaryScreen.Bounds.Width = Screen.PrimaryScreen.Bounds.Height Then
                SetSquareVGAScreen()
            ElseIf Screen.PrimaryScreen.Bounds.Width > Screen.PrimaryScreen.Bounds.Height Then
                SetLandscapeVGAScreen()
            Else
                SetPortraitVGAScreen()
            End If

        End If
    End Sub

    Private Sub SetPortraitScreen()
        picIcon.Bounds = New Rectangle(24, 16, 37, 37)
        picLogo.Bounds = New Rectangle(80, 24, 136, 36)
        picIcon.Visible = True
        picLogo.Visible = True
        picIconVGA.Visible = False
        picLogoVGA.Visible = False
        picVGA.Visible = False

    End Sub

    Private Sub SetLandscapeScreen()
        picIcon.Bounds = New Rectangle(64, 16, 37, 37)
        picLogo.Bounds = New Rectangle(120, 24, 136, 36)
        picIcon.Visible = True
        picLogo.Visible = True
        picIconVGA.Visible = False
        picLogoVGA.Visible = False
        picVGA.Visible = False

    End Sub

    ''' <summary>
    ''' Uses the same bounds as the portrait layout.
    ''' </summary>
    Private Sub SetSquareScreen()
        picIcon.Bounds = New Rectangle(24, 16, 37, 37)
        picLogo.Bounds = New Rectangle(80, 24, 136, 36)
        picIcon.Visible = True
        picLogo.Visible = True
        picIconVGA.Visible = False
        picLogoVGA.Visible = False
        picVGA.Visible = False

    End Sub

    ''' <summary>
    ''' The VGA variants show the larger pictures and hide the small ones, and the reverse holds for
    ''' the non-VGA setters.
    ''' </summary>
    Private Sub SetPortraitVGAScreen()
        picIconVGA.Bounds = New Rectangle(48, 32, 72, 72)
        picLogoVGA.Bounds = New Rectangle(160, 48, 264, 63)
        picIcon.Visible = False
        picLogo.Visible = False
        picIconVGA.Visible = True
        picLogoVGA.Visible = True
        picVGA.Visible = True

    End Sub

    Private Sub SetLandscapeVGAScreen()
        picIconVGA.Bounds = New Rectangle(128, 32, 72, 72)
        picLogoVGA.Bounds = New Rectangle(240, 48, 264, 63)
        picIcon.Visible = False
        picLogo.Visible = False
        picIconVGA.Visible = True
        picLogoVGA.Visible = True
        picVGA.Visible = True

    End Sub

    Private Sub SetSquareVGAScreen()
        picIconVGA.Bounds = New Rectangle(48, 32, 72, 72)
        picLogoVGA.Bounds = New Rectangle(160, 48, 264, 63)
        picIcon.Visible = False
        picLogo.Visible = False
        picIconVGA.Visible = True
        picLogoVGA.Visible = True
        picVGA.Visible = True

    End Sub

End Class
