' Stand-in for Syncfusion.DocIO.DLS.PageNumberAlignment: where InsertPageNumbers puts the number in the line.
Namespace Syncfusion.DocIO.DLS
    Public Enum PageNumberAlignment
        Left
        Center
        Right
    End Enum
End Namespace
