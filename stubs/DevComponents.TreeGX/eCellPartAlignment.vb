' Stand-in for DevComponents.Tree.eCellPartAlignment: where a node's image sits beside its text.
Namespace DevComponents.Tree
    Public Enum eCellPartAlignment
        NearCenter
        FarCenter
        NearTop
        CenterTop
        FarTop
        NearBottom
        CenterBottom
        FarBottom
    End Enum
End Namespace
