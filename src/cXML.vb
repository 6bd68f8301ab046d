Imports System
Imports System.Data
Imports System.Xml
Imports System.IO
Imports System.IO.Path 'So that Path.Combine can be simply called Combine
Imports System.IO.Directory 'Autmatically call Directory methods without Directory.MethodName
Imports System.IO.File
Imports System.Reflection
''' <summary>
''' Holds a catalogue file in a DataSet shaped by the schema file and keeps the next free ID for
''' DVDs, people and categories. Each add, edit or delete writes the whole DataSet back to the file
''' unless bSave is False.
''' </summary>
Public Class cXML

    Private ds As DataSet
    Private tblValues As DataTable, tblDVDs As DataTable, tblPeople As DataTable, tblCategories As DataTable
    Private iNextDVDID As Integer, iNextPersonID As Integer, iNextCategoryID As Integer
    Private mFilename As String
    Private mOpen As Boolean

    Public Property Filename() As String
        Get
            Return mFilename
        End Get
        Set(ByVal Value As String)
            mFilename = Value
        End Set
    End Property

    Public ReadOnly Property Open() As Boolean
        Get
            Return mOpen
        End Get
    End Property

    ''' <summary>
    ''' Loads the given file, or the current Filename when none is passed. If the file is missing it
    ''' shows a message, and if it cannot be read it does not; either way Open is left False.
    ''' </summary>
    Public Overloads Sub LoadXML(Optional ByVal sFilename As String = "")

        Dim FS As FileStream
        Dim XR As XmlTextReader

        ' An empty argument keeps the earlier Filename, so a call with no argument reloads the
        ' current file.
        If sFilename <> "" Then mFilename = sFilename

        mOpen = False
        'Test to see if file exists
        If Not System.IO.File.Exists(mFilename) Then
            'File doesnt exist
            MsgBox("Could not open database")
            Exit Sub
        End If

        'File exists...need to load it up!
        Call InitialiseXML()

        'Load
        Try
            ' InitialiseXML has just made a fresh DataSet and read the schema into it, so the data
            ' lands in the schema's tables.
            FS = New FileStream(mFilename, IO.FileMode.Open)
            XR = New XmlTextReader(FS)
            ds.ReadXml(XR)
            XR.Close()
            FS.Close()
        Catch ex As Exception
            ' An unreadable file leaves Open False, so the DVD commands stay off. No message is shown
            ' here: the list may still hold the old DVDs while the categories are already cleared.
            If Not FS Is Nothing Then FS.Close()
            Exit Sub
        End Try
        'Populate tables
        Call RetrieveTables()

        mOpen = True

    End Sub

    ''' <summary>
    ''' Starts a new catalogue file with the nineteen default categories. When the file already
    ''' exists it is loaded instead.
    ''' </summary>
    Public Overloads Sub CreateXML(Optional ByVal sFilename As String = "")

        If sFilename <> "" Then mFilename = sFilename

        mOpen = False
        'Test to see if file exists
        If System.IO.File.Exists(mFilename) Then
            'File exists...just load it up!
            Call LoadXML()
        Else
            'File doesnt exist...need to create a new one
            Call InitialiseXML()

            'Populate tables
            Call RetrieveTables()

            'Save IDs
            Call CreateIDs()

            ' CreateIDs must run first, because AddCategory writes the next ID into row 0 of the
            ' Values table. The IDs passed here match the ones AddCategory hands out only while
            ' the counter starts at 1, so they go 1 to 19 in order.
            AddNewCategory(1, "Action/Adventure")
            AddNewCategory(2, "Childrens")
            AddNewCategory(3, "Comedy")
            AddNewCategory(4, "Documentary")
            AddNewCategory(5, "Drama")
            AddNewCategory(6, "Family")
            AddNewCategory(7, "Fantasy")
            AddNewCategory(8, "General Interest")
            AddNewCategory(9, "Horror/Occult")
            AddNewCategory(10, "Living World")
            AddNewCategory(11, "Martial Arts")
            AddNewCategory(12, "Music/Arts")
            AddNewCategory(13, "Mystery")
            AddNewCategory(14, "Science Fiction")
            AddNewCategory(15, "Sports")
            AddNewCategory(16, "Thriller")
            AddNewCategory(17, "War")
            AddNewCategory(18, "Westerns")
            ' Only this last call writes the file, so all nineteen defaults are saved in one
            ' WriteXml.
            AddNewCategory(19, "Other", True)    'Note that this one saves the XML...all of the others dont have '.Save' called

            mOpen = True
        End If

    End Sub

    ''' <summary>
    ''' Adds the category to the DataSet, which takes the next category ID. It also adds it to
    ''' oCategories with the given iID, so the caller keeps the two IDs in step.
    ''' </summary>
    Private Sub AddNewCategory(ByVal iID As Integer, ByVal sCategory As String, Optional ByVal bSave As Boolean = False)
        'Add to XML database _____(actually here im duplicating the database...nice!
        'call Add Category
        Call AddCategory(sCategory, bSave)
        '...and add to local Category list too
        oCategories.Add(New Category(iID, sCategory))

    End Sub

    ''' <summary>
    ''' Picks up the tables by name and sets the next-ID counters. Returns nothing.
    ''' </summary>
    Public Function RetrieveTables()

        Dim dt As DataTable, dr As DataRow, sTable As String
        For Each dt In ds.Tables
            sTable = dt.TableName

            ' Names must match the schema exactly. Any other table is ignored, and a table the
            ' schema lacks leaves its field Nothing.
            Select Case sTable
                Case "Values"
                    tblValues = dt
                    If tblValues.Rows.Count = 0 Then
                        iNextDVDID = 1
                        iNextPersonID = 1
                        iNextCategoryID = 1
                    Else
                        ' Only the first Values row is read.
                        dr = tblValues.Rows(0)
                        iNextDVDID = dr("NextDVD")
                        iNextPersonID = dr("NextPerson")
                        iNextCategoryID = dr("NextCategory")
                    End If
                Case "DVD"
                    tblDVDs = dt

                    If tblDVDs Is Nothing Then
                        iNextDVDID = 1
                    Else
                        ' The next ID is the row count plus one, so 3 DVD rows give 4. Whichever
                        ' of this case and the Values case runs later in the loop sets the
                        ' counter, so the result follows the order of tables in the schema.
                        iNextDVDID = tblDVDs.Rows.Count + 1
                    End If
                Case "Person"
                    tblPeople = dt
                    If tblPeople Is Nothing Then
                        iNextPersonID = 1
                    Else
                        iNextPersonID = tblPeople.Rows.Count + 1
                    End If
                Case "Category"
                    tblCategories = dt
                    If tblCategories Is Nothing Then
                        iNextCategoryID = 1
                    Else
                        iNextCategoryID = tblCategories.Rows.Count + 1
                    End If

            End Select

        Next

    End Function

    'Retrieve Next IDs
    Public Property NextDVDID() As Integer
        Get
            Return iNextDVDID
        End Get
        Set(ByVal Value As Integer)
            iNextDVDID = Value
        End Set
    End Property

    Public Property NextPersonID() As Integer
        Get
            Return iNextPersonID
        End Get
        Set(ByVal Value As Integer)
            iNextPersonID = Value
        End Set
    End Property

    Public Property NextCategoryID() As Integer
        Get
            Return iNextCategoryID
        End Get
        Set(ByVal Value As Integer)
            iNextCategoryID = Value
        End Set
    End Property

    'Expose DataTables for Form Binding
    Public ReadOnly Property DVDTable() As DataTable
        Get
            Return tblDVDs
        End Get
    End Property

    Public ReadOnly Property PersonTable() As DataTable
        Get
            Return tblPeople
        End Get
    End Property
    Public ReadOnly Property CategoryTable() As DataTable
        Get
            Return tblCategories
        End Get
    End Property


    ''' <summary>
    ''' Writes the single Values row that holds the next IDs, then saves. AddDVD, AddPerson and
    ''' AddCategory write to row 0 and need it present.
    ''' </summary>
    Private Sub CreateIDs()
        'Add row to values table and populate it
        Dim dx As DataRow
        dx = tblValues.NewRow
        dx("NextDVD") = iNextDVDID
        dx("NextPerson") = iNextPersonID
        dx("NextCategory") = iNextCategoryID
        tblValues.Rows.Add(dx)

        ds.WriteXml(mFilename)
    End Sub

    ''' <summary>
    ''' Adds a DVD with the next DVD ID, moves the counter on and stores the counter in the Values
    ''' row. Zero and an empty string stand for unset fields. With bSave False the change stays in
    ''' memory until a later save.
    ''' </summary>
    Public Function AddDVD(ByVal sName As String, Optional ByVal iOwner As Integer = 0 _
    , Optional ByVal iBorrower As Integer = 0, Optional ByVal iCategory As Integer = 0 _
    , Optional ByVal sBorrowedDate As String = "", Optional ByVal sNotes As String = "" _
    , Optional ByVal sPurchasedDate As String = "", Optional ByVal iRegion As Integer = 0 _
    , Optional ByVal bSave As Boolean = True)

        Dim dx As DataRow
        dx = tblDVDs.NewRow
        dx("ID") = iNextDVDID
        dx("Name") = sName
        dx("Owner") = iOwner
        dx("Borrower") = iBorrower
        dx("Category") = iCategory
        dx("BorrowedDate") = sBorrowedDate
        dx("Notes") = sNotes
        dx("PurchasedDate") = sPurchasedDate
        dx("Region") = iRegion
        tblDVDs.Rows.Add(dx)

        iNextDVDID += 1
        ' Storing the counter means the ID is not handed out again after the file is saved and
        ' reloaded.
        tblValues.Rows(0)("NextDVD") = iNextDVDID

        If bSave Then
            ds.WriteXml(mFilename)
        End If

    End Function

    ''' <summary>
    ''' Updates the first DVD row with this ID. An unknown ID changes nothing and writes nothing.
    ''' </summary>
    Public Function EditDVD(ByVal iID As Integer, ByVal sName As String, Optional ByVal iOwner As Integer = 0 _
    , Optional ByVal iBorrower As Integer = 0, Optional ByVal iCategory As Integer = 0 _
    , Optional ByVal sBorrowedDate As String = "", Optional ByVal sNotes As String = "" _
    , Optional ByVal sPurchasedDate As String = "", Optional ByVal iRegion As Integer = 0 _
    , Optional ByVal bSave As Boolean = True)

        'Get row
        'Update row
        Dim dx As DataRow
        For Each dx In tblDVDs.Rows
            If dx("ID") = iID Then
                'Got it
                'update
                dx("Name") = sName
                dx("Owner") = iOwner
                dx("Borrower") = iBorrower
                dx("Category") = iCategory
                dx("BorrowedDate") = sBorrowedDate
                dx("Notes") = sNotes
                dx("PurchasedDate") = sPurchasedDate
                dx("Region") = iRegion
                If bSave Then
                    ds.WriteXml(mFilename)
                End If

                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Removes the first DVD row with this ID and leaves the next-ID counter where it is. The loop
    ''' exits straight after Remove so it does not go on enumerating a collection that has just
    ''' changed.
    ''' </summary>
    Public Function DeleteDVD(ByVal iID As Integer, Optional ByVal bSave As Boolean = True)
        'Get row
        'Remove

        Dim dx As DataRow
        For Each dx In tblDVDs.Rows
            If dx("ID") = iID Then
                'Got it
                'remove
                tblDVDs.Rows.Remove(dx)
                If bSave Then
                    ds.WriteXml(mFilename)
                End If

                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Adds a person with the next person ID. bOwner marks the owner of the collection.
    ''' </summary>
    Public Function AddPerson(ByVal sForenames As String, ByVal sSurname As String, Optional ByVal bOwner As Boolean = False, Optional ByVal bSave As Boolean = True)
        Dim dx As DataRow

        dx = tblPeople.NewRow
        dx("ID") = iNextPersonID
        dx("Forenames") = sForenames
        dx("Surname") = sSurname
        dx("Owner") = bOwner
        tblPeople.Rows.Add(dx)

        iNextPersonID += 1
        tblValues.Rows(0)("NextPerson") = iNextPersonID

        If bSave Then
            ds.WriteXml(mFilename)
        End If

    End Function

    Public Function EditPerson(ByVal iID As Integer, ByVal sForenames As String, ByVal sSurname As String, Optional ByVal bOwner As Boolean = False, Optional ByVal bSave As Boolean = True)
        Dim dx As DataRow

        For Each dx In tblPeople.Rows
            If dx("ID") = iID Then
                'Got it
                dx("Forenames") = sForenames
                dx("Surname") = sSurname
                dx("Owner") = bOwner
                If bSave Then
                    ds.WriteXml(mFilename)
                End If

                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' DVD rows that name this person as Owner or Borrower are left as they are.
    ''' </summary>
    Public Function DeletePerson(ByVal iID As Integer, Optional ByVal bSave As Boolean = True)
        Dim dx As DataRow

        For Each dx In tblPeople.Rows
            If dx("ID") = iID Then
                'Got it

                tblPeople.Rows.Remove(dx)
                If bSave Then
                    ds.WriteXml(mFilename)
                End If

                Exit For
            End If
        Next

    End Function

    Public Function AddCategory(ByVal sDescription As String, Optional ByVal bSave As Boolean = True)
        Dim dx As DataRow
        dx = tblCategories.NewRow
        dx("ID") = iNextCategoryID
        dx("Description") = sDescription
        tblCategories.Rows.Add(dx)

        iNextCategoryID += 1
        tblValues.Rows(0)("NextCategory") = iNextCategoryID

        If bSave Then
            ds.WriteXml(mFilename)
        End If
    End Function

    Public Function EditCategory(ByVal iID As Integer, ByVal sDescription As String, Optional ByVal bSave As Boolean = True)
        Dim dx As DataRow

        For Each dx In tblCategories.Rows
            If dx("ID") = iID Then
                'Got it
                dx("Description") = sDescription
                If bSave Then
                    ds.WriteXml(mFilename)
                End If

                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' DVD rows that refer to this category ID are left as they are.
    ''' </summary>
    Public Function DeleteCategory(ByVal iID As Integer, Optional ByVal bSave As Boolean = True)
        Dim dx As DataRow

        For Each dx In tblCategories.Rows
            If dx("ID") = iID Then
                'Got it

                tblCategories.Rows.Remove(dx)
                If bSave Then
                    ds.WriteXml(mFilename)
                End If

                Exit For
            End If
        Next
    End Function


    'Note that no SAVE function is required...this is done when you cause any object to be added/deleted/updated 


    'Note that there should NOT be a specific CLOSE function...just save the XML


    Public Sub New()
        ' Reading the schema here means the tables exist before any file is loaded.
        mOpen = False
        Call InitialiseXML()
    End Sub

    Private Sub InitialiseXML()

        Dim sScheme As String, FS As FileStream, XR As XmlTextReader

        'Where/What is the best way to initialise the XML?
        mOpen = False

        ' A new DataSet drops every row held before.
        ds = New DataSet
        'Populate Database -- NOTE it is important that these databases are populated *before* the XML is loaded, or else the XML will loose its table attachments! .Net doesnt reconnect!
        oDVDs = New DVDs
        oPeople = New People
        oCategories = New Categories


        'Load Scheme!
        sScheme = Combine(GetDirectoryName(New Uri(Assembly.GetExecutingAssembly.GetName.CodeBase).LocalPath), "DVDsScheme.xsd")
        ' The schema file is looked for beside the running assembly. Without it the DataSet has no
        ' tables, so RetrieveTables finds nothing.
        If Not System.IO.File.Exists(sScheme) Then
            MsgBox("Could not retrieve Scheme")
            mOpen = False
            Exit Sub
        Else
            'Load scheme
            FS = New FileStream(sScheme, IO.FileMode.Open)
            XR = New XmlTextReader(FS)
            ds.ReadXmlSchema(XR)
            XR.Close()
            FS.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes everything held in memory, including changes made with bSave False.
    ''' </summary>
    Public Sub Save()
        ds.WriteXml(mFilename)
    End Sub
End Class
