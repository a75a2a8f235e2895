' Stand-in for WW.Cad.Model.Entities.DxfPattern: a hatch pattern: families of parallel dashed lines.
Imports WW.Math

Namespace WW.Cad.Model.Entities
    Public Class DxfPattern
        Public Property Name As String = "CUSTOM"
        Public ReadOnly Property Lines As New List(Of Line)

        ''' <summary>
        ''' One family: lines at Angle (radians) through BasePoint, each next one shifted by Offset taken in the
        ''' line's own frame (X along the line, Y across it); DashLengths: positive dash, negative gap, 0 dot; none is continuous.
        ''' </summary>
        Public Class Line
            Public Property Angle As Double
            Public Property BasePoint As Point2D
            Public Property Offset As Vector2D
            Public ReadOnly Property DashLengths As New List(Of Double)
        End Class
    End Class
End Namespace
