' Stand-in for DevComponents.DotNetBar.ItemDockContainer: an item that docks its sub-items side by side, the last one filling the rest.
Namespace DevComponents.DotNetBar
    Public Class ItemDockContainer
        Inherits BaseItem

        Public Property LastChildFill As Boolean
    End Class
End Namespace
