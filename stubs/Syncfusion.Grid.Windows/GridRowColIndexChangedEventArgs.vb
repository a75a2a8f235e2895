' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowColIndexChangedEventArgs: the old and new index of a row or column (the top row after scrolling).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowColIndexChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldIndex As Integer
        Public ReadOnly Property NewIndex As Integer
        Public Sub New(oldIndex As Integer, newIndex As Integer)
            Me.OldIndex = oldIndex
            Me.NewIndex = newIndex
        End Sub
    End Class
End Namespace
