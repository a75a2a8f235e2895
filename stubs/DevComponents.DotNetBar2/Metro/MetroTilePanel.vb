' Stand-in for DevComponents.DotNetBar.Metro.MetroTilePanel: a panel that shows its tile items as buttons.
Namespace DevComponents.DotNetBar.Metro
    Public Class MetroTilePanel
        Inherits ItemPanel
    End Class
End Namespace
