' Stand-in for DevComponents.DotNetBar.RibbonBar (continued): customising, spacing and orientation of its items
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonBar
        Public Property CanCustomize As Boolean
        Public Property ItemSpacing As Integer
        Public Property LayoutOrientation As eOrientation
    End Class
End Namespace
