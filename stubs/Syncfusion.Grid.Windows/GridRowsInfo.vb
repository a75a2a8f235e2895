' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowsInfo: the header and frozen rows of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowsInfo
        Public Property HeaderCount As Integer
        Public Property FrozenCount As Integer
        Private ReadOnly model As GridModel

        Public Sub New(Optional model As GridModel = Nothing)
            Me.model = model
        End Sub

        ' Rows up to last stay in view while the rest scroll.
        Public Sub FreezeRange(first As Integer, last As Integer)
            FrozenCount = last
        End Sub

        ' Removes the rows first to last; the rows below move up.
        Public Sub RemoveRange(first As Integer, last As Integer)
            model.MoveRows(last + 1, first - last - 1)
            If Grid IsNot Nothing Then Grid.RaiseRowsRemoved(first, last)
        End Sub

        ' Inserts count empty rows at index; the rows from there move down.
        Public Sub InsertRange(index As Integer, count As Integer)
            model.MoveRows(index, count)
            If Grid IsNot Nothing Then Grid.RaiseRowsInserted(index, count)
        End Sub

        ' Moves the row 'from' to the place 'dest'; the rows between close up.
        Public Sub MoveRange(from As Integer, dest As Integer)
            model.MoveRow(from, dest)
        End Sub

        ' Moves the count rows from 'from' on so that they start at 'dest'; the rows between close up.
        Public Sub MoveRange(from As Integer, count As Integer, dest As Integer)
            If dest <= from Then
                For i As Integer = 0 To count - 1
                    model.MoveRow(from + i, dest + i)
                Next
            Else
                For i As Integer = 0 To count - 1
                    model.MoveRow(from, dest + count - 1)
                Next
            End If
        End Sub

        ' The grid whose rows these are: it tells of rows inserted and removed.
        Friend Property Grid As GridControl
    End Class
End Namespace
