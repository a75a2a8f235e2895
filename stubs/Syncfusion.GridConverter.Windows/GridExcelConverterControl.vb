' Stand-in for Syncfusion.GridExcelConverter.GridExcelConverterControl: reads the first sheet of a workbook (through ClosedXML), or an open XlsIO sheet, into a grid model, cell (1,1) being A1, and writes a grid model to a sheet (through the XlsIO stand-in).
Namespace Syncfusion.GridExcelConverter
    Public Class GridExcelConverterControl
        Public Property ExportStyle As Boolean
        Public Property ExportBorders As Boolean
        Public Property ExportImage As Boolean
        Public Property AutoFitColumns As Boolean

        ' What the export does with hidden columns and rows: ExportAllVisibleCells leaves them out as ConverterOptions.Visible does.
        Public Enum ExportHiddenColumns
            ExportAll
            ExportAllVisibleCells
        End Enum
        Public Enum ExportHiddenRows
            ExportAll
            ExportAllVisibleCells
        End Enum
        Public Property ExportHiddenColumnsMode As ExportHiddenColumns
        Public Property ExportHiddenRowsMode As ExportHiddenRows

        ' Writes the model to a new workbook file (first sheet).
        Public Sub GridToExcel(model As Syncfusion.Windows.Forms.Grid.GridModel, fileName As String, Optional options As ConverterOptions = ConverterOptions.Default)
            Using engine As New Syncfusion.XlsIO.ExcelEngine()
                Dim wb = engine.Excel.Workbooks.Create(1)
                GridToExcel(model, wb.Worksheets(0), options)
                wb.SaveAs(fileName)
            End Using
        End Sub

        ' Writes the cells (with the headers the options ask for) from A1; numbers go as numbers. Hidden rows and columns are skipped with Visible.
        Public Sub GridToExcel(model As Syncfusion.Windows.Forms.Grid.GridModel, sheet As Syncfusion.XlsIO.IWorksheet, options As ConverterOptions)
            Dim r0 As Integer = If(options.HasFlag(ConverterOptions.ColumnHeaders), 0, 1)
            Dim c0 As Integer = If(options.HasFlag(ConverterOptions.RowHeaders), 0, 1)
            Dim xr As Integer = 0
            For r As Integer = r0 To model.RowCount
                If (options.HasFlag(ConverterOptions.Visible) OrElse ExportHiddenRowsMode = ExportHiddenRows.ExportAllVisibleCells) AndAlso model.HideRows(r) Then Continue For
                xr += 1
                Dim xc As Integer = 0
                For c As Integer = c0 To model.ColCount
                    If (options.HasFlag(ConverterOptions.Visible) OrElse ExportHiddenColumnsMode = ExportHiddenColumns.ExportAllVisibleCells) AndAlso model.HideCols(c) Then Continue For
                    xc += 1
                    Dim t As String = model(r, c).Text
                    If t = "" Then Continue For
                    Dim cell = sheet.Range(ColumnName(xc) & xr)
                    Dim d As Double
                    If Double.TryParse(t, d) Then cell.Number = d Else cell.Text = t
                Next
            Next
        End Sub

        Private Shared Function ColumnName(c As Integer) As String
            Dim s As String = ""
            While c > 0
                s = ChrW(65 + (c - 1) Mod 26) & s
                c = (c - 1) \ 26
            End While
            Return s
        End Function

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
                        Dim cella = ws.Cell(r, c)
                        ' A number of the General format as Excel shows it, in the user's culture (ClosedXML writes it invariant).
                        If cella.DataType = ClosedXML.Excel.XLDataType.Number AndAlso cella.Style.NumberFormat.NumberFormatId = 0 AndAlso cella.Style.NumberFormat.Format = "" Then
                            model(r, c).Text = cella.GetDouble().ToString(Globalization.CultureInfo.CurrentCulture)
                        Else
                            model(r, c).Text = cella.GetFormattedString()
                        End If
                    Next
                Next
                model.ColCount = cols
                model.RowCount = rows
            End Using
        End Sub

        ' Reads the used cells of an open sheet (its text as shown) into the model, cell (1,1) being A1.
        Public Sub ExcelToGrid(sheet As Syncfusion.XlsIO.IWorksheet, model As Syncfusion.Windows.Forms.Grid.GridModel)
            Dim rows As Integer = sheet.Rows.Length
            Dim cols As Integer = sheet.Columns.Length
            model.RowCount = rows
            model.ColCount = cols
            For r As Integer = 1 To rows
                For c As Integer = 1 To cols
                    model(r, c).Text = sheet(r, c).Text
                Next
            Next
        End Sub
    End Class
End Namespace
