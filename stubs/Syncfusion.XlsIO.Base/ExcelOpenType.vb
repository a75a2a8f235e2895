' Stand-in for Syncfusion.XlsIO.ExcelOpenType: how a file is read; the stand-in always detects the format itself.
Namespace Syncfusion.XlsIO
    Public Enum ExcelOpenType
        Automatic = 0
        Csv = 1
        BIFF = 2
        SpreadsheetML2007 = 3
    End Enum
End Namespace
