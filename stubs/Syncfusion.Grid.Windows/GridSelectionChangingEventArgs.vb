' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelectionChangingEventArgs: a range about to be selected (or cleared); cancelling stops it.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridSelectionChangingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property Range As GridRangeInfo
        Public ReadOnly Property Reason As GridSelectionReason

        Public Sub New(range As GridRangeInfo, reason As GridSelectionReason)
            Me.Range = range
            Me.Reason = reason
        End Sub

        ' The range the click selects.
        Public ReadOnly Property ClickRange As GridRangeInfo
            Get
                Return Range
            End Get
        End Property
    End Class
End Namespace
