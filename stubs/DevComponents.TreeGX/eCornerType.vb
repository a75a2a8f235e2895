' Stand-in for DevComponents.Tree.eCornerType: the corners of a style's box.
Namespace DevComponents.Tree
    Public Enum eCornerType
        Inherit
        Square
        Rounded
        Diagonal
    End Enum
End Namespace
