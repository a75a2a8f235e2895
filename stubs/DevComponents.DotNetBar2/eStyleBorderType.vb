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
        ' named by part 012 (the import wizard)
        RaisedInner = 8
    End Enum
End Namespace
