' Stand-in for devDept.Eyeshot's Grid: the grid of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class Grid
        Public Property Visible As Boolean = True
        Public Sub New(ParamArray settings As Object())
        End Sub
        Public Property AlwaysBehind As Boolean

        Public Property FillColor As System.Drawing.Color = System.Drawing.Color.Transparent

        ' The extent, spacing, line counts, colours and plane of the grid (kept as set).
        Public Property Min As devDept.Geometry.Point2D = New devDept.Geometry.Point2D(-100, -100)
        Public Property Max As devDept.Geometry.Point2D = New devDept.Geometry.Point2D(100, 100)
        Public Property [Step] As Double = 10
        Public Property MajorLinesEvery As Integer
        Public Property MaxNumberOfLines As Integer
        Public Property MinNumberOfLines As Integer
        Public Property LineColor As System.Drawing.Color
        Public Property MajorLineColor As System.Drawing.Color
        Public Property ColorAxisX As System.Drawing.Color
        Public Property ColorAxisY As System.Drawing.Color
        Public Property Plane As devDept.Geometry.Plane = devDept.Geometry.Plane.XY
    End Class
End Namespace
