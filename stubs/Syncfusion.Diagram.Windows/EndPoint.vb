' Stand-in for Syncfusion.Windows.Forms.Diagram.EndPoint: one end of a connector, at a point or attached to a port.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class EndPoint
        Private _position As System.Drawing.PointF

        Public Sub New(ByVal position As System.Drawing.PointF)
            _position = position
        End Sub

        Public Property ConnectedPort As ConnectionPoint

        Public Property Position As System.Drawing.PointF
            Get
                If ConnectedPort IsNot Nothing AndAlso ConnectedPort.Container IsNot Nothing Then Return ConnectedPort.GetPosition()
                Return _position
            End Get
            Set(ByVal value As System.Drawing.PointF)
                _position = value
                ConnectedPort = Nothing
            End Set
        End Property
    End Class
End Namespace
