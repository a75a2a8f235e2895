' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelectionStateCommand: an undo entry for a change of selection (the stand-in's
' undo stack records typed cells only, so none is made).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridSelectionStateCommand
        Public Property Ranges As GridRangeInfoList
    End Class
End Namespace
