Imports Xunit
Imports PONTITERMICI
Imports devDept.Geometry

Public Class FemTests
    ' FEM: the linear heat element's conduction matrix (k·A·BᵀB) and its Fourier flux on the unit right triangle
    <Fact>
    Public Sub HeatElementMatrixAndFlux()
        Dim m As New devDept.Graphics.Material With {.CoeffOfThermalExp = 2}
        Dim el As New heat2(New devDept.Eyeshot.Fem.Tria3({0, 1, 2}, m))
        Dim nodes = {New Point3D(0, 0, 0), New Point3D(1, 0, 0), New Point3D(0, 1, 0)}
        el.CalcStiffness(nodes, 0)
        Assert.Equal(0.5, el.Area, 9)
        Assert.Equal(2.0, el.K(0, 0), 9)
        Assert.Equal(-1.0, el.K(0, 1), 9)
        Assert.Equal(0.0, el.K(1, 2), 9)
        Dim q = el.CalcFlux({0.0, 10.0, 0.0})
        Assert.Equal(-20.0, q.X, 9)
        Assert.Equal(0.0, q.Y, 9)
    End Sub
End Class
