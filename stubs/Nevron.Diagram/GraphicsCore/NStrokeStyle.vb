' Stand-in for Nevron.GraphicsCore.NStrokeStyle: width, colour and dash pattern of lines.
Namespace Nevron.GraphicsCore
    Public Class NStrokeStyle
        Public ReadOnly Property Width As Single
        Public ReadOnly Property Color As Color
        Public ReadOnly Property Pattern As Drawing2D.DashStyle

        Public Sub New(width As Single, color As Color, pattern As Drawing2D.DashStyle)
            Me.Width = width
            Me.Color = color
            Me.Pattern = pattern
        End Sub
    End Class
End Namespace
