' Stand-in for the XlsIO sheet behind Syncfusion.XlsIO.IWorksheet, on an NPOI sheet.
Namespace Syncfusion.XlsIO
    Public Class Worksheet
        Implements IWorksheet, ITabSheet

        Friend ReadOnly Book As Workbook
        Friend ReadOnly Sheet As NPOI.SS.UserModel.ISheet

        Public Sub New(owner As Workbook, s As NPOI.SS.UserModel.ISheet)
            Book = owner
            Sheet = s
        End Sub

        ' Column (1-based) as wide as its widest cell.
        Public Sub AutofitColumn(column As Integer) Implements IWorksheet.AutofitColumn
            Sheet.AutoSizeColumn(column - 1)
        End Sub

        Public Property Name As String Implements IWorksheet.Name, ITabSheet.Name
            Get
                Return Sheet.SheetName
            End Get
            Set(value As String)
                Book.Book.SetSheetName(Book.Book.GetSheetIndex(Sheet), value)
            End Set
        End Property

        ' Writes the table from (firstRow, firstColumn), 1-based, column names first when asked; returns the rows written.
        Public Function ImportDataTable(table As DataTable, isFieldNameShown As Boolean, firstRow As Integer, firstColumn As Integer, preserveTypes As Boolean) As Integer Implements IWorksheet.ImportDataTable
            Dim r As Integer = firstRow - 1
            If isFieldNameShown Then
                For c As Integer = 0 To table.Columns.Count - 1
                    Dim head As New CellRange(Sheet, r, firstColumn - 1 + c)
                    head.Text = table.Columns(c).ColumnName
                Next
                r += 1
            End If
            For Each row As DataRow In table.Rows
                For c As Integer = 0 To table.Columns.Count - 1
                    Dim cell As New CellRange(Sheet, r, firstColumn - 1 + c)
                    If preserveTypes AndAlso IsNumeric(row(c)) AndAlso Not TypeOf row(c) Is String Then cell.Number = CDbl(row(c)) Else cell.Text = row(c).ToString()
                Next
                r += 1
            Next
            Return table.Rows.Count
        End Function

        ''' <summary>Address like "C5": letters give the column, digits the row (both 1-based).</summary>
        Public ReadOnly Property Range(address As String) As IRange Implements IWorksheet.Range
            Get
                If address.Contains(":") Then
                    Dim area = NPOI.SS.Util.CellRangeAddress.ValueOf(address.Trim().ToUpperInvariant())
                    Return New CellRange(Sheet, area.FirstRow, area.FirstColumn, area.LastRow, area.LastColumn)
                End If
                Dim ref As New NPOI.SS.Util.CellReference(address.Trim().ToUpperInvariant())
                Return New CellRange(Sheet, ref.Row, ref.Col)
            End Get
        End Property

        ' The cell at row and column, both 1-based.
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As IRange Implements IWorksheet.Item
            Get
                Return New CellRange(Sheet, row - 1, column - 1)
            End Get
        End Property

        Public ReadOnly Property Pictures As IPictures Implements IWorksheet.Pictures
            Get
                Return New PictureList(Me)
            End Get
        End Property

        ' the used rows, from row 1 to the last one written
        Public ReadOnly Property Rows As IRange() Implements IWorksheet.Rows
            Get
                Dim n As Integer = If(Sheet.PhysicalNumberOfRows = 0, 0, Sheet.LastRowNum + 1)
                Dim r(n - 1) As IRange
                For i As Integer = 0 To n - 1
                    r(i) = New CellRange(Sheet, i, 0)
                Next
                Return r
            End Get
        End Property

        ' the used columns, from column 1 to the last one written in any row
        Public ReadOnly Property Columns As IRange() Implements IWorksheet.Columns
            Get
                Dim n As Integer = 0
                For i As Integer = 0 To If(Sheet.PhysicalNumberOfRows = 0, -1, Sheet.LastRowNum)
                    Dim riga = Sheet.GetRow(i)
                    If riga IsNot Nothing Then n = Math.Max(n, CInt(riga.LastCellNum))
                Next
                Dim c(n - 1) As IRange
                For i As Integer = 0 To n - 1
                    c(i) = New CellRange(Sheet, 0, i)
                Next
                Return c
            End Get
        End Property
        ' The height of row (1-based), in points.
        Public Sub SetRowHeight(row As Integer, height As Double) Implements IWorksheet.SetRowHeight
            Dim r = If(Sheet.GetRow(row - 1), Sheet.CreateRow(row - 1))
            r.HeightInPoints = CSng(height)
        End Sub

        ' Inserts count empty rows at row (1-based), moving the rows below down; FormatAsBefore gives them the format of the row above.
        Public Sub InsertRow(row As Integer, count As Integer, options As ExcelInsertOptions) Implements IWorksheet.InsertRow
            Dim first As Integer = row - 1
            If count < 1 Then Return
            If Sheet.PhysicalNumberOfRows > 0 AndAlso first <= Sheet.LastRowNum Then Sheet.ShiftRows(first, Sheet.LastRowNum, count, True, False)
            Dim above = If(first > 0, Sheet.GetRow(first - 1), Nothing)
            For i As Integer = first To first + count - 1
                Dim nr = If(Sheet.GetRow(i), Sheet.CreateRow(i))
                If options = ExcelInsertOptions.FormatAsBefore AndAlso above IsNot Nothing Then
                    nr.Height = above.Height
                    For Each ac In above.Cells
                        Dim nc = If(nr.GetCell(ac.ColumnIndex), nr.CreateCell(ac.ColumnIndex))
                        nc.CellStyle = ac.CellStyle
                    Next
                End If
            Next
        End Sub

        ' Deletes count rows from row (1-based), moving the rows below up.
        Public Sub DeleteRow(row As Integer, count As Integer) Implements IWorksheet.DeleteRow
            Dim first As Integer = row - 1
            If count < 1 OrElse Sheet.PhysicalNumberOfRows = 0 OrElse first > Sheet.LastRowNum Then Return
            For i As Integer = first To Math.Min(first + count - 1, Sheet.LastRowNum)
                Dim rr = Sheet.GetRow(i)
                If rr IsNot Nothing Then Sheet.RemoveRow(rr)
            Next
            If first + count <= Sheet.LastRowNum Then Sheet.ShiftRows(first + count, Sheet.LastRowNum, -count, True, False)
        End Sub

        ' The first cell (by rows, then columns) whose whole shown text is the text asked; Nothing when none is.
        Public Function FindFirst(text As String, findType As ExcelFindType) As IRange Implements IWorksheet.FindFirst
            If Sheet.PhysicalNumberOfRows = 0 Then Return Nothing
            Dim fmt As New NPOI.SS.UserModel.DataFormatter()
            For i As Integer = Sheet.FirstRowNum To Sheet.LastRowNum
                Dim rr = Sheet.GetRow(i)
                If rr Is Nothing Then Continue For
                For Each cell In rr.Cells
                    Dim shown As String
                    If findType = ExcelFindType.Text Then
                        If cell.CellType <> NPOI.SS.UserModel.CellType.String Then Continue For
                        shown = cell.StringCellValue
                    Else
                        shown = fmt.FormatCellValue(cell)
                    End If
                    If shown = text Then Return New CellRange(Sheet, i, cell.ColumnIndex)
                Next
            Next
            Return Nothing
        End Function

        ' Takes the sheet out of its workbook.
        Public Sub Remove() Implements IWorksheet.Remove
            Book.Book.RemoveSheetAt(Book.Book.GetSheetIndex(Sheet))
        End Sub

        Public Sub InsertRow(row As Integer) Implements IWorksheet.InsertRow
            InsertRow(row, 1, ExcelInsertOptions.FormatDefault)
        End Sub

        Public Sub InsertRow(row As Integer, count As Integer) Implements IWorksheet.InsertRow
            InsertRow(row, count, ExcelInsertOptions.FormatDefault)
        End Sub
    End Class
End Namespace
