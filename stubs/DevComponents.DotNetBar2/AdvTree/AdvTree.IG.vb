' Stand-in for DevComponents.AdvTree.AdvTree (continued): the multiple-selection rule (kept).
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Property MultiSelectRule As eMultiSelectRule = eMultiSelectRule.SameParent
    End Class
End Namespace
