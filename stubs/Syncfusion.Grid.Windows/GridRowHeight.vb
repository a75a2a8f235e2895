' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowHeight: the height a designer gives one row.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowHeight
        Public Property Index As Integer
        Public Property Height As Integer

        Public Sub New(index As Integer, height As Integer)
            Me.Index = index
            Me.Height = height
        End Sub
    End Class
End Namespace
