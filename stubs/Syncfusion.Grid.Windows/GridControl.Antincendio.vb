' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): the renderers of the cell types, by name.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public ReadOnly Property CellRenderers As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {{"CheckBox", New GridCheckBoxCellRenderer}}
    End Class
End Namespace
