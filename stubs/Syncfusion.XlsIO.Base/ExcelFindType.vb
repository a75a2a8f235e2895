' Stand-in for Syncfusion.XlsIO.ExcelFindType: what FindFirst compares (text cells, or the values shown on the sheet).
Namespace Syncfusion.XlsIO
    Public Enum ExcelFindType
        Text = 0
        SheetValues = 1
    End Enum
End Namespace
