' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelectionReason: why a selection changes.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridSelectionReason
        SetCurrentCell
        MouseDown
        MouseMove
        Keyboard
        SelectRange
        ResetSelection
    End Enum
End Namespace
