' Stand-in for DevComponents.DotNetBar.eCornerType: the shape of corners.
Namespace DevComponents.DotNetBar
    Public Enum eCornerType
        Square
    End Enum
End Namespace
