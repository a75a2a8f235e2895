' Stand-in for DevComponents.DotNetBar.ItemContainer (continued): how the sub-items line up across the bar
Namespace DevComponents.DotNetBar
    Partial Public Class ItemContainer
        Public Property VerticalItemAlignment As eVerticalItemsAlignment
    End Class
End Namespace
