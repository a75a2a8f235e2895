' Stand-in for Syncfusion.XlsIO.IWorkbooks: opens workbooks from files or makes new ones.
Namespace Syncfusion.XlsIO
    Public Interface IWorkbooks
        Function Open(fileName As String, openType As ExcelOpenType) As IWorkbook
        Function Open(fileName As String) As IWorkbook
        Function Create(sheets As Integer) As IWorkbook
        Function Open(stream As System.IO.Stream, openType As ExcelOpenType) As IWorkbook
    End Interface
End Namespace
