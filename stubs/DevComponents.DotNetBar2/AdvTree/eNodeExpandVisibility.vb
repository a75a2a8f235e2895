' Stand-in for DevComponents.AdvTree.eNodeExpandVisibility: when a node shows its expand button.
Namespace DevComponents.AdvTree
    Public Enum eNodeExpandVisibility
        Auto
        Visible
        Hidden
    End Enum
End Namespace
