' Stand-in for TriangleNet.Tools.QualityMeasure: the smallest and largest triangle area, the mean of the triangles'
' smallest angles (degrees) and the bandwidth of the mesh's node numbering (largest difference of two joined numbers).
Namespace TriangleNet4.Tools
    Public Class QualityMeasure
        Public Property AreaMinimum As Double
        Public Property AreaMaximum As Double
        Public Property AlphaAverage As Double
        Public Property Bandwidth As Integer

        Public Sub Update(mesh As TriangleNet4.Mesh)
            Dim v = mesh.Vertices
            AreaMinimum = Double.MaxValue : AreaMaximum = 0 : AlphaAverage = 0 : Bandwidth = 0
            Dim n As Integer = 0
            For Each t As TriangleNet4.Data.Triangle In mesh.Triangles
                Dim a = v(t.P0), b = v(t.P1), c = v(t.P2)
                Dim area As Double = Math.Abs((b.X - a.X) * (c.Y - a.Y) - (c.X - a.X) * (b.Y - a.Y)) / 2
                AreaMinimum = Math.Min(AreaMinimum, area)
                AreaMaximum = Math.Max(AreaMaximum, area)
                AlphaAverage += TriangleNet4.Mesh.AngoloMinimo(a.X, a.Y, b.X, b.Y, c.X, c.Y)
                Bandwidth = Math.Max(Bandwidth, Math.Max(Math.Abs(t.P0 - t.P1), Math.Max(Math.Abs(t.P1 - t.P2), Math.Abs(t.P2 - t.P0))))
                n += 1
            Next
            If n = 0 Then AreaMinimum = 0 Else AlphaAverage /= n
        End Sub
    End Class
End Namespace
