' Stand-in for DevComponents.DotNetBar.Metro.MetroTileItem: a tile of a Metro tile panel.
Namespace DevComponents.DotNetBar.Metro
    Public Class MetroTileItem
        Inherits DevComponents.DotNetBar.BaseItem
    End Class
End Namespace
