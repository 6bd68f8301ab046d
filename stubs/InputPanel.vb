' Stand-in for the Windows CE soft keyboard (Microsoft.WindowsCE.Forms.InputPanel), which no
' package serves off the device. It shows no keyboard: it only keeps Enabled and raises
' EnabledChanged when it changes, so the forms can make room for the keyboard as they would there.
Namespace Global.Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits System.ComponentModel.Component

        Private mEnabled As Boolean = False

        Public Event EnabledChanged As EventHandler

        Public Property Enabled() As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal Value As Boolean)
                If mEnabled <> Value Then
                    mEnabled = Value
                    RaiseEvent EnabledChanged(Me, EventArgs.Empty)
                End If
            End Set
        End Property

    End Class

End Namespace
