' Stand-in for devDept.Eyeshot.Entities.PlanarEntity: an entity lying on a plane.
Namespace devDept.Eyeshot.Entities
    Public MustInherit Class PlanarEntity
        Inherits Entity

        Public Property Plane As devDept.Geometry.Plane = devDept.Geometry.Plane.XY
    End Class
End Namespace
