' Stand-in for DevComponents.AdvTree.AdvTree (continued): whether the horizontal scroll bar shows
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Property HScrollBarVisible As Boolean = True
    End Class
End Namespace
