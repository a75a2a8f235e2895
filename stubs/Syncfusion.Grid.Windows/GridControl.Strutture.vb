' Stand-in for Syncfusion's GridControl (continued): TransparentBackground, kept as set (the stand-in paints its own background);
' the events of columns inserted and removed through Cols; CurrentCellChanging, raised as the current cell's content is
' first changed (cancelling it undoes the edit).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Property TransparentBackground As Boolean
        Public Event ColsInserted As EventHandler(Of GridRangeInsertedEventArgs)
        Public Event ColsRemoved As EventHandler(Of GridRangeRemovedEventArgs)

        Friend Sub RaiseColsInserted(from As Integer, count As Integer)
            RaiseEvent ColsInserted(Me, New GridRangeInsertedEventArgs(from, count))
        End Sub

        Friend Sub RaiseColsRemoved(from As Integer, [to] As Integer)
            RaiseEvent ColsRemoved(Me, New GridRangeRemovedEventArgs(from, [to], True))
        End Sub
        Public Event CurrentCellChanging As System.ComponentModel.CancelEventHandler

        Private Sub GridControl_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles Me.CurrentCellDirtyStateChanged
            If Not IsCurrentCellDirty Then Return
            Dim a As New System.ComponentModel.CancelEventArgs()
            RaiseEvent CurrentCellChanging(Me, a)
            If a.Cancel Then CancelEdit()
        End Sub
    End Class
End Namespace
