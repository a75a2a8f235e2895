' Stand-in for DevComponents.DotNetBar.Rendering.Office2007RibbonColorTable: the colours of a ribbon.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007RibbonColorTable
        Public Property OuterBorder As LinearGradientColorTable
        Public Property PanelBottomBackground As LinearGradientColorTable
        Public Property PanelTopBackground As LinearGradientColorTable
        Public Property TabsBackground As LinearGradientColorTable
        Public Property TabsGlassBackground As LinearGradientColorTable
    End Class
End Namespace
