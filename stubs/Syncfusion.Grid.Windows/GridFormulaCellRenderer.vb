' Stand-in for Syncfusion.Windows.Forms.Grid.GridFormulaCellRenderer: its shared setting of whether a formula cell opens for editing when activated.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridFormulaCellRenderer
        Public Shared Property ForceEditWhenActivated As Boolean = True
    End Class
End Namespace
