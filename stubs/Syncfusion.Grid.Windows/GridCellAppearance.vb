' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellAppearance: how a cell is drawn.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridCellAppearance
        Raised
        Flat
        Sunken
    End Enum
End Namespace
