' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfoList (continued): the active range, the one added last.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfoList
        Public ReadOnly Property ActiveRange As GridRangeInfo
            Get
                Return If(Count > 0, Item(Count - 1), GridRangeInfo.Empty)
            End Get
        End Property
    End Class
End Namespace
