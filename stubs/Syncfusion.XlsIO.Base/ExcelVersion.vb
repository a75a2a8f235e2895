' Stand-in for Syncfusion.XlsIO.ExcelVersion: the file version new workbooks are saved as (always .xlsx here).
Namespace Syncfusion.XlsIO
    Public Enum ExcelVersion
        Excel2013
        Excel97to2003
    End Enum
End Namespace
