' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelections (continued): the rows that hold selected cells
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridSelections
        ' One range per row holding a selected cell (or the current cell when none is selected and considerCurrentCell).
        Public Function GetSelectedRows(considerCurrentCell As Boolean, considerRangeSelection As Boolean) As GridRangeInfoList
            Dim list As New GridRangeInfoList
            Dim cells As New GridRangeInfoList
            GetSelectedRanges(cells, considerCurrentCell)
            For Each r In cells.Cast(Of GridRangeInfo)().SelectMany(Function(x) Enumerable.Range(x.Top, x.Bottom - x.Top + 1)).Distinct()
                list.Add(GridRangeInfo.Row(r))
            Next
            Return list
        End Function
    End Class
End Namespace
