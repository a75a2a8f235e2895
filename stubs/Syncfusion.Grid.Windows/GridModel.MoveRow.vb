' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): moving a row to another place, the rows between closing up
' (the formulas' row references and the covered ranges follow their rows)
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Friend Sub MoveRow(from As Integer, dest As Integer)
            Dim mappa As Func(Of Integer, Integer) = Function(r) If(r = from, dest, If(from < dest AndAlso r > from AndAlso r <= dest, r - 1, If(dest < from AndAlso r >= dest AndAlso r < from, r + 1, r)))
            SpostaRiferimenti(mappa)
            For i As Integer = 0 To CoveredRanges.Ranges.Count - 1
                Dim g = CoveredRanges.Ranges(i)
                If g.RangeType = GridRangeInfoType.Cells Then CoveredRanges.Ranges(i) = GridRangeInfo.Cells(mappa(g.Top), g.Left, mappa(g.Bottom), g.Right)
            Next
            Dim moved As New Dictionary(Of Long, GridStyleInfo)
            For Each kv In _cells
                Dim r As Integer = CInt(kv.Key >> 32)
                If r = from Then
                    r = dest
                ElseIf from < dest AndAlso r > from AndAlso r <= dest Then
                    r -= 1
                ElseIf dest < from AndAlso r >= dest AndAlso r < from Then
                    r += 1
                End If
                moved(CLng(r) << 32 Or (kv.Key And &HFFFFFFFFL)) = kv.Value
            Next
            _cells.Clear()
            For Each kv In moved
                _cells(kv.Key) = kv.Value
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
