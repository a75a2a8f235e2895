' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelectionChangedEventArgs: the selection has changed, and why.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridSelectionChangedEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property Range As GridRangeInfo
        Public ReadOnly Property Reason As GridSelectionReason

        Public Sub New(range As GridRangeInfo, reason As GridSelectionReason)
            Me.Range = range
            Me.Reason = reason
        End Sub
    End Class
End Namespace
