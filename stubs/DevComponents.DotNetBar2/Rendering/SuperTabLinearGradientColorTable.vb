' Stand-in for DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable: the gradient of a SuperTabControl part.
Namespace DevComponents.DotNetBar.Rendering
    Public Class SuperTabLinearGradientColorTable
        Inherits LinearGradientColorTable

        Public Sub New(color As System.Drawing.Color)
            MyBase.New(color)
        End Sub

        Public Sub New(start As System.Drawing.Color, [end] As System.Drawing.Color)
            MyBase.New(start, [end])
        End Sub
    End Class
End Namespace
