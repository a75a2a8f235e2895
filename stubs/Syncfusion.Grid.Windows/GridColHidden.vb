' Stand-in for Syncfusion.Windows.Forms.Grid.GridColHidden: a hidden column entry.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridColHidden
        Public ReadOnly Property Index As Integer
        Public Sub New(index As Integer)
            Me.Index = index
        End Sub
    End Class
End Namespace
