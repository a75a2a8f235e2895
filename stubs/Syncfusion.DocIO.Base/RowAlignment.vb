' Stand-in for Syncfusion.DocIO.DLS.RowAlignment: where a table stands between the margins.
Namespace Syncfusion.DocIO.DLS
    Public Enum RowAlignment
        Left
        Center
        Right
    End Enum
End Namespace
