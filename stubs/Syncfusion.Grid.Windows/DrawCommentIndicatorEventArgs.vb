' Stand-in for Syncfusion.Windows.Forms.Grid.DrawCommentIndicatorEventArgs: the drawing of a cell's comment mark.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class DrawCommentIndicatorEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property Graphics As System.Drawing.Graphics
        Public Property IndicatorBounds As System.Drawing.Rectangle
    End Class
End Namespace
