Imports System.Reflection

''' <summary>
''' Starts the main form on a catalogue of the test's own, and stands in for the user's taps.
''' </summary>
Module Helpers

    ''' <summary>
    ''' What the forms threw while painting or handling a message, which Windows Forms only reports.
    ''' </summary>
    Public Errors As New List(Of Exception)

    ''' <summary>
    ''' A new catalogue file with the nineteen default categories, left open in oXML.
    ''' </summary>
    Function NewCatalogue() As String
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".DVX")
        oXML = New cXML
        oXML.CreateXML(sFile)
        Return sFile
    End Function

    ''' <summary>
    ''' Starts frmListing as a later start does: the registry names the catalogue.
    ''' </summary>
    Function StartListing(ByVal sFile As String) As frmListing
        Registry.CreateValueString("DVD Listing 2", "Database", sFile)
        Registry.CreateValueString("DVD Listing 2", "OpenOnStartup", "Yes")
        Registry.CreateValueString("DVD Listing 2", "RememberLastFilter", "No")
        Return Start()
    End Function

    Function Start() As frmListing
        Dim f As New frmListing
        RemoveHandler Application.ThreadException, AddressOf Record
        AddHandler Application.ThreadException, AddressOf Record
        f.Show()
        ' The device shell gives the form the whole screen.
        f.Bounds = Screen.PrimaryScreen.Bounds
        Application.DoEvents()
        Return f
    End Function

    Sub Record(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Errors.Add(e.Exception)
    End Sub

    Function List(ByVal f As frmListing) As AdvancedList
        Return f.tabDVD.Controls.OfType(Of AdvancedList)().First()
    End Function

    Function Names(ByVal lst As AdvancedList) As String()
        Return lst.Items.Cast(Of DVD)().Select(Function(d) d.Name).ToArray()
    End Function

    ''' <summary>
    ''' Runs the action on the next dialog of type T once it shows.
    ''' </summary>
    Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        Dim h As EventHandler = Nothing
        h = Sub(s, e)
                Dim d As T = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) Not TypeOf f Is frmListing)
                If d Is Nothing OrElse Not d.Visible Then Return
                RemoveHandler Application.Idle, h
                act(d)
            End Sub
        AddHandler Application.Idle, h
    End Sub

    ''' <summary>
    ''' Types the path into the next file dialog and presses its button; a Save also answers OK when
    ''' asked to overwrite.
    ''' </summary>
    Sub OnFileDialog(ByVal sFile As String, ByVal sButton As String)
        OnDialog(Of Form)(Sub(d)
                              If sButton = "Save" Then OnDialog(Of Form)(Sub(m) m.DialogResult = DialogResult.OK)
                              d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                              d.Controls.OfType(Of Button)().First(Function(b) b.Text = sButton).PerformClick()
                          End Sub)
    End Sub

    ''' <summary>
    ''' Calls a non-public member, as a tap, a key or the form itself would.
    ''' </summary>
    Function Fire(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    Sub ClickButton(ByVal bar As ToolBar, ByVal button As ToolBarButton)
        Fire(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
    End Sub

    Sub Tap(ByVal ctl As Control, ByVal x As Integer, ByVal y As Integer)
        Fire(ctl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

End Module
