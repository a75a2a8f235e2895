' Stand-in for Syncfusion.Windows.Forms.Diagram.PageBorderStyle: the border drawn around the page.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class PageBorderStyle
        Public Property BorderColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property ShowBorder As Boolean = True
    End Class
End Namespace
