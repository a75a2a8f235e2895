' Stand-in for the XlsIO range behind Syncfusion.XlsIO.IRange: one NPOI cell, created when written.
Namespace Syncfusion.XlsIO
    Public Class CellRange
        Implements IRange

        Private ReadOnly sheet As NPOI.SS.UserModel.ISheet
        Private ReadOnly r As Integer, c As Integer

        Public Sub New(s As NPOI.SS.UserModel.ISheet, row As Integer, col As Integer)
            sheet = s
            r = row
            c = col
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
    End Class
End Namespace
