' Stand-in for Syncfusion.GridExcelConverter.GridExcelConverterControl: reads the first sheet of a workbook (through ClosedXML) into a grid model, cell (1,1) being A1.
Namespace Syncfusion.GridExcelConverter
    Public Class GridExcelConverterControl
        Public Sub ExcelToGrid(fileName As String, model As Syncfusion.Windows.Forms.Grid.GridModel)
            Using wb As New ClosedXML.Excel.XLWorkbook(fileName)
                Dim ws = wb.Worksheet(1)
                Dim used = ws.RangeUsed()
                If used Is Nothing Then
                    model.RowCount = 0
                    model.ColCount = 0
                    Return
                End If
                Dim rows As Integer = used.LastRow().RowNumber()
                Dim cols As Integer = used.LastColumn().ColumnNumber()
                For r As Integer = 1 To rows
                    For c As Integer = 1 To cols
                        model(r, c).Text = ws.Cell(r, c).GetFormattedString()
                    Next
                Next
                model.ColCount = cols
                model.RowCount = rows
            End Using
        End Sub
    End Class
End Namespace
