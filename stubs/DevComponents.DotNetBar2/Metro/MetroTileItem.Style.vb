' Stand-in for DevComponents.DotNetBar.Metro.MetroTileItem (continued): its visual style, kept as set.
Namespace DevComponents.DotNetBar.Metro
    Partial Public Class MetroTileItem
        Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
    End Class
End Namespace
