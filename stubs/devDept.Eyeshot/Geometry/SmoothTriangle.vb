' Stand-in for devDept.Geometry.SmoothTriangle: a triangle of vertex indices whose shading is smoothed across its
' neighbours (the stand-in draws no shading, so it is an IndexTriangle).
Namespace devDept.Geometry
    Public Class SmoothTriangle
        Inherits IndexTriangle

        Public Sub New(v1 As Integer, v2 As Integer, v3 As Integer)
            MyBase.New(v1, v2, v3)
        End Sub
    End Class
End Namespace
