' Stand-in for devDept.Eyeshot.Entities.ICurve: a curve with its end points and length.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Interface ICurve
        ReadOnly Property StartPoint As Point3D
        ReadOnly Property EndPoint As Point3D
        Function Length() As Double
    End Interface
End Namespace
