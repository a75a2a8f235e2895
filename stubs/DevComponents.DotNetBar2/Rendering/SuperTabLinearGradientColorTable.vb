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
        Public Property Colors As System.Drawing.Color()
        Public Property Positions As Single()
        Public Property AdaptiveGradient As Boolean?
        
        Public Sub New()
            MyBase.New(System.Drawing.Color.Empty, System.Drawing.Color.Empty)
        End Sub
    End Class
End Namespace
