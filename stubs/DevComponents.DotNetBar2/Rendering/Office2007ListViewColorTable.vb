' Stand-in for DevComponents.DotNetBar.Rendering.Office2007ListViewColorTable: the colours of a ListViewEx.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007ListViewColorTable
        Public Property ColumnBackground As LinearGradientColorTable
        Public Property SelectionBackground As LinearGradientColorTable
        Public Property ColumnForeColor As System.Drawing.Color
        Public Property ColumnSeparator As System.Drawing.Color
        Public Property SelectionBorder As System.Drawing.Color
        Public Property SelectionForeColor As System.Drawing.Color
    End Class
End Namespace
