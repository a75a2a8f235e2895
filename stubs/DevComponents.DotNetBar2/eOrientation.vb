' Stand-in for DevComponents.DotNetBar.eOrientation: the direction an ItemContainer lays out its items.
Namespace DevComponents.DotNetBar
    Public Enum eOrientation
        Horizontal
        Vertical
    End Enum
End Namespace
