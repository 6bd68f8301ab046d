' Drives the create and open dialogs for catalogue files with the .DVX extension and passes the
' chosen path to oXML. It also records that path in the registry under "DVD Listing 2" as the
' "Database" value, which happens only when CreateKey returns 0. Create and OpenNew return True
' once the user confirms a file and False on cancel, whatever the load or registry calls report.
Imports System
Imports System.Windows.Forms


Public Class DVDDB

    Public Function Create() As Boolean
        Dim iResult As Integer
        Dim SFD As New SaveFileDialog
        With SFD
            .Filter = "DVD Listing|*.DVX"
            .InitialDirectory = "\"
            If .ShowDialog() = DialogResult.OK Then
                'Create CF DB
                oXML.CreateXML(.FileName)
                iResult = Registry.CreateKey("DVD Listing 2")
                If iResult = 0 Then
                    'Save Filename
                    iResult = Registry.CreateValueString("DVD Listing 2", "Database", oXML.Filename)
                End If
                'Return
                Return True
            Else
                Return False
            End If
        End With
    End Function

    Public Function OpenNew() As Boolean
        'Opens new DB, sets to default
        Dim iResult As Integer
        Dim ofd As New OpenFileDialog
        With ofd
            .Filter = "DVD Listing|*.DVX"
            .InitialDirectory = "\"
            If .ShowDialog() = DialogResult.OK Then
                'Check to make sure that this file is not already open!
                If .FileName = oXML.Filename Then
                    ' Choosing the path that oXML already holds stops here, so the current
                    ' catalogue is not reloaded over itself.
                    MsgBox("Already Open!")
                    Return False
                End If
                'Close old file
                'Open New
                oXML.LoadXML(.FileName)
                iResult = Registry.CreateKey("DVD Listing 2")
                If iResult = 0 Then
                    'Save Filename
                    iResult = Registry.CreateValueString("DVD Listing 2", "Database", oXML.Filename)
                End If
                'Return
                Return True
            Else
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' Loads a known path with no dialog, no duplicate check and no registry write.
    ''' </summary>
    Public Sub Open(ByVal sFilename As String)
        'Close old file
        'Open New
        oXML.LoadXML(sFilename)

    End Sub


    Public Sub New()
    End Sub
End Class
