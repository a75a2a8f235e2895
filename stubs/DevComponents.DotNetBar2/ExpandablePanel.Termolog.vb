' Stand-in for DevComponents.DotNetBar.ExpandablePanel (continued): the way it folds, kept as set (this stand-in always folds to its title bar).
Namespace DevComponents.DotNetBar
    Partial Public Class ExpandablePanel
        Public Property CollapseDirection As eCollapseDirection = eCollapseDirection.BottomToTop
    End Class
End Namespace
