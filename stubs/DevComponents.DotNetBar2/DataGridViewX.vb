' Stand-in for DevComponents.DotNetBar.Controls.DataGridViewX: a Windows Forms DataGridView.
Namespace DevComponents.DotNetBar.Controls
    Public Class DataGridViewX
        Inherits System.Windows.Forms.DataGridView

        Public Property HighlightSelectedColumnHeaders As Boolean
        Public Property PaintEnhancedSelection As Boolean
    End Class
End Namespace
