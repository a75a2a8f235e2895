' Stand-in for Syncfusion.Windows.Forms.Grid.GridColWidth: the width a designer gives one column.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridColWidth
        Public Property Index As Integer
        Public Property Width As Integer

        Public Sub New(index As Integer, width As Integer)
            Me.Index = index
            Me.Width = width
        End Sub
    End Class
End Namespace
