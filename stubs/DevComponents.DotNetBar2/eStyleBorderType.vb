' Stand-in for DevComponents.DotNetBar.eStyleBorderType: the line kind of a border side.
Namespace DevComponents.DotNetBar
    Public Enum eStyleBorderType
        Solid
        None
        [Double]
        Etched
        Dash
        Etch
        [Single] = 6
        Dotted = 7
    End Enum
End Namespace
