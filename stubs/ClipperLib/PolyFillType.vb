' Stands in for ClipperLib.PolyFillType (Clipper v6): the fill rule that tells inside from outside.
Namespace ClipperLib
    Public Enum PolyFillType
        pftEvenOdd
        pftNonZero
        pftPositive
        pftNegative
    End Enum
End Namespace
