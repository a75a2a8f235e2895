' Stand-in for DevComponents.AdvTree.AdvTree (continued): whether clearing the nodes brings the scroll position back to
' the top. The tree this stand-in draws with (a TreeView) always starts again from the top once its nodes are cleared.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Property ResetAutoScrollPositionOnClearedNodes As Boolean = True
    End Class
End Namespace
