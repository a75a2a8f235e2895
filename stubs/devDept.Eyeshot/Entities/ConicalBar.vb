' Stand-in for devDept.Eyeshot.Entities.ConicalBar: a bar whose radius goes from one end's to the other's; kept, not meshed or drawn.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class ConicalBar
        Inherits Mesh

        Public Property Start As Point3D
        Public Property [End] As Point3D
        Public Property StartRadius As Double
        Public Property EndRadius As Double
        Public Property Slices As Integer

        Public Sub New(x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double, startRadius As Double, endRadius As Double, slices As Integer)
            Start = New Point3D(x1, y1, z1)
            [End] = New Point3D(x2, y2, z2)
            Me.StartRadius = startRadius
            Me.EndRadius = endRadius
            Me.Slices = slices
        End Sub
    End Class
End Namespace
