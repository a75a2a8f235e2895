' Stand-in for Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior: which cells the user may resize by mouse.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridResizeCellsBehavior
        None
        ResizeSingle
        ResizeAll
    End Enum
End Namespace
