' Stand-in for DevComponents.DotNetBar.eStyleBackgroundImage: where a style's background image sits.
Namespace DevComponents.DotNetBar
    Public Enum eStyleBackgroundImage
        Stretch
        Center
        Tile
        TopLeft
        TopRight
        BottomLeft
        BottomRight
        Left
        ' named by part 028 (solar)
        MiddleRight = 8
        ' named by part 012 (the import wizard)
        TiledIfSmaller = 9
    End Enum
End Namespace
