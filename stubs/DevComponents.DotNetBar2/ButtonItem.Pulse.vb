' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): pulsing (the item flashes to draw the eye until
' StopPulse); here the item only keeps whether it is pulsing and at what speed.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Private _pulsing As Boolean

        Public Property PulseSpeed As Integer = 12

        Public ReadOnly Property IsPulsing As Boolean
            Get
                Return _pulsing
            End Get
        End Property

        Public Sub Pulse()
            _pulsing = True
        End Sub

        Public Sub StopPulse()
            _pulsing = False
        End Sub
    End Class
End Namespace
