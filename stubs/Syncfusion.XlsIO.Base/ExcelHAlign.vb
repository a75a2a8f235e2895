' Stand-in for Syncfusion.XlsIO.ExcelHAlign: the horizontal alignment of a range's cells.
Namespace Syncfusion.XlsIO
    Public Enum ExcelHAlign
        HAlignCenter = 2
    End Enum
End Namespace
