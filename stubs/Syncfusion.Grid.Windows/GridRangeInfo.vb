' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo: a range of cells (1-based rows and columns; row or column 0 the headers).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public ReadOnly Property RangeType As GridRangeInfoType
        Public ReadOnly Property Top As Integer
        Public ReadOnly Property Left As Integer
        Public ReadOnly Property Bottom As Integer
        Public ReadOnly Property Right As Integer

        Private Sub New(type As GridRangeInfoType, top As Integer, left As Integer, bottom As Integer, right As Integer)
            RangeType = type
            Me.Top = Math.Min(top, bottom) : Me.Bottom = Math.Max(top, bottom)
            Me.Left = Math.Min(left, right) : Me.Right = Math.Max(left, right)
        End Sub

        Public Shared Function Cells(top As Integer, left As Integer, bottom As Integer, right As Integer) As GridRangeInfo
            Return New GridRangeInfo(GridRangeInfoType.Cells, top, left, bottom, right)
        End Function

        Public Shared Function Cell(row As Integer, col As Integer) As GridRangeInfo
            Return Cells(row, col, row, col)
        End Function

        Public Shared Function Row(rowIndex As Integer) As GridRangeInfo
            Return New GridRangeInfo(GridRangeInfoType.Rows, rowIndex, 0, rowIndex, Integer.MaxValue)
        End Function

        Public Shared Function Cols(first As Integer, last As Integer) As GridRangeInfo
            Return New GridRangeInfo(GridRangeInfoType.Cols, 0, first, Integer.MaxValue, last)
        End Function

        Public Sub GetFirstCell(ByRef rowIndex As Integer, ByRef colIndex As Integer)
            rowIndex = Top
            colIndex = Left
        End Sub

        Public Shared Function Table() As GridRangeInfo
            Return New GridRangeInfo(GridRangeInfoType.Table, 0, 0, Integer.MaxValue, Integer.MaxValue)
        End Function

        Public Function Contains(rowIndex As Integer, colIndex As Integer) As Boolean
            Return rowIndex >= Top AndAlso rowIndex <= Bottom AndAlso colIndex >= Left AndAlso colIndex <= Right
        End Function

        Public Function Contains(range As GridRangeInfo) As Boolean
            If range Is Nothing Then Return False
            Return Contains(range.Top, range.Left) AndAlso Contains(range.Bottom, range.Right)
        End Function

        Public ReadOnly Property IsCols As Boolean
            Get
                Return RangeType = GridRangeInfoType.Cols
            End Get
        End Property
        Public ReadOnly Property IsRows As Boolean
            Get
                Return RangeType = GridRangeInfoType.Rows
            End Get
        End Property
    End Class
End Namespace
