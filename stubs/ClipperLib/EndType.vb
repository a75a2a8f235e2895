' Stands in for ClipperLib.EndType (Clipper v6): how a path is closed or its open ends are capped when offset.
Namespace ClipperLib
    Public Enum EndType
        etClosedPolygon
        etClosedLine
        etOpenButt
        etOpenSquare
        etOpenRound
    End Enum
End Namespace
