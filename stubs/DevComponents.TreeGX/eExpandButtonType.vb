' Stand-in for DevComponents.Tree.eExpandButtonType: how a node's expand button looks.
Namespace DevComponents.Tree
    Public Enum eExpandButtonType
        Ellipse
        Rectangle
        Image
    End Enum
End Namespace
