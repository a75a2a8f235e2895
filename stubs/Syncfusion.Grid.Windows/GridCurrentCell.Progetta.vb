' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (continued): a cell inside merged cells stands for the merged range's first cell
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        ' Moves rowIndex/colIndex to the top-left cell of the covered range that holds them; True when they changed.
        Public Function AdjustRowColIfCoveredCell(ByRef rowIndex As Integer, ByRef colIndex As Integer) As Boolean
            If Grid Is Nothing Then Return False
            For Each r As GridRangeInfo In Grid.Model.CoveredRanges.Ranges
                If r.Contains(rowIndex, colIndex) AndAlso (r.Top <> rowIndex OrElse r.Left <> colIndex) Then
                    rowIndex = r.Top
                    colIndex = r.Left
                    Return True
                End If
            Next
            Return False
        End Function
    End Class
End Namespace
