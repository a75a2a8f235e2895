' Stand-in for Syncfusion.Windows.Forms.Grid.GridMetroHeaderColor: the colours of the headers in the Metro look.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridMetroHeaderColor
        Public Property NormalColor As System.Drawing.Color
        Public Property HoverColor As System.Drawing.Color
        Public Property PressedColor As System.Drawing.Color
    End Class
End Namespace
