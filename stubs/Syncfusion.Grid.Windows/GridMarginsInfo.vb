' Stand-in for Syncfusion.Windows.Forms.Grid.GridMarginsInfo: the space between a cell's edges and its text.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridMarginsInfo
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
        Public Sub New()
        End Sub

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Class
End Namespace
