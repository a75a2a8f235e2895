' Stand-in for WW.Math.Geometry.Plane3D: a plane in space, by its normal and a point on it.
Namespace WW.Math.Geometry
    Public Structure Plane3D
        Public Normal As WW.Math.Vector3D
        Public Point As WW.Math.Point3D

        Public Sub New(normal As WW.Math.Vector3D, point As WW.Math.Point3D)
            Me.Normal = normal
            Me.Point = point
        End Sub

        ''' <summary>Where the line meets the plane; Nothing when it runs parallel to it.</summary>
        Public Function GetIntersection(line As Line3D) As WW.Math.Point3D?
            Dim den = WW.Math.Vector3D.DotProduct(Normal, line.Direction)
            If System.Math.Abs(den) < 0.000000000001 Then Return Nothing
            Dim t = WW.Math.Vector3D.DotProduct(Normal, Point - line.Origin) / den
            Return line.Origin + t * line.Direction
        End Function

        ''' <summary>Where the segment crosses the plane; Nothing when parallel or when the crossing is beyond its ends.</summary>
        Public Function GetIntersection(segment As Segment3D) As WW.Math.Point3D?
            Dim d = segment.End - segment.Start
            Dim den = WW.Math.Vector3D.DotProduct(Normal, d)
            If System.Math.Abs(den) < 0.000000000001 Then Return Nothing
            Dim t = WW.Math.Vector3D.DotProduct(Normal, Point - segment.Start) / den
            If t < 0 OrElse t > 1 Then Return Nothing
            Return segment.Start + t * d
        End Function

        ''' <summary>Signed distance of p from the plane, in units of the normal's length.</summary>
        Public Function GetDistance(p As WW.Math.Point3D) As Double
            Dim l = Normal.GetLength()
            Return If(l = 0, 0, WW.Math.Vector3D.DotProduct(Normal, p - Point) / l)
        End Function
    End Structure
End Namespace
