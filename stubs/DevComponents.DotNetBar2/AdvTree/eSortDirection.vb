' Stand-in for DevComponents.AdvTree.eSortDirection: the order a column sorts the tree's nodes in.
Namespace DevComponents.AdvTree
    Public Enum eSortDirection
        None
        Ascending
        Descending
    End Enum
End Namespace
