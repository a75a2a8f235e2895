' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): moving a row to another place, the rows between closing up
' (the formulas' row references follow their rows)
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Friend Sub MoveRow(from As Integer, dest As Integer)
            SpostaRiferimenti(Function(r) If(r = from, dest, If(from < dest AndAlso r > from AndAlso r <= dest, r - 1, If(dest < from AndAlso r >= dest AndAlso r < from, r + 1, r))))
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
