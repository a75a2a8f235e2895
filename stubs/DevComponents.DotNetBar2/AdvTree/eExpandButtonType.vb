' Stand-in for DevComponents.AdvTree.eExpandButtonType: the look of expand buttons.
Namespace DevComponents.AdvTree
    Public Enum eExpandButtonType
        Triangle
        Rectangle
        Ellipse
        Glyph
        CircleCross
        ' named by part 007 (Antincendio)
        Simple = 5
    End Enum
End Namespace
