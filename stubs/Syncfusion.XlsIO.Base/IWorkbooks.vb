' Stand-in for Syncfusion.XlsIO.IWorkbooks: opens workbooks from files.
Namespace Syncfusion.XlsIO
    Public Interface IWorkbooks
        Function Open(fileName As String, openType As ExcelOpenType) As IWorkbook
    End Interface
End Namespace
