' Stand-in for devDept.Eyeshot's BackgroundSettings (devDept.Graphics): a view's background colours, kept as set.
Namespace devDept.Graphics
    Public Class BackgroundSettings
        Public Property StyleMode As backgroundStyleType = backgroundStyleType.Solid
        Public Property TopColor As Color = Color.White
        Public Property BottomColor As Color = Color.White

        Public Sub New()
        End Sub

        Public Sub New(style As backgroundStyleType, bottomColor As Color, ParamArray settings As Object())
            StyleMode = style
            Me.BottomColor = bottomColor
            TopColor = bottomColor
        End Sub
        Public Property IntermediateColor As Color = Color.White
    End Class
End Namespace
