' Stand-in for DevComponents.DotNetBar.eBorderSide: the side of a border.
Namespace DevComponents.DotNetBar
    Public Enum eBorderSide
        Bottom
    End Enum
End Namespace
