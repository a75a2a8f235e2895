' Stand-in for Syncfusion.Windows.Forms.Grid.GridColsInfo: inserts and removes columns of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridColsInfo
        Private ReadOnly model As GridModel

        Public Sub New(model As GridModel)
            Me.model = model
        End Sub

        ' Inserts count empty columns at index; the columns from there move right.
        Public Sub InsertRange(index As Integer, count As Integer)
            model.MoveCols(index, count)
            If Grid IsNot Nothing Then Grid.RaiseColsInserted(index, count)
        End Sub

        ' Removes the columns first to last; the columns right of them move left.
        Public Sub RemoveRange(first As Integer, last As Integer)
            model.MoveCols(last + 1, first - last - 1)
            If Grid IsNot Nothing Then Grid.RaiseColsRemoved(first, last)
        End Sub

        Public Property FrozenCount As Integer

        ' Columns up to last stay in view while the rest scroll.
        Public Sub FreezeRange(first As Integer, last As Integer)
            FrozenCount = last
        End Sub
        Friend Property Grid As GridControl
    End Class
End Namespace
