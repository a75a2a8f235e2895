' Stand-in for DevComponents.Tree.eStyleBorderType: the line kind of one side of a style's border.
Namespace DevComponents.Tree
    Public Enum eStyleBorderType
        None
        Solid
        Dash
        Dot
    End Enum
End Namespace
