' Stand-in for the text colour of a DevComponents SuperTabItem in one state.
Namespace DevComponents.DotNetBar
    Public Class SuperTabItemTextColor
        Public Property Text As System.Drawing.Color
        Public Property Background As Rendering.LinearGradientColorTable
        Public Property InnerBorder As System.Drawing.Color
        Public Property OuterBorder As System.Drawing.Color
    End Class
End Namespace
