' Stand-in for Syncfusion.Windows.Forms.Grid.GridCheckBoxCellRenderer: the look of the check-box cells.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCheckBoxCellRenderer
        Public Property CheckBoxSize As System.Drawing.Size = New System.Drawing.Size(13, 13)
    End Class
End Namespace
