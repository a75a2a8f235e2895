' Stand-in for DevComponents.DotNetBar.LabelItem (continued): vertical text alignment, word wrap, a divider line; kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class LabelItem
        Public Property TextLineAlignment As System.Drawing.StringAlignment = System.Drawing.StringAlignment.Center
        Public Property WordWrap As Boolean
        Public Property DividerStyle As Boolean
    End Class
End Namespace
