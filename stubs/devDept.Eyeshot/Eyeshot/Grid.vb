' Stand-in for devDept.Eyeshot.Grid: the grid a viewport can show: keeps its extent, step and plane; not drawn.
Imports System.Drawing
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Public Class Grid
        Public Property Min As Point3D
        Public Property Max As Point3D
        Public Property [Step] As Double
        Public Property Plane As Plane
        Public Property Visible As Boolean
        Public Property AlwaysBehind As Boolean

        Public Sub New()
            Me.New(New Point3D(-100, -100, 0), New Point3D(100, 100, 0), 10, Nothing, Color.Gray, Color.Gray, Color.Gray, False, True, False, False, 10, 100, 5, Color.Gray, Color.Transparent, False)
        End Sub

        Public Sub New(min As Point3D, max As Point3D, [step] As Double, plane As Plane, majorLineColor As Color, xAxisColor As Color, yAxisColor As Color, autoSize As Boolean, visible As Boolean, autoStep As Boolean, alwaysBehind As Boolean, minNumberOfLines As Integer, maxNumberOfLines As Integer, majorLinesEvery As Integer, minorLineColor As Color, colorAxis As Color, fillColor As Boolean)
            Me.Min = min
            Me.Max = max
            Me.Step = [step]
            Me.Plane = plane
            Me.Visible = visible
            Me.AlwaysBehind = alwaysBehind
        End Sub

        Public Property FillColor As System.Drawing.Color = System.Drawing.Color.Transparent
    End Class
End Namespace
