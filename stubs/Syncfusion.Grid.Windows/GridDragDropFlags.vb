' Stand-in for Syncfusion.Windows.Forms.Grid.GridDragDropFlags: what copying cells carries.
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridDragDropFlags
        Disabled = 0
        Text = 1
        Styles = 2
        Compose = 4
        ColHeader = 8
        RowHeader = 16
    End Enum
End Namespace
