' Stand-in for DevComponents.DotNetBar.RibbonControl (continued): whether the quick-access customization is the host's own; kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Public Property UseExternalCustomization As Boolean
    End Class
End Namespace
