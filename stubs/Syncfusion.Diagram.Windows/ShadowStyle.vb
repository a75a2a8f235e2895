' Stand-in for Syncfusion.Windows.Forms.Diagram.ShadowStyle: the drop shadow of a node.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class ShadowStyle
        Public Property Color As System.Drawing.Color = System.Drawing.Color.Gray
        Public Property ForeColor As System.Drawing.Color = System.Drawing.Color.Gray
        Public Property OffsetX As Single = 5
        Public Property OffsetY As Single = 5
        Public Property ColorAlphaFactor As Integer = 64
        Public Property Visible As Boolean
    End Class
End Namespace
