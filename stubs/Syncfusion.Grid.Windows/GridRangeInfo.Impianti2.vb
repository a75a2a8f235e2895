' Stand-in for Syncfusion.Windows.Forms.Grid.GridRangeInfo (continued): whether another range lies wholly inside this one.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridRangeInfo
        Public Function Contains(range As GridRangeInfo) As Boolean
            Return range IsNot Nothing AndAlso range.Top >= Top AndAlso range.Bottom <= Bottom AndAlso range.Left >= Left AndAlso range.Right <= Right
        End Function
    End Class
End Namespace
