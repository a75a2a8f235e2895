' Stand-in for DevComponents.DotNetBar.ItemStyle: the look of an ExpandablePanel's body or title.
Namespace DevComponents.DotNetBar
    Public Class ItemStyle

        Public Property BorderWidth As Integer
        Public Property CornerDiameter As Integer
        Public Property CornerType As eCornerType
        Public Property Alignment As System.Drawing.StringAlignment
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
        Public Property Font As System.Drawing.Font
        Public Property MarginTop As Integer
        Public Property MarginBottom As Integer
        Public Property MarginLeft As Integer
        Public Property MarginRight As Integer
    End Class
End Namespace
