' Stand-in for Syncfusion's GridControl (continued): VScrollBar, the grid's vertical scroll bar (the DataGridView's own), handed
' out in a ScrollBarWrapper as HScrollBar.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public ReadOnly Property VScrollBar As Syncfusion.Windows.Forms.ScrollBarWrapper
            Get
                Return New Syncfusion.Windows.Forms.ScrollBarWrapper(VerticalScrollBar)
            End Get
        End Property
    End Class
End Namespace
