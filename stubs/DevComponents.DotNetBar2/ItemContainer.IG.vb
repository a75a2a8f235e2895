' Stand-in for DevComponents.DotNetBar.ItemContainer (continued): a separator before the group
Namespace DevComponents.DotNetBar
    Partial Public Class ItemContainer
        Public Property BeginGroup As Boolean
    End Class
End Namespace
