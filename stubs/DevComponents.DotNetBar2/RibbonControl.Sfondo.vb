' Stand-in for DevComponents.DotNetBar.RibbonControl (continued): where its background image is drawn, kept as set.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Public Property BackgroundImagePosition As eBackgroundImagePosition = eBackgroundImagePosition.Stretch
    End Class
End Namespace
