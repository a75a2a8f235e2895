' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): EmptyRange, the empty range under its other name
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Shared ReadOnly Property EmptyRange As GridRangeInfo
            Get
                Return Empty
            End Get
        End Property
    End Class
End Namespace
