' Stand-in for DevComponents.AdvTree.Cell (continued): the mouse pointer over the cell, a control hosted in it and its
' look while selected, kept as set (the stand-in tree draws cells as text).
Namespace DevComponents.AdvTree
    Partial Public Class Cell
        Public Property Cursor As System.Windows.Forms.Cursor
        Public Property HostedControl As System.Windows.Forms.Control
        Public Property StyleSelected As DevComponents.DotNetBar.ElementStyle
    End Class
End Namespace
