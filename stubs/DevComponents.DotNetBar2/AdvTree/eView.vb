' Stand-in for DevComponents.AdvTree.eView: how a tree lays out its nodes.
Namespace DevComponents.AdvTree
    Public Enum eView
        Tree
        Tile
    End Enum
End Namespace
