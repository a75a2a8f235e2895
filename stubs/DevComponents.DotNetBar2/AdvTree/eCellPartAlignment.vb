' Stand-in for DevComponents.AdvTree.eCellPartAlignment: where a part of a cell (its image, check box) sits.
Namespace DevComponents.AdvTree
    Public Enum eCellPartAlignment
        NearCenter
        FarCenter
        NearTop
        CenterTop
        FarTop
        NearBottom
        CenterBottom
        FarBottom
        [Default]
        Center = 9
    End Enum
End Namespace
