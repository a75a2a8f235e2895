' Stand-in for Nevron.Diagram.Maps.PointShape: how a map point is drawn (callers set 0).
Namespace Nevron.Diagram.Maps
    Public Enum PointShape
        None = 0
    End Enum
End Namespace
