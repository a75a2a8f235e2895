' Stands in for ClipperLib.JoinType (Clipper v6): how offset corners are joined.
Namespace ClipperLib
    Public Enum JoinType
        jtSquare
        jtRound
        jtMiter
    End Enum
End Namespace
