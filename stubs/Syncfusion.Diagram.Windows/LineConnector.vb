' Stand-in for Syncfusion.Windows.Forms.Diagram.LineConnector: a straight connector between two nodes' ports.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class LineConnector
        Inherits ConnectorBase

        Public Sub New(ByVal ptStart As System.Drawing.PointF, ByVal ptEnd As System.Drawing.PointF)
            MyBase.New(ptStart, ptEnd)
        End Sub
    End Class
End Namespace
