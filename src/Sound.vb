Imports System.IO
Imports System.Media

''' <summary>
''' A sound held in memory, played without waiting for it to end.
''' </summary>
Public Class Sound

    Private mPlayer As SoundPlayer

    Public Sub New(ByVal oStream As Stream)
        mPlayer = New SoundPlayer(oStream)
    End Sub

    Public Sub Play()
        ' A machine with no sound device stays silent rather than stopping the caller.
        Try
            mPlayer.Play()
        Catch ex As Exception
        End Try
    End Sub

End Class
