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

        Public Sub New(p1 As Point3D, p2 As Point3D, startRadius As Double, endRadius As Double, slices As Integer)
            Me.New(p1.X, p1.Y, p1.Z, p2.X, p2.Y, p2.Z, startRadius, endRadius, slices)
        End Sub
    End Class
End Namespace
