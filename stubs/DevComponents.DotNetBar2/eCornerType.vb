' Stand-in for DevComponents.DotNetBar.eCornerType: the corner shape of a styled element.
Namespace DevComponents.DotNetBar
    Public Enum eCornerType
        [Default]
        Square
        Rounded
        Diagonal
        Rectangular
    End Enum
End Namespace
