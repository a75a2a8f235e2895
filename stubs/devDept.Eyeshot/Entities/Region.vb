' Stand-in for devDept.Eyeshot.Entities.Region: a flat area bounded by closed polylines (the first the outer one).
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Region
        Inherits PlanarEntity

        Public Property ContourList As List(Of LinearPath)

        Public Sub New(ParamArray contours As LinearPath())
            ContourList = contours.ToList()
        End Sub

        Public Shared Function CreateCircle(plane As Plane, x As Double, y As Double, radius As Double) As Region
            Dim punti As New List(Of Point2D)
            For i As Integer = 0 To 72
                punti.Add(New Point2D(x + radius * Math.Cos(i * Math.PI / 36), y + radius * Math.Sin(i * Math.PI / 36)))
            Next
            Return New Region(New LinearPath(plane, punti))
        End Function

        ' Rectangle with corner (x, y), the given sizes and corners rounded by radius, turned by rotation (radians) about the corner.
        Public Shared Function CreateRoundedRectangle(plane As Plane, x As Double, y As Double, width As Double, height As Double, radius As Double, rotation As Double, Optional flip As Boolean = False) As Region
            Dim r As Double = Math.Max(0, Math.Min(radius, Math.Min(width, height) / 2))
            Dim angoli As Point2D() = {New Point2D(x + width - r, y + r), New Point2D(x + width - r, y + height - r), New Point2D(x + r, y + height - r), New Point2D(x + r, y + r)}
            Dim punti As New List(Of Point2D)
            For c As Integer = 0 To 3
                For i As Integer = 0 To 8
                    Dim a As Double = (c - 1) * Math.PI / 2 + i * Math.PI / 16
                    punti.Add(New Point2D(angoli(c).X + r * Math.Cos(a), angoli(c).Y + r * Math.Sin(a)))
                Next
            Next
            punti.Add(punti(0))
            Dim cs As Double = Math.Cos(rotation), sn As Double = Math.Sin(rotation)
            punti = punti.Select(Function(p) New Point2D(x + (p.X - x) * cs - (p.Y - y) * sn, y + (p.X - x) * sn + (p.Y - y) * cs)).ToList()
            If flip Then punti.Reverse()
            Return New Region(New LinearPath(plane, punti))
        End Function

        Public Function ExtrudeAsMesh(amount As Double, tolerance As Double, nature As Mesh.natureType) As Mesh
            Dim n As Vector3D = Mesh.CreatePlanar(ContourList(0).Vertices, nature).Normals(0)
            Return Mesh.Estrudi(ContourList(0).Vertices, n.X * amount, n.Y * amount, n.Z * amount, nature)
        End Function

        Public Function ExtrudeAsSolid(amount As Double, tolerance As Double) As Solid
            Return New Solid(ExtrudeAsMesh(amount, tolerance, Mesh.natureType.Plain))
        End Function

        Public Function ExtrudeAsSolid(dx As Double, dy As Double, dz As Double, tolerance As Double) As Solid
            Return New Solid(Mesh.Estrudi(ContourList(0).Vertices, dx, dy, dz, Mesh.natureType.Plain))
        End Function

        Public Overrides Sub TransformBy(t As Transformation)
            For Each c As LinearPath In ContourList
                c.TransformBy(t)
            Next
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return ContourList.SelectMany(Function(c) c.Vertices)
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New Region(ContourList.Select(Function(c) CType(c.Clone(), LinearPath)).ToArray()))
        End Function

        Public Function ExtrudeAsSolid(amount As Vector3D, tolerance As Double) As Solid
            Return ExtrudeAsSolid(amount.X, amount.Y, amount.Z, tolerance)
        End Function
    End Class
End Namespace
