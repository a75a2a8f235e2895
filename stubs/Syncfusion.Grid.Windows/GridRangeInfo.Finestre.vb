' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): Auto, the range of the cells given by its corners (as Cells).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Shared Function Auto(top As Integer, left As Integer, bottom As Integer, right As Integer) As GridRangeInfo
            Return Cells(top, left, bottom, right)
        End Function
    End Class
End Namespace
