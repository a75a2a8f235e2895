' Stand-in for Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs: a cell's frame being drawn: graphics, bounds and the cell's style.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridDrawCellBackgroundEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property Graphics As System.Drawing.Graphics
        Public ReadOnly Property TargetBounds As System.Drawing.Rectangle
        Public ReadOnly Property Style As GridStyleInfo

        Public Sub New(graphics As System.Drawing.Graphics, targetBounds As System.Drawing.Rectangle, style As GridStyleInfo)
            Me.Graphics = graphics
            Me.TargetBounds = targetBounds
            Me.Style = style
        End Sub
    End Class
End Namespace
