' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (continued): scrolling the cell into view for a given reason
' (every reason scrolls the same way).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        Public Sub ScrollInView(reason As GridScrollCurrentCellReason)
            ScrollInView()
        End Sub
    End Class
End Namespace
