' Stand-in for DevComponents.AdvTree.Node (continued): the style of the node while expanded (kept as set).
Namespace DevComponents.AdvTree
    Partial Public Class Node
        Public Property StyleExpanded As DotNetBar.ElementStyle
    End Class
End Namespace
