' Stand-in for DevComponents.Tree.eNodeLayout: how the tree lays out its nodes.
Namespace DevComponents.Tree
    Public Enum eNodeLayout
        Map
        Diagram
    End Enum
End Namespace
