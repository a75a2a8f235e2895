' Stand-in for DevComponents.DotNetBar.RibbonControl (continued): the event of the ribbon expanded or collapsed (this
' stand-in's ribbon stays expanded, so it never raises it).
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Public Event ExpandedChanged As EventHandler
    End Class
End Namespace
