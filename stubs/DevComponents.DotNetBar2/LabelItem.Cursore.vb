' Stand-in for DevComponents.DotNetBar.LabelItem (continued): the mouse pointer over it, kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class LabelItem
        Public Property Cursor As System.Windows.Forms.Cursor
    End Class
End Namespace
