' Stand-in for Nevron.Diagram.Maps.NMapPolygonLabel: the label of a map polygon.
Namespace Nevron.Diagram.Maps
    Public Class NMapPolygonLabel
    End Class
End Namespace
