' Stand-in for DevComponents.AdvTree.eMultiSelectRule: which nodes a multiple selection may take.
Namespace DevComponents.AdvTree
    Public Enum eMultiSelectRule
        SameParent
        AnyNode
    End Enum
End Namespace
