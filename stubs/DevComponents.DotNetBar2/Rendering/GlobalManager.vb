' Stand-in for DevComponents.DotNetBar.Rendering.GlobalManager: the renderer every DotNetBar control draws with.
Namespace DevComponents.DotNetBar.Rendering
    Public Class GlobalManager
        Public Shared Property Renderer As Office2007Renderer = New Office2007Renderer()
    End Class
End Namespace
