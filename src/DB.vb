''' <summary>
''' Holds a database filename and an open flag. IsOpen is read-only.
''' </summary>
Public Class DB


Private sSQL As String
Private mFilename As String
Private mDBOpen As Boolean

#Region " Public Properties "
    'Returns state of DB Bool...
    Public ReadOnly Property IsOpen() As Boolean
        'Returns bool status of DB

        Get
            Return mDBOpen
        End Get
    End Property
    Public Property Filename() As String
        Get
            Return mFilename
        End Get
        Set(ByVal Value As String)
            mFilename = Value
        End Set
    End Property

#End Region

End Class
