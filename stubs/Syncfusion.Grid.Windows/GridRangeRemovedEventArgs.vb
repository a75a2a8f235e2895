' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeRemovedEventArgs: rows (or columns) removed from a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRangeRemovedEventArgs
        Inherits EventArgs

        Public ReadOnly Property From As Integer
        Public ReadOnly Property [To] As Integer
        Public ReadOnly Property Success As Boolean

        Public Sub New(from As Integer, [to] As Integer, success As Boolean)
            Me.From = from
            Me.To = [to]
            Me.Success = success
        End Sub
    End Class
End Namespace
