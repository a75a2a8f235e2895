' Stand-in for devDept.Eyeshot.Entities.Bar: a round bar between two points (radius, slices); kept, not meshed or drawn.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Bar
        Inherits Mesh

        Public Property Start As Point3D
        Public Property [End] As Point3D
        Public Property Radius As Double
        Public Property Slices As Integer

        Public Sub New(start As Point3D, [end] As Point3D, radius As Double, slices As Integer)
            Me.Start = start
            Me.End = [end]
            Me.Radius = radius
            Me.Slices = slices
        End Sub

        Public Sub New(x1 As Double, y1 As Double, z1 As Double, x2 As Double, y2 As Double, z2 As Double, radius As Double, slices As Integer)
            Me.New(New Point3D(x1, y1, z1), New Point3D(x2, y2, z2), radius, slices)
        End Sub
    End Class
End Namespace
