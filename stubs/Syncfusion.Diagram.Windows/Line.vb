' Stand-in for Syncfusion.Windows.Forms.Diagram.Line: a straight line from a start point to an end point.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class Line
        Inherits ConnectorBase

        Public Sub New(ByVal ptStart As System.Drawing.PointF, ByVal ptEnd As System.Drawing.PointF)
            MyBase.New(ptStart, ptEnd)
        End Sub

        Public Sub New(ByVal ptStart As System.Drawing.PointF, ByVal ptEnd As System.Drawing.PointF, ByVal units As MeasureUnits)
            MyBase.New(New System.Drawing.PointF(ToPixels(ptStart.X, units), ToPixels(ptStart.Y, units)), New System.Drawing.PointF(ToPixels(ptEnd.X, units), ToPixels(ptEnd.Y, units)))
        End Sub
    End Class
End Namespace
