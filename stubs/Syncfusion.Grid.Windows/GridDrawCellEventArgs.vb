' Stand-in for Syncfusion.Windows.Forms.Grid.GridDrawCellEventArgs: a cell being drawn: its graphics, bounds and position.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridDrawCellEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property Graphics As System.Drawing.Graphics
        Public ReadOnly Property Bounds As System.Drawing.Rectangle
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer
        Public Property Cancel As Boolean

        Public Sub New(g As System.Drawing.Graphics, bounds As System.Drawing.Rectangle, rowIndex As Integer, colIndex As Integer)
            Graphics = g
            Me.Bounds = bounds
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
