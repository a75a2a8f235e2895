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
        End Sub

        ' Removes the columns first to last; the columns right of them move left.
        Public Sub RemoveRange(first As Integer, last As Integer)
            model.MoveCols(last + 1, first - last - 1)
        End Sub

        ' The columns up to FrozenCount stay in view while the rest scroll (named by 021's structure window).
        Public Property FrozenCount As Integer

        Public Sub FreezeRange(first As Integer, last As Integer)
            FrozenCount = last
        End Sub
    End Class
End Namespace
