''' <summary>
''' What every form and control shares: the open catalogue and its lists, the caption, the demo
''' switch, the program's own clipboard, the search letter, the default region and the screen shape.
''' </summary>
Module modCommon

    Public oXML As cXML
    Public oDVDDB As DVDDB
    Public oDVDs As DVDs
    Public oPeople As People
    Public oCategories As Categories
    Public oSound As Sound

    Public mCaption As String = "DVD Listing"

    ' The demo version keeps at most 10 DVDs.
    Public Const bDemo As Boolean = True

    Public sSearchLetter As String = ""
    Public mClipboard As String = ""

    ' 0 is no region, 1 to 6 the DVD regions.
    Public iDefaultRegion As Integer = 0

    ' Set by the forms' layout routines; square screens count as portrait.
    Public mPortrait As Boolean = True

    ''' <summary>
    ''' True on a VGA screen: the QVGA layouts are 240 by 320 pixels at most.
    ''' </summary>
    Public Function CheckVGA() As Boolean
        Return Screen.PrimaryScreen.Bounds.Width > 320 Or Screen.PrimaryScreen.Bounds.Height > 320
    End Function

    Public Function GetIcon(ByVal sName As String) As Icon
        Return New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("DVDListing3." & sName & ".ico"))
    End Function

End Module
