' Stand-in for Syncfusion.Windows.Forms.Grid.GridResizeToFitOptions: how rows or columns are fitted to their text.
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridResizeToFitOptions
        None = 0
        ResizeCoveredCells = 1
        IncludeHeaders = 2
        NoShrinkSize = 4
        NoShrink = 5
    End Enum
End Namespace
