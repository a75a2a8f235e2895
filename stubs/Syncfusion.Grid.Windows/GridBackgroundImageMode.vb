' Stand-in for Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode: how a cell's background image is placed.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridBackgroundImageMode
        Normal
        Stretch
        Centered
        Tile
        BottomLeft = 4
        ScaleContent = 5
        StretchImage = 6
    End Enum
End Namespace
