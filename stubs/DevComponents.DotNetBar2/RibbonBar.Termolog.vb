' Stand-in for DevComponents.DotNetBar.RibbonBar (continued): the overflow caption's length and whether items are resized to fit; kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonBar
        Public Property MaximumOverflowTextLength As Integer
        Public Property ResizeItemsToFit As Boolean = True
    End Class
End Namespace
