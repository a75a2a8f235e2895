' Stand-in for DevComponents.AdvTree.eExpandButtonType: the look of expand buttons.
Namespace DevComponents.AdvTree
    Public Enum eExpandButtonType
        Triangle
        Rectangle
        Ellipse
        Glyph
        CircleCross
    End Enum
End Namespace
