' Stand-in for DevComponents.DotNetBar.ExpandablePanel (continued): the bounds the panel takes when expanded, kept
Namespace DevComponents.DotNetBar
    Partial Public Class ExpandablePanel
        Public Property ExpandedBounds As System.Drawing.Rectangle
    End Class
End Namespace
