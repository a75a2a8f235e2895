' Stand-in for DevComponents.DotNetBar.Rendering.SuperTabColorTable: the colours of a SuperTabControl strip.
Namespace DevComponents.DotNetBar.Rendering
    Public Class SuperTabColorTable
        Inherits DevComponents.DotNetBar.SuperTabColorTable
    End Class
End Namespace
