' Stand-in for DevComponents.DotNetBar.eBackgroundImagePosition: where a control draws its background image.
Namespace DevComponents.DotNetBar
    Public Enum eBackgroundImagePosition
        Stretch
        CenterLeft
        CenterRight
        TopLeft
        TopRight
        BottomLeft
        BottomRight
        Center
        Tile
    End Enum
End Namespace
