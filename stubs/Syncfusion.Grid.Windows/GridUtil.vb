' Stand-in for Syncfusion.Windows.Forms.Grid.GridUtil: geometry helpers of the grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public NotInheritable Class GridUtil
        ''' <summary>The centre of a rectangle (where a cell's drop-down menu opens).</summary>
        Public Shared Function CenterPoint(rect As System.Drawing.Rectangle) As System.Drawing.Point
            Return New System.Drawing.Point(rect.Left + rect.Width \ 2, rect.Top + rect.Height \ 2)
        End Function
    End Class
End Namespace
