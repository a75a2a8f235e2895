' Stand-in for DevComponents.DotNetBar.RibbonBar (continued): whether the background changes under the mouse; kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonBar
        Public Property BackgroundHoverEnabled As Boolean = True
    End Class
End Namespace
