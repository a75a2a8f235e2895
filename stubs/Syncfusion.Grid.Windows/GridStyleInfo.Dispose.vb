' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): Dispose, which lets go of a style taken from a cell.
' The stand-in hands out the cell's own style (what grid(row, col) returns is where the grid keeps that cell), and its
' picture, font and brush are the cell's too: the cell keeps all of them, so releasing the style frees nothing.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Implements System.IDisposable

        Public Sub Dispose() Implements System.IDisposable.Dispose
            System.GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
