' Stand-in for Syncfusion.Windows.Forms.Grid.GridImageSizeMode: how a cell's image is sized.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridImageSizeMode
        Normal
        AutoStretch
        CenterAlways
        Squeeze = 3
        ZoomToFit = 4
    End Enum
End Namespace
