' Stand-in for DevComponents.DotNetBar.RibbonControl (continued): a tab checked raises SelectedRibbonTabChanged.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Public Event SelectedRibbonTabChanged As EventHandler
    End Class
End Namespace
