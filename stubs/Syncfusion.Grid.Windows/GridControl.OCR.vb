' Stand-in for Syncfusion's GridControl (continued): VScrollBar, the grid's vertical scroll bar (the DataGridView's own).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public ReadOnly Property VScrollBar As System.Windows.Forms.ScrollBar
            Get
                Return VerticalScrollBar
            End Get
        End Property
    End Class
End Namespace
