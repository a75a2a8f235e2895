' Stand-in for DevComponents.DotNetBar.eBorderSide: the side of a border.
Namespace DevComponents.DotNetBar
    Public Enum eBorderSide
        Bottom
        None
        Right
        Left
        Top
    End Enum
End Namespace
