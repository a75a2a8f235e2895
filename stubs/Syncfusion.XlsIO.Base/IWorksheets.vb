' Stand-in for Syncfusion.XlsIO.IWorksheets: the sheets of a workbook by index.
Namespace Syncfusion.XlsIO
    Public Interface IWorksheets
        Inherits IEnumerable(Of IWorksheet)
        Default ReadOnly Property Item(index As Integer) As IWorksheet
        ReadOnly Property Count As Integer
        Function AddCopyAfter(source As IWorksheet, after As IWorksheet) As IWorksheet
        Function AddCopy(index As Integer) As IWorksheet
    End Interface
End Namespace
