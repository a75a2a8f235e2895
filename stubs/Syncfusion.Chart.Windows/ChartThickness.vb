' Stands in for Syncfusion.Windows.Forms.Chart.ChartThickness: widths of the four sides of a frame.
Namespace Syncfusion.Windows.Forms.Chart
    Public Structure ChartThickness
        Public ReadOnly Property Left As Single
        Public ReadOnly Property Top As Single
        Public ReadOnly Property Right As Single
        Public ReadOnly Property Bottom As Single

        Public Sub New(left As Single, top As Single, right As Single, bottom As Single)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Structure
End Namespace
