' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): the empty range (no cells; its corners meet at 0,0)
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Shared ReadOnly Property Empty As New GridRangeInfo(GridRangeInfoType.Empty, 0, 0, 0, 0)
    End Class
End Namespace
