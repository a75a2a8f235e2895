' Stand-in for DevComponents.AdvTree.AdvTree (continued): ColumnHeaderMouseDown, declared for the callers like
' ColumnHeaderMouseUp; this stand-in draws no header row, so nothing raises it.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Event ColumnHeaderMouseDown As System.Windows.Forms.MouseEventHandler
    End Class
End Namespace
