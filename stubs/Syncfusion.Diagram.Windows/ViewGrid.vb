' Stand-in for Syncfusion.Windows.Forms.Diagram.ViewGrid: the grid the view draws behind the page.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class ViewGrid
        Public Property Color As System.Drawing.Color = System.Drawing.Color.LightGray
        Public Property MinPixelSpacing As Single = 4
        Public Property Visible As Boolean = True
        Public Property GridStyle As GridStyle
        Public Property DashStyle As System.Drawing.Drawing2D.DashStyle
        Public Property HorizontalSpacing As Single = 10
        Public Property VerticalSpacing As Single = 10
    End Class
End Namespace
