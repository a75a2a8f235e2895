' Stand-in for DevComponents.AdvTree.AdvTree (continued): the multiple-selection rule (kept) and the node tool tips.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Property MultiSelectRule As eMultiSelectRule = eMultiSelectRule.SameParent

        Public Property ShowToolTips As Boolean
            Get
                Return ShowNodeToolTips
            End Get
            Set(value As Boolean)
                ShowNodeToolTips = value
            End Set
        End Property
    End Class
End Namespace
