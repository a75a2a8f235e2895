' Stand-in for devDept.Eyeshot.Entities.Mesh: a surface of triangles over a vertex list, with one normal per triangle.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Partial Public Class Mesh
        Inherits Entity

        Public Enum natureType
            Plain
            Smooth
            MulticolorPlain
            MulticolorSmooth
            RichPlain
            RichSmooth
        End Enum

        Public Enum normalAveragingType
            None
            Averaged
        End Enum

        Public Property Vertices As Point3D() = New Point3D() {}
        Public Property Triangles As IndexTriangle() = New IndexTriangle() {}
        Public Property Normals As Vector3D() = New Vector3D() {}
        Public Property MeshNature As natureType = natureType.Plain
        Public Property NormalAveragingMode As normalAveragingType = normalAveragingType.None

        Public Sub New()
        End Sub

        Public Sub New(vertices As IList(Of Point3D), triangles As IList(Of IndexTriangle), nature As natureType)
            Me.Vertices = vertices.ToArray()
            Me.Triangles = triangles.ToArray()
            MeshNature = nature
            CalcolaNormali()
        End Sub

        ' Triangulates a planar outline (a repeated closing point is dropped) by ear clipping in the outline's own plane.
        ' Returns Nothing when fewer than three points are left.
        Public Shared Function CreatePlanar(outline As IList(Of Point3D), nature As natureType) As Mesh
            Dim punti As List(Of Point3D) = outline.ToList()
            If punti.Count > 1 AndAlso punti(0).DistanceTo(punti(punti.Count - 1)) < 0.000000001 Then punti.RemoveAt(punti.Count - 1)
            If punti.Count < 3 Then Return Nothing

            ' Newell's normal: its direction follows the outline's winding.
            Dim n As New Vector3D()
            For i As Integer = 0 To punti.Count - 1
                Dim a As Point3D = punti(i), b As Point3D = punti((i + 1) Mod punti.Count)
                n.X += (a.Y - b.Y) * (a.Z + b.Z)
                n.Y += (a.Z - b.Z) * (a.X + b.X)
                n.Z += (a.X - b.X) * (a.Y + b.Y)
            Next
            If n.Length = 0 Then
                ' An outline that encloses no area (a layer of no thickness, drawn there and back) gets its points and no
                ' triangles; its one normal is Z, the drawing plane's, for the extrusion.
                Dim piatta As New Mesh(punti.Select(Function(p) New Point3D(p.X, p.Y, p.Z)).ToList(), New List(Of IndexTriangle), nature)
                piatta.Normals = {New Vector3D(0, 0, 1)}
                Return piatta
            End If
            n.Normalize()
            Dim u As Vector3D = If(Math.Abs(n.X) < 0.9, Vector3D.Cross(n, Vector3D.AxisX), Vector3D.Cross(n, Vector3D.AxisY))
            u.Normalize()
            Dim v As Vector3D = Vector3D.Cross(n, u)
            ' Plane coordinates, counter-clockwise seen from the normal.
            Dim p2 As Point2D() = punti.Select(Function(p) New Point2D(p.X * u.X + p.Y * u.Y + p.Z * u.Z, p.X * v.X + p.Y * v.Y + p.Z * v.Z)).ToArray()

            Dim indici As List(Of Integer) = Enumerable.Range(0, punti.Count).ToList()
            Dim triangoli As New List(Of IndexTriangle)
            Dim tentativi As Integer = 0
            Dim k As Integer = 0
            While indici.Count > 3 AndAlso tentativi < indici.Count
                Dim ia As Integer = indici((k + indici.Count - 1) Mod indici.Count), ib As Integer = indici(k Mod indici.Count), ic As Integer = indici((k + 1) Mod indici.Count)
                If IsEar(p2, indici, ia, ib, ic) Then
                    triangoli.Add(New IndexTriangle(ia, ib, ic))
                    indici.RemoveAt(k Mod indici.Count)
                    tentativi = 0
                Else
                    k += 1
                    tentativi += 1
                End If
                k = k Mod indici.Count
            End While
            If indici.Count = 3 Then triangoli.Add(New IndexTriangle(indici(0), indici(1), indici(2)))
            If triangoli.Count = 0 Then Return Nothing

            Dim m As New Mesh(punti.Select(Function(p) New Point3D(p.X, p.Y, p.Z)).ToList(), triangoli, nature)
            m.Normals = triangoli.Select(Function(t) New Vector3D(n.X, n.Y, n.Z)).ToArray()
            Return m
        End Function

        Private Shared Function Cross2(a As Point2D, b As Point2D, c As Point2D) As Double
            Return (b.X - a.X) * (c.Y - a.Y) - (b.Y - a.Y) * (c.X - a.X)
        End Function

        Private Shared Function IsEar(p As Point2D(), indici As List(Of Integer), ia As Integer, ib As Integer, ic As Integer) As Boolean
            If Cross2(p(ia), p(ib), p(ic)) <= 0 Then Return False
            For Each i As Integer In indici
                If i = ia OrElse i = ib OrElse i = ic Then Continue For
                If Cross2(p(ia), p(ib), p(i)) >= 0 AndAlso Cross2(p(ib), p(ic), p(i)) >= 0 AndAlso Cross2(p(ic), p(ia), p(i)) >= 0 Then Return False
            Next
            Return True
        End Function

        ' Box of the given sizes with a corner at the origin.
        Public Shared Function CreateBox(width As Double, depth As Double, height As Double) As Mesh
            Dim v As New List(Of Point3D) From {
                New Point3D(0, 0, 0), New Point3D(width, 0, 0), New Point3D(width, depth, 0), New Point3D(0, depth, 0),
                New Point3D(0, 0, height), New Point3D(width, 0, height), New Point3D(width, depth, height), New Point3D(0, depth, height)}
            Dim t As New List(Of IndexTriangle) From {
                New IndexTriangle(0, 2, 1), New IndexTriangle(0, 3, 2), New IndexTriangle(4, 5, 6), New IndexTriangle(4, 6, 7),
                New IndexTriangle(0, 1, 5), New IndexTriangle(0, 5, 4), New IndexTriangle(1, 2, 6), New IndexTriangle(1, 6, 5),
                New IndexTriangle(2, 3, 7), New IndexTriangle(2, 7, 6), New IndexTriangle(3, 0, 4), New IndexTriangle(3, 4, 7)}
            Return New Mesh(v, t, natureType.Plain)
        End Function

        Private Sub CalcolaNormali()
            Normals = Triangles.Select(Function(t)
                                           Dim n As Vector3D = Vector3D.Cross(Vertices(t.V2) - Vertices(t.V1), Vertices(t.V3) - Vertices(t.V1))
                                           n.Normalize()
                                           Return n
                                       End Function).ToArray()
        End Sub

        ' Sphere centred at the origin, slices round the Z axis and stacks from pole to pole.
        Public Shared Function CreateSphere(radius As Double, slices As Integer, stacks As Integer, nature As natureType) As Mesh
            Dim v As New List(Of Point3D)
            For i As Integer = 0 To stacks
                Dim fi As Double = Math.PI * i / stacks
                For j As Integer = 0 To slices - 1
                    Dim th As Double = 2 * Math.PI * j / slices
                    v.Add(New Point3D(radius * Math.Sin(fi) * Math.Cos(th), radius * Math.Sin(fi) * Math.Sin(th), radius * Math.Cos(fi)))
                Next
            Next
            Dim t As New List(Of IndexTriangle)
            For i As Integer = 0 To stacks - 1
                For j As Integer = 0 To slices - 1
                    Dim a As Integer = i * slices + j, b As Integer = i * slices + (j + 1) Mod slices
                    Dim c As Integer = a + slices, d As Integer = b + slices
                    If i > 0 Then t.Add(New IndexTriangle(a, c, b))
                    If i < stacks - 1 Then t.Add(New IndexTriangle(b, c, d))
                Next
            Next
            Return New Mesh(v, t, nature)
        End Function

        ' Prism of the outline (closed, planar) moved by (dx, dy, dz): both caps and the side faces.
        Friend Shared Function Estrudi(outline As IList(Of Point3D), dx As Double, dy As Double, dz As Double, nature As natureType) As Mesh
            Dim sotto As Mesh = CreatePlanar(outline, nature)
            If sotto Is Nothing Then Return Nothing
            Dim n As Integer = sotto.Vertices.Length
            Dim v As New List(Of Point3D)(sotto.Vertices)
            v.AddRange(sotto.Vertices.Select(Function(p) New Point3D(p.X + dx, p.Y + dy, p.Z + dz)))
            Dim t As New List(Of IndexTriangle)
            Dim verso As Boolean = Vector3D.Dot(sotto.Normals(0), New Vector3D(dx, dy, dz)) > 0
            For Each tr As IndexTriangle In sotto.Triangles
                If verso Then
                    t.Add(New IndexTriangle(tr.V1, tr.V3, tr.V2))
                    t.Add(New IndexTriangle(tr.V1 + n, tr.V2 + n, tr.V3 + n))
                Else
                    t.Add(New IndexTriangle(tr.V1, tr.V2, tr.V3))
                    t.Add(New IndexTriangle(tr.V1 + n, tr.V3 + n, tr.V2 + n))
                End If
            Next
            For i As Integer = 0 To n - 1
                Dim j As Integer = (i + 1) Mod n
                If verso Then
                    t.Add(New IndexTriangle(i, j, j + n)) : t.Add(New IndexTriangle(i, j + n, i + n))
                Else
                    t.Add(New IndexTriangle(i, j + n, j)) : t.Add(New IndexTriangle(i, i + n, j + n))
                End If
            Next
            Return New Mesh(v, t, nature)
        End Function

        ' The segments where the plane cuts the triangles, one Line each (not joined).
        Public Function Section(plane As PlaneEquation, Optional extra As Object = Nothing) As ICurve()
            Dim curve As New List(Of ICurve)
            For Each tr As IndexTriangle In Triangles
                Dim p As Point3D() = {Vertices(tr.V1), Vertices(tr.V2), Vertices(tr.V3)}
                Dim d As Double() = p.Select(Function(q) plane.Distance(q)).ToArray()
                Dim tagli As New List(Of Point3D)
                For k As Integer = 0 To 2
                    Dim k2 As Integer = (k + 1) Mod 3
                    If (d(k) < 0 AndAlso d(k2) > 0) OrElse (d(k) > 0 AndAlso d(k2) < 0) Then
                        tagli.Add(p(k) + (p(k2) - p(k)) * (d(k) / (d(k) - d(k2))))
                    ElseIf d(k) = 0 Then
                        tagli.Add(p(k))
                    End If
                Next
                If tagli.Count = 2 AndAlso tagli(0).DistanceTo(tagli(1)) > 0 Then curve.Add(New Line(tagli(0), tagli(1)))
            Next
            Return curve.ToArray()
        End Function

        Public Function ConvertToSolid() As Solid
            Return New Solid(CType(Clone(), Mesh))
        End Function

        Public Overrides Sub Regen(chordalErr As Double)
            MyBase.Regen(chordalErr)
            If Normals.Length <> Triangles.Length Then CalcolaNormali()
        End Sub

        Public Overrides Function IsValid() As Boolean
            Return Vertices.Length >= 3 AndAlso Triangles.Length > 0
        End Function

        Public Overrides Sub TransformBy(t As Transformation)
            For Each p As Point3D In Vertices
                p.TransformBy(t)
            Next
            CalcolaNormali()
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return Vertices
        End Function

        Public Overrides Function Clone() As Object
            Dim m As New Mesh(Vertices.Select(Function(p) New Point3D(p.X, p.Y, p.Z)).ToList(),
                              Triangles.Select(Function(t) New IndexTriangle(t.V1, t.V2, t.V3)).ToList(), MeshNature)
            m.Normals = Normals.Select(Function(n) New Vector3D(n.X, n.Y, n.Z)).ToArray()
            m.NormalAveragingMode = NormalAveragingMode
            Return CopiaDati(m)
        End Function
    End Class
End Namespace
