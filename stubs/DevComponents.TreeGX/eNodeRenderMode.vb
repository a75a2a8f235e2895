' Stand-in for DevComponents.Tree.eNodeRenderMode: which renderer draws the nodes.
Namespace DevComponents.Tree
    Public Enum eNodeRenderMode
        [Default]
        Custom
    End Enum
End Namespace
