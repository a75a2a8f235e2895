' Stand-in for Syncfusion.XlsIO.IWorksheet: a sheet, its name, its cells by "A1" address or (row, column), its used rows and columns, its pictures, tables written in.
Namespace Syncfusion.XlsIO
    Public Interface IWorksheet
        ReadOnly Property Range(address As String) As IRange
        Default ReadOnly Property Item(row As Integer, column As Integer) As IRange
        ReadOnly Property Pictures As IPictures
        Property Name As String
        Sub AutofitColumn(column As Integer)
        ReadOnly Property Rows As IRange()
        ReadOnly Property Columns As IRange()
        Function ImportDataTable(table As DataTable, isFieldNameShown As Boolean, firstRow As Integer, firstColumn As Integer, preserveTypes As Boolean) As Integer
        Sub SetRowHeight(row As Integer, height As Double)
        Sub InsertRow(row As Integer, count As Integer, options As ExcelInsertOptions)
        Sub DeleteRow(row As Integer, count As Integer)
        Function FindFirst(text As String, findType As ExcelFindType) As IRange
        Sub Remove()
        Sub InsertRow(row As Integer)
        Sub InsertRow(row As Integer, count As Integer)
    End Interface
End Namespace
