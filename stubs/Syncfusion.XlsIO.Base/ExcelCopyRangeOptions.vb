' Stand-in for Syncfusion.XlsIO.ExcelCopyRangeOptions: what CopyTo takes along (the stand-in copies values and formats).
Namespace Syncfusion.XlsIO
    Public Enum ExcelCopyRangeOptions
        None = 0
        All = 1
    End Enum
End Namespace
