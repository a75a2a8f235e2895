' Stand-in for the colour of a DevComponents item style: a colour or a part of the colour scheme.
Namespace DevComponents.DotNetBar
    Public Class ColorEx
        Public Property Color As System.Drawing.Color = System.Drawing.Color.Empty
        Public Property ColorSchemePart As eColorSchemePart
    End Class
End Namespace
