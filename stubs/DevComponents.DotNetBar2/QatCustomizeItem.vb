' Stand-in for DevComponents.DotNetBar.QatCustomizeItem: the quick-access toolbar's customize item, a plain bar item.
Namespace DevComponents.DotNetBar
    Public Class QatCustomizeItem
        Inherits BaseItem
    End Class
End Namespace
