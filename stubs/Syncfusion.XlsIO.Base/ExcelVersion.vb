' Stand-in for Syncfusion.XlsIO.ExcelVersion: the file version new workbooks are saved as (always .xlsx here).
Namespace Syncfusion.XlsIO
    Public Enum ExcelVersion
        Excel2013
        Xlsx = 1
    End Enum
End Namespace
