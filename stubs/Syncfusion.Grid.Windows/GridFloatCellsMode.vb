' Stand-in for Syncfusion.Windows.Forms.Grid.GridFloatCellsMode: whether text flows into empty neighbour cells.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridFloatCellsMode
        None
        OnDemandCalculation
        BeforeDisplayCalculation
        OnTyping
    End Enum
End Namespace
