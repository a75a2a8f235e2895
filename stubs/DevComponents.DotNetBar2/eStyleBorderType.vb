' Stand-in for DevComponents.DotNetBar.eStyleBorderType: the line kind of a border side.
Namespace DevComponents.DotNetBar
    Public Enum eStyleBorderType
        Solid
        None
        [Double]
        Dash
        ' named by part 016 (IG)
        Etched = 4
    End Enum
End Namespace
