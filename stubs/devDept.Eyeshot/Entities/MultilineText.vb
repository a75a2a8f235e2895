' Stand-in for devDept.Eyeshot.Entities.MultilineText: a text of several lines at a point, in a box of the given
' width, with its text height and line spacing.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class MultilineText
        Inherits Text

        Public Property Width As Double
        Public Property LineSpacing As Double

        Public Sub New(x As Double, y As Double, text As String, width As Double, textHeight As Double, lineSpacing As Double)
            MyBase.New(x, y, 0, text, textHeight)
            Me.Width = width
            Me.LineSpacing = lineSpacing
        End Sub
    End Class
End Namespace
