' Stand-in for the tab-strip colour table of a DevComponents SuperTabControl.
Namespace DevComponents.DotNetBar
    Public Class SuperTabColorTable
        Public Property Background As Rendering.SuperTabLinearGradientColorTable
    End Class
End Namespace
