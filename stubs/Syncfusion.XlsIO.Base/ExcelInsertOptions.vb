' Stand-in for Syncfusion.XlsIO.ExcelInsertOptions: whether inserted rows take the format of the row above or none.
Namespace Syncfusion.XlsIO
    Public Enum ExcelInsertOptions
        FormatDefault = 0
        FormatAsBefore = 1
    End Enum
End Namespace
