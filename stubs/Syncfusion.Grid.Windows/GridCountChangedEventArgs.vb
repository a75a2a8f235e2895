' Stand-in for Syncfusion.Windows.Forms.Grid.GridCountChangedEventArgs: a count of rows or columns before and after a change.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCountChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldCount As Integer
        Public ReadOnly Property NewCount As Integer
        Public Sub New(oldCount As Integer, newCount As Integer)
            Me.OldCount = oldCount
            Me.NewCount = newCount
        End Sub
    End Class
End Namespace
