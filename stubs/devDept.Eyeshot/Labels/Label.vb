' Stand-in for devDept.Eyeshot.Labels.Label: a note anchored at a point of space.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Labels
    Public MustInherit Class Label
        Public Property AnchorPoint As Point3D
        Public Property Visible As Boolean = True
        Public Property Color As Color = Color.Black
    End Class
End Namespace
