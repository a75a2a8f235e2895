' Stands in for ClipperLib.Clipper (Clipper v6): CleanPolygon and SimplifyPolygon, done by Clipper2.
Namespace ClipperLib
    Public Class Clipper

        ''' <summary>Drops vertices closer than distance to a neighbour or to the line joining their neighbours; the kept points are the input's own.</summary>
        Public Shared Function CleanPolygon(path As List(Of IntPoint), Optional distance As Double = 1.415) As List(Of IntPoint)
            Return ToPath(Clipper2Lib.Clipper.SimplifyPath(ToPath64(path), distance, True))
        End Function

        ''' <summary>Splits a self-intersecting polygon into simple ones under the fill rule.</summary>
        Public Shared Function SimplifyPolygon(poly As List(Of IntPoint), Optional fillType As PolyFillType = PolyFillType.pftEvenOdd) As List(Of List(Of IntPoint))
            Dim subject As New Clipper2Lib.Paths64 From {ToPath64(poly)}
            Return ToPaths(Clipper2Lib.Clipper.Union(subject, CType(fillType, Clipper2Lib.FillRule)))
        End Function

        Friend Shared Function ToPath64(path As List(Of IntPoint)) As Clipper2Lib.Path64
            Dim p As New Clipper2Lib.Path64(path.Count)
            For Each pt In path
                p.Add(pt.ToPoint64())
            Next
            Return p
        End Function

        Friend Shared Function ToPath(path As Clipper2Lib.Path64) As List(Of IntPoint)
            Dim p As New List(Of IntPoint)(path.Count)
            For Each pt In path
                p.Add(New IntPoint(pt.X, pt.Y))
            Next
            Return p
        End Function

        Friend Shared Function ToPaths(paths As Clipper2Lib.Paths64) As List(Of List(Of IntPoint))
            Dim r As New List(Of List(Of IntPoint))(paths.Count)
            For Each p In paths
                r.Add(ToPath(p))
            Next
            Return r
        End Function
    End Class
End Namespace
