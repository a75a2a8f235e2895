' Stand-in for Nevron.Diagram.NTextShape: a 2D shape that is only text.
Namespace Nevron.Diagram
    Public Class NTextShape
        Inherits NShape
        ''' <summary>Kept as set; the view writes the text centred on the bounds either way.</summary>
        Public Property AutoUpdateModelBounds As Boolean = True

        Public Sub New(text As String, x As Single, y As Single, width As Single, height As Single)
            MyBase.New(ShapeType.Shape2D, New RectangleF(x, y, width, height))
            Me.Text = text
        End Sub
    End Class
End Namespace
