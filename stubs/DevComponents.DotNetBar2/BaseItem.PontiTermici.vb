' Stand-in for DevComponents.DotNetBar.BaseItem (continued): the item that holds this one (Nothing at the top level).
Namespace DevComponents.DotNetBar
    Partial Public Class BaseItem
        Public Property Parent As BaseItem
    End Class
End Namespace
