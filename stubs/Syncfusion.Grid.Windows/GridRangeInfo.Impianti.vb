' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): a whole column, the height of a range and whether two ranges meet
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Shared Function Col(colIndex As Integer) As GridRangeInfo
            Return Cols(colIndex, colIndex)
        End Function

        Public ReadOnly Property Height As Integer
            Get
                Return Bottom - Top + 1
            End Get
        End Property

        Public Function IntersectsWith(other As GridRangeInfo) As Boolean
            Return Top <= other.Bottom AndAlso other.Top <= Bottom AndAlso Left <= other.Right AndAlso other.Left <= Right
        End Function
    End Class
End Namespace
