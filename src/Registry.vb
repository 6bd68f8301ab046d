Imports Microsoft.Win32

''' <summary>
''' The program's registry helper. Each function returns 0 on success and 1 when the key or value
''' is missing or cannot be written. The plain functions work under HKEY_CURRENT_USER, the LM ones
''' under HKEY_LOCAL_MACHINE.
''' </summary>
Public Class Registry

    Public Shared Function CreateKey(ByVal sKey As String) As Integer
        Return SetValue(Microsoft.Win32.Registry.CurrentUser, sKey, Nothing, Nothing, RegistryValueKind.String)
    End Function

    Public Shared Function CreateValueString(ByVal sKey As String, ByVal sName As String, ByVal sValue As String) As Integer
        Return SetValue(Microsoft.Win32.Registry.CurrentUser, sKey, sName, sValue, RegistryValueKind.String)
    End Function

    Public Shared Function GetStringValue(ByVal sKey As String, ByVal sName As String, ByRef sValue As String) As Integer
        Dim oValue As Object = GetValue(Microsoft.Win32.Registry.CurrentUser, sKey, sName)
        If oValue Is Nothing Then Return 1
        sValue = CStr(oValue)
        Return 0
    End Function

    Public Shared Function GetDWORDValueLM(ByVal sKey As String, ByVal sName As String, ByRef iValue As Integer) As Integer
        Dim oValue As Object = GetValue(Microsoft.Win32.Registry.LocalMachine, sKey, sName)
        If oValue Is Nothing Then Return 1
        iValue = CInt(oValue)
        Return 0
    End Function

    Public Shared Function CreateValueDWORDLM(ByVal sKey As String, ByVal sName As String, ByVal iValue As Integer) As Integer
        Return SetValue(Microsoft.Win32.Registry.LocalMachine, sKey, sName, iValue, RegistryValueKind.DWord)
    End Function

    ''' <summary>
    ''' Creates the key when it is missing; a name of Nothing writes no value.
    ''' </summary>
    Private Shared Function SetValue(ByVal oRoot As RegistryKey, ByVal sKey As String, ByVal sName As String, ByVal oValue As Object, ByVal eKind As RegistryValueKind) As Integer
        Try
            Using oKey As RegistryKey = oRoot.CreateSubKey(sKey)
                If sName IsNot Nothing Then oKey.SetValue(sName, oValue, eKind)
            End Using
            Return 0
        Catch ex As Exception
            Return 1
        End Try
    End Function

    Private Shared Function GetValue(ByVal oRoot As RegistryKey, ByVal sKey As String, ByVal sName As String) As Object
        Try
            Using oKey As RegistryKey = oRoot.OpenSubKey(sKey)
                If oKey Is Nothing Then Return Nothing
                Return oKey.GetValue(sName)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
