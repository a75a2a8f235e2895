' Stand-in for Syncfusion.Windows.Forms.Diagram.ConnectionPoint: a port on a node's bounds that connector ends attach to.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class ConnectionPoint
        Public Property Position As Position = Position.Center
        Public Property VisualType As PortVisualType
        Public Property ConnectionPointSize As ConnectionPointSize = ConnectionPointSize.Small
        Public Property Visible As Boolean = True

        ''' <summary>The node the port belongs to.</summary>
        Public Property Container As Node

        ''' <summary>Where the port is, from its node's bounds and its Position.</summary>
        Public Function GetPosition() As System.Drawing.PointF
            If Container Is Nothing Then Return System.Drawing.PointF.Empty
            Dim r As System.Drawing.RectangleF = Container.BoundingRectangle
            Dim x As Single = r.Left + r.Width / 2
            Dim y As Single = r.Top + r.Height / 2
            Select Case Position
                Case Position.TopLeft, Position.MiddleLeft, Position.BottomLeft : x = r.Left
                Case Position.TopRight, Position.MiddleRight, Position.BottomRight : x = r.Right
            End Select
            Select Case Position
                Case Position.TopLeft, Position.TopCenter, Position.TopRight : y = r.Top
                Case Position.BottomLeft, Position.BottomCenter, Position.BottomRight : y = r.Bottom
            End Select
            Return New System.Drawing.PointF(x, y)
        End Function

        ''' <summary>Attaches a connector end to this port: the end moves here and follows the port.</summary>
        Public Function Connect(ByVal endPoint As EndPoint) As Boolean
            If endPoint Is Nothing Then Return False
            endPoint.ConnectedPort = Me
            Return True
        End Function
    End Class
End Namespace
