' Stand-in for Syncfusion.XlsIO.IApplication: the spreadsheet application and its open workbooks.
Namespace Syncfusion.XlsIO
    Public Interface IApplication
        ReadOnly Property Workbooks As IWorkbooks
        Property DefaultVersion As ExcelVersion
    End Interface
End Namespace
