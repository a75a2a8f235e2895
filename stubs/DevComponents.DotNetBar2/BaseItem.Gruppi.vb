' Stand-in for DevComponents.DotNetBar.BaseItem (continued): a separator before the item, whether its sub-items open, its accessible role; kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class BaseItem
        Public Property BeginGroup As Boolean
        Public Property ShowSubItems As Boolean = True
        Public Property AccessibleRole As System.Windows.Forms.AccessibleRole = System.Windows.Forms.AccessibleRole.Default
    End Class
End Namespace
