' Stand-in for DevComponents.DotNetBar.ItemContainer (continued): a container that folds its sub-items, its title's place, mouse events
Namespace DevComponents.DotNetBar
    Partial Public Class ItemContainer
        Public Property Expanded As Boolean = True
        Public Property AutoExpand As Boolean
        Public Property TitlePosition As eTitlePosition
        Public Event DoubleClick As EventHandler
        Public Event MouseEnter As EventHandler
        Public Event MouseLeave As EventHandler
    End Class
End Namespace
