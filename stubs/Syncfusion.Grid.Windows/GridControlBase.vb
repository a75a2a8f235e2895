' Stand-in for Syncfusion.Windows.Forms.Grid.GridControlBase: what the grids share (the current cell); GridControl is one.
Namespace Syncfusion.Windows.Forms.Grid
    Public Interface GridControlBase
        ReadOnly Property CurrentCell As GridCurrentCell
    End Interface
End Namespace
