' Stand-in for Syncfusion.XlsIO.IWorksheet: a sheet of a workbook, written through ClosedXML.
Namespace Syncfusion.XlsIO
    Public Class IWorksheet
        Private ReadOnly _ws As ClosedXML.Excel.IXLWorksheet

        Friend Sub New(ws As ClosedXML.Excel.IXLWorksheet)
            _ws = ws
        End Sub

        Public Property Name As String
            Get
                Return _ws.Name
            End Get
            Set(value As String)
                _ws.Name = value
            End Set
        End Property

        ' Writes the table from (firstRow, firstColumn), column names first when asked; returns the rows written.
        Public Function ImportDataTable(table As DataTable, isFieldNameShown As Boolean, firstRow As Integer, firstColumn As Integer, preserveTypes As Boolean) As Integer
            Dim r As Integer = firstRow
            If isFieldNameShown Then
                For c As Integer = 0 To table.Columns.Count - 1
                    _ws.Cell(r, firstColumn + c).Value = table.Columns(c).ColumnName
                Next
                r += 1
            End If
            For Each row As DataRow In table.Rows
                For c As Integer = 0 To table.Columns.Count - 1
                    _ws.Cell(r, firstColumn + c).Value = If(preserveTypes, row(c), row(c).ToString())
                Next
                r += 1
            Next
            Return table.Rows.Count
        End Function
    End Class
End Namespace
