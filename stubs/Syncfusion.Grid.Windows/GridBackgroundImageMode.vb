' Stand-in for Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode: how a cell's background image is placed.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridBackgroundImageMode
        Normal
        Stretch
        Centered
        Tile
    End Enum
End Namespace
