' Stand-in for DevComponents.AdvTree.eColumnImageAlignment: where a column header's image sits.
Namespace DevComponents.AdvTree
    Public Enum eColumnImageAlignment
        Left
        Right
    End Enum
End Namespace
