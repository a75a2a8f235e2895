' Stand-in for devDept.Eyeshot.Entities.ConicalBar: a Bar whose radius goes from one end's to the other's; kept, not meshed or drawn.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class ConicalBar
        Inherits Bar

        Public Property StartRadius As Double
        Public Property EndRadius As Double

        Public Sub New(x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double, startRadius As Double, endRadius As Double, slices As Integer)
            MyBase.New(x1, y1, z1, x2, y2, z2, startRadius, slices)
            Me.StartRadius = startRadius
            Me.EndRadius = endRadius
        End Sub
    End Class
End Namespace
