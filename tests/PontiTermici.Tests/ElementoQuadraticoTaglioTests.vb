Imports Xunit
Imports PONTITERMICI
Imports devDept.Geometry

' The quadratic heat element, the inclined cut and the move dialog.
Public Class ElementoQuadraticoTaglioTests

    ' FEM: the six-node heat element on the unit right triangle (k = 2): a uniform temperature gives no heat flow and
    ' T = x gives the energy k·A = 1
    <Fact>
    Public Sub QuadraticElementConduction()
        Dim m As New devDept.Graphics.Material With {.CoeffOfThermalExp = 2}
        Dim el As New heat6(New devDept.Eyeshot.Fem.Tria6({0, 1, 2, 3, 4, 5}, m))
        Dim nodes = {New Point3D(0, 0, 0), New Point3D(1, 0, 0), New Point3D(0, 1, 0), New Point3D(0.5, 0, 0), New Point3D(0.5, 0.5, 0), New Point3D(0, 0.5, 0)}
        el.CalcHeatStiffness(nodes, 0)
        Dim t = {0.0, 1.0, 0.0, 0.5, 0.5, 0.0}
        Dim energia = 0.0
        For i = 0 To 5
            Dim riga = 0.0
            For j = 0 To 5
                riga += el.K(i, j)
                energia += t(i) * el.K(i, j) * t(j)
            Next
            Assert.Equal(0.0, riga, 9)
        Next
        Assert.Equal(1.0, energia, 9)
    End Sub

    ' cut: an inclined cut at 30° through (5, 2) has a side of each half on the cut line, and the dialog keeps its
    ' angle in degrees
    <Fact>
    Public Sub InclinedCutFollowsTheLine()
        Using f As New frmTaglia()
            f.Punto = New WW.Math.Point2D(5, 2)
            frmTaglia.Tipo = 2
            frmTaglia.Angolo = 30
            CType(f.Controls.Find("txtAngolo", True)(0), NumericUpDown).Value = 30
            Dim a = Math.PI / 6
            For Each poly In {f.PoligonoDiTaglio, f.PoligonoDiTaglioRiflesso}
                Assert.Equal(2, poly.Where(Function(p) Math.Abs((p.Y - 2) * Math.Cos(a) - (p.X - 5) * Math.Sin(a)) < 0.000001).Count())
            Next
            Assert.Equal(30.0, frmTaglia.Angolo)
        End Using
    End Sub

    ' move dialog: an offset box left empty reads as no move
    <Fact>
    Public Sub MoveOffsetClearedIsZero()
        Using f As New frmTrasla()
            f.Controls.Find("txtDx", True)(0).Text = ""
            Assert.Equal(0.0, f.DeltaX)
        End Using
    End Sub
End Class
