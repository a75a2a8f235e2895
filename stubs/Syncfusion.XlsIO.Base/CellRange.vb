' Stand-in for the XlsIO range behind Syncfusion.XlsIO.IRange: one NPOI cell, created when written.
Namespace Syncfusion.XlsIO
    Public Class CellRange
        Implements IRange

        Private ReadOnly sheet As NPOI.SS.UserModel.ISheet
        Private ReadOnly r As Integer, c As Integer
        Private ReadOnly r2 As Integer, c2 As Integer

        Public Sub New(s As NPOI.SS.UserModel.ISheet, row As Integer, col As Integer)
            sheet = s
            r = row
            c = col
            r2 = row
            c2 = col
        End Sub

        Private Function GetCell(create As Boolean) As NPOI.SS.UserModel.ICell
            Dim row = sheet.GetRow(r)
            If row Is Nothing Then
                If Not create Then Return Nothing
                row = sheet.CreateRow(r)
            End If
            Dim cell = row.GetCell(c)
            If cell Is Nothing AndAlso create Then cell = row.CreateCell(c)
            Return cell
        End Function

        Public Property Text As String Implements IRange.Text
            Get
                Dim cell = GetCell(False)
                If cell Is Nothing Then Return ""
                Return New NPOI.SS.UserModel.DataFormatter().FormatCellValue(cell)
            End Get
            Set(value As String)
                GetCell(True).SetCellValue(value)
            End Set
        End Property

        Public Property Number As Double Implements IRange.Number
            Get
                Dim cell = GetCell(False)
                If cell Is Nothing OrElse cell.CellType <> NPOI.SS.UserModel.CellType.Numeric Then Return Double.NaN
                Return cell.NumericCellValue
            End Get
            Set(value As Double)
                GetCell(True).SetCellValue(value)
            End Set
        End Property

        ' the cell's value as text (what Text shows)
        Public Property Value As String Implements IRange.Value
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        ' A block of cells from (row, col) to (lastRow, lastCol), 0-based; Text and Number read and write the first cell.
        Public Sub New(s As NPOI.SS.UserModel.ISheet, row As Integer, col As Integer, lastRow As Integer, lastCol As Integer)
            Me.New(s, row, col)
            r2 = lastRow
            c2 = lastCol
        End Sub

        Private Function CellAt(row As Integer, col As Integer) As NPOI.SS.UserModel.ICell
            Dim rr = If(sheet.GetRow(row), sheet.CreateRow(row))
            Return If(rr.GetCell(col), rr.CreateCell(col))
        End Function

        ' First row and column of the range, 1-based.
        Public ReadOnly Property Row As Integer Implements IRange.Row
            Get
                Return r + 1
            End Get
        End Property

        Public ReadOnly Property Column As Integer Implements IRange.Column
            Get
                Return c + 1
            End Get
        End Property

        ' Setting a style gives every cell of the range its format.
        Public Property CellStyle As IStyle Implements IRange.CellStyle
            Get
                Return New NamedStyle("", GetCell(True).CellStyle)
            End Get
            Set(value As IStyle)
                Dim fmt = DirectCast(value, NamedStyle).Format
                For i As Integer = r To r2
                    For j As Integer = c To c2
                        CellAt(i, j).CellStyle = fmt
                    Next
                Next
            End Set
        End Property

        ' The number format (e.g. "0.00") of the cells; each cell keeps the rest of its format.
        Public Property NumberFormat As String Implements IRange.NumberFormat
            Get
                Return GetCell(True).CellStyle.GetDataFormatString()
            End Get
            Set(value As String)
                Dim wb = sheet.Workbook
                Dim df = wb.CreateDataFormat().GetFormat(value)
                For i As Integer = r To r2
                    For j As Integer = c To c2
                        Dim cell = CellAt(i, j)
                        Dim st = wb.CreateCellStyle()
                        st.CloneStyleFrom(cell.CellStyle)
                        st.DataFormat = df
                        cell.CellStyle = st
                    Next
                Next
            End Set
        End Property

        Public Sub CopyTo(destination As IRange) Implements IRange.CopyTo
            CopyTo(destination, ExcelCopyRangeOptions.All)
        End Sub

        ' Values, formulas and formats of the range, copied with its top-left cell on the destination's.
        Public Sub CopyTo(destination As IRange, options As ExcelCopyRangeOptions) Implements IRange.CopyTo
            Dim dest = DirectCast(destination, CellRange)
            For i As Integer = 0 To r2 - r
                For j As Integer = 0 To c2 - c
                    Dim srcRow = sheet.GetRow(r + i)
                    Dim src = If(srcRow Is Nothing, Nothing, srcRow.GetCell(c + j))
                    Dim dst = dest.CellAt(dest.r + i, dest.c + j)
                    If src Is Nothing Then
                        dst.SetCellType(NPOI.SS.UserModel.CellType.Blank)
                        Continue For
                    End If
                    If dest.sheet.Workbook Is sheet.Workbook Then dst.CellStyle = src.CellStyle
                    Select Case src.CellType
                        Case NPOI.SS.UserModel.CellType.Numeric : dst.SetCellValue(src.NumericCellValue)
                        Case NPOI.SS.UserModel.CellType.String : dst.SetCellValue(src.StringCellValue)
                        Case NPOI.SS.UserModel.CellType.Boolean : dst.SetCellValue(src.BooleanCellValue)
                        Case NPOI.SS.UserModel.CellType.Formula : dst.SetCellFormula(src.CellFormula)
                        Case Else : dst.SetCellType(NPOI.SS.UserModel.CellType.Blank)
                    End Select
                Next
            Next
        End Sub
        ' The horizontal alignment of the cells; each cell keeps the rest of its format.
        Public Property HorizontalAlignment As ExcelHAlign Implements IRange.HorizontalAlignment
            Get
                Return If(GetCell(True).CellStyle.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Center, ExcelHAlign.HAlignCenter, CType(0, ExcelHAlign))
            End Get
            Set(value As ExcelHAlign)
                Dim wb = sheet.Workbook
                For i As Integer = r To r2
                    For j As Integer = c To c2
                        Dim cell = CellAt(i, j)
                        Dim st = wb.CreateCellStyle()
                        st.CloneStyleFrom(cell.CellStyle)
                        If value = ExcelHAlign.HAlignCenter Then st.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Center
                        cell.CellStyle = st
                    Next
                Next
            End Set
        End Property
    End Class
End Namespace
