' Stand-in for Syncfusion.Windows.Forms.Grid.GridMetroColors: the colours of the Metro look.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridMetroColors
        Public ReadOnly Property HeaderColor As New GridMetroHeaderColor
        Public Property HeaderBottomBorderColor As System.Drawing.Color
    End Class
End Namespace
