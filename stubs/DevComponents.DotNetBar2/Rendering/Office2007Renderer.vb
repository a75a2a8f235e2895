' Stand-in for DevComponents.DotNetBar.Rendering.Office2007Renderer: the Office 2007 style renderer and its colour table.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007Renderer
        Public Property ColorTable As New Office2007ColorTable()
    End Class
End Namespace
