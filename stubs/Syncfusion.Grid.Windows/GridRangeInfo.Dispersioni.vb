' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): an empty range made with New (the envelope table).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Sub New()
            Me.New(GridRangeInfoType.Empty, 0, 0, 0, 0)
        End Sub
    End Class
End Namespace
