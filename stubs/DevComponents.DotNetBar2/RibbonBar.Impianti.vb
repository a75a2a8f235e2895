' Stand-in for DevComponents.DotNetBar.RibbonBar (continued): item sizing and a new layout of its items
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonBar
        Public Property AutoSizeItems As Boolean

        Public Sub RecalcLayout()
            PerformLayout()
        End Sub
    End Class
End Namespace
