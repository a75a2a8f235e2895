' Stand-in for DevComponents.DotNetBar.Metro.eMetroTileColor: the colour of a tile
Namespace DevComponents.DotNetBar.Metro
    Public Enum eMetroTileColor
        [Default]
        Blue
        Green
        Orange
    End Enum
End Namespace
