' Stand-in for the XlsIO workbook collection behind Syncfusion.XlsIO.IWorkbooks.
Namespace Syncfusion.XlsIO
    Public Class WorkbookList
        Inherits List(Of IWorkbook)
        Implements IWorkbooks

        Public Function Open(fileName As String, openType As ExcelOpenType) As IWorkbook Implements IWorkbooks.Open
            Dim wb As New Workbook(fileName)
            Add(wb)
            Return wb
        End Function

        Public Function Open(fileName As String) As IWorkbook Implements IWorkbooks.Open
            Return Open(fileName, ExcelOpenType.Automatic)
        End Function

        Public Function Open(stream As System.IO.Stream, openType As ExcelOpenType) As IWorkbook Implements IWorkbooks.Open
            Dim wb As New Workbook(stream)
            Add(wb)
            Return wb
        End Function

        Public Function Create(sheets As Integer) As IWorkbook Implements IWorkbooks.Create
            Dim wb As New Workbook(sheets)
            Add(wb)
            Return wb
        End Function
    End Class
End Namespace
