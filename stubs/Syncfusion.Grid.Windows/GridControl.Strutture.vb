' Stand-in for Syncfusion's GridControl (continued): TransparentBackground, kept as set (the stand-in paints its own background);
' the events of columns inserted and removed through Cols.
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
    End Class
End Namespace
