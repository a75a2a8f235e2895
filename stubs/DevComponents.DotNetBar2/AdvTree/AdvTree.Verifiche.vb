' Stand-in for DevComponents.AdvTree.AdvTree (continued): redraws its items after their cells changed from code.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Sub RefreshItems()
            Invalidate()
        End Sub
    End Class
End Namespace
