' Stand-in for DevComponents.Tree.eStyleTextAlignment: where text sits in a style's box, across or down.
Namespace DevComponents.Tree
    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum
End Namespace
