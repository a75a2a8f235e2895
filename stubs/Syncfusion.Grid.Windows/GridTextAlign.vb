' Stand-in for Syncfusion.Windows.Forms.Grid.GridTextAlign: where a cell places its text (GridStyleInfo.TextAlign).
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridTextAlign
        [Default]
        Left
        Center
        Right
    End Enum
End Namespace
