' Stand-in for DevComponents.DotNetBar.eTitlePosition: where an item container shows its title.
Namespace DevComponents.DotNetBar
    Public Enum eTitlePosition
        Top
        Bottom
    End Enum
End Namespace
