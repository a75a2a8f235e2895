' Stand-in for devDept.Eyeshot.Entities.Mesh (continued): the planar mesh of an outline with holes, the extrusion along
' a vector, and the cut and split by a plane. A triangle that the plane crosses goes whole to the side of its centre.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Partial Public Class Mesh
        Implements IDisposable

        Public Shared Function CreatePlanar(outline As IList(Of Point3D)) As Mesh
            Return CreatePlanar(outline, natureType.Plain)
        End Function

        ' The holes are left out of the triangles whose centre falls inside one of them.
        Public Shared Function CreatePlanar(outline As IList(Of Point3D), holes As IList(Of Point3D)(), nature As natureType) As Mesh
            Dim m = CreatePlanar(outline, nature)
            If holes Is Nothing OrElse holes.Length = 0 Then Return m
            Dim pl As New Plane(outline(0), outline(1), outline(2))
            Dim poligoni = holes.Where(Function(h) h IsNot Nothing AndAlso h.Count > 2).Select(Function(h) h.Select(Function(p) pl.Project(p)).ToArray()).ToList()
            m.Triangles = m.Triangles.Where(Function(t)
                                                Dim c = pl.Project(New Point3D((m.Vertices(t.V1).X + m.Vertices(t.V2).X + m.Vertices(t.V3).X) / 3, (m.Vertices(t.V1).Y + m.Vertices(t.V2).Y + m.Vertices(t.V3).Y) / 3, (m.Vertices(t.V1).Z + m.Vertices(t.V2).Z + m.Vertices(t.V3).Z) / 3))
                                                Return Not poligoni.Any(Function(h) Dentro(h, c))
                                            End Function).ToArray()
            Return m
        End Function

        Private Shared Function Dentro(p As Point2D(), c As Point2D) As Boolean
            Dim d As Boolean = False
            Dim j = p.Length - 1
            For i = 0 To p.Length - 1
                If (p(i).Y > c.Y) <> (p(j).Y > c.Y) AndAlso c.X < (p(j).X - p(i).X) * (c.Y - p(i).Y) / (p(j).Y - p(i).Y) + p(i).X Then d = Not d
                j = i
            Next
            Return d
        End Function

        Public Sub ExtrudePlanar(amount As Vector3D)
            ExtrudePlanar(amount.X, amount.Y, amount.Z)
        End Sub

        Private Function Lato(t As IndexTriangle, plane As Plane) As Double
            Dim a = Vertices(t.V1), b = Vertices(t.V2), c = Vertices(t.V3)
            Return plane.DistanceTo(New Point3D((a.X + b.X + c.X) / 3, (a.Y + b.Y + c.Y) / 3, (a.Z + b.Z + c.Z) / 3))
        End Function

        Private Function Parte(tris As IEnumerable(Of IndexTriangle)) As Mesh
            Return New Mesh(Vertices, tris.ToList(), MeshNature)
        End Function

        ''' <summary>Keeps the part below the plane (against its normal); Failure when nothing or all of it would go.</summary>
        Public Function CutBy(plane As Plane) As booleanFailureType
            Dim tenuti = Triangles.Where(Function(t) Lato(t, plane) <= 0).ToArray()
            If tenuti.Length = 0 OrElse tenuti.Length = Triangles.Length Then Return booleanFailureType.Failure
            Triangles = tenuti
            Return booleanFailureType.Success
        End Function

        ''' <summary>The two parts on either side of the plane (Nothing when the plane misses the mesh).</summary>
        Public Function SplitBy(plane As Plane, ByRef parts As Mesh()) As Boolean
            Dim sotto = Triangles.Where(Function(t) Lato(t, plane) <= 0).ToArray()
            Dim sopra = Triangles.Where(Function(t) Lato(t, plane) > 0).ToArray()
            If sotto.Length = 0 OrElse sopra.Length = 0 Then
                parts = Nothing
                Return False
            End If
            parts = {Parte(sotto), Parte(sopra)}
            Return True
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
