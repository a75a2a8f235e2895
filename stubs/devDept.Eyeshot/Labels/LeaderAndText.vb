' Stand-in for devDept.Eyeshot.Labels.LeaderAndText: a text at the end of a leader from an anchor point.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Labels
    Partial Public Class LeaderAndText
        Inherits Label

        Public Property Text As String
        Public Property Font As Font
        Public Property Offset As Vector2D

        Public Sub New(anchor As Point3D, text As String, font As Font, color As Color, offset As Vector2D)
            AnchorPoint = anchor
            Me.Text = text
            Me.Font = font
            Me.Color = color
            Me.Offset = offset
        End Sub

        Public Sub New(x As Double, y As Double, z As Double, text As String, font As Font, color As Color, offset As Vector2D)
            Me.New(New Point3D(x, y, z), text, font, color, offset)
        End Sub
    End Class
End Namespace
