' Stand-in for DevComponents.AdvTree.AdvTree (continued): node tooltips shown on hover
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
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
