' Draws small terminal markers into a Shape's BaseShapes: an octagon or a diamond outline around a
' point, each followed by a D2DPoint at the centre. Both routines add nothing when Scala * 0.05 is
' below 2, that is Scala under 40, so the markers disappear at small scales.
Imports TERMOLOG.IG.Disegno.DrawImpianto

Namespace TERMOLOG.IG.Disegno
Partial Public Class DrawImpianto

    Public Structure STRPunto
        Public x As Single
        Public y As Single
    End Structure

#Region "DISEGNO TUBAZIONE - Corpo scaldante radiatore"
    ''' <summary>
    ''' Builds an eight-vertex polygon of radius 3 centred on (ox, oy). The vertices start half a
    ''' step (22.5°) off the axis, so the octagon has flat top, bottom and sides.
    ''' </summary>
    Private Shared Sub DisegnaPallino(ByVal oggetton As XCAD2D.D2D.Entities.Shape, ByVal ox As Single, ByVal oy As Single, ByVal pnPPall As XCAD2D.D2D.Entities.DesignPattern, ByVal Scala As Single)
        ' Corpo Scaldante Radiatore (pallino)
        On Error Resume Next


        If Scala * 0.05 < 2 Then Exit Sub

        Dim angle As Single = 0
        Dim nVertici As Integer = 8
        Dim StepA As Single = 2 * Math.PI / nVertici '45°
        Dim a, b, r As Single
        angle = StepA / 2


        r = 3
        Dim punti As New List(Of XCAD2D.D2D.Entities.D2DPoint)

        For i As Integer = 1 To nVertici
            a = r * Math.Cos(angle)
            b = r * Math.Sin(angle)
            punti.Add(New XCAD2D.D2D.Entities.D2DPoint(ox + a, oy + b, pnPPall))
            ' Each vertex is marked not visible, so the closed polyline alone forms the outline.
            punti.Item(punti.Count - 1).Visible = False

            angle = angle + StepA
        Next

        angle = 0

        a = r * Math.Cos(angle)
        b = r * Math.Sin(angle)

        Dim poly = New XCAD2D.D2D.Entities.D2DPolyLine(punti, pnPPall)
        poly.Closed = True
        oggetton.BaseShapes.Add(poly)
        oggetton.BaseShapes.Add(New XCAD2D.D2D.Entities.D2DPoint(ox, oy, pnPPall))

    End Sub

    Public Shared Sub DisegnaIN(ByVal oggetton As XCAD2D.D2D.Entities.Shape, ByVal ox As Single, ByVal oy As Single, ByVal pnPPall As XCAD2D.D2D.Entities.DesignPattern, ByVal Scala As Single)
        On Error Resume Next
        Dim myScala As Single = Scala * 0.05
        If myScala < 2 Then Exit Sub
        Dim r As Single = 4

        If myScala < 3.5 Then r = 2

        Dim punti As New List(Of XCAD2D.D2D.Entities.D2DPoint)
        Dim a, b As Single

        ' The diamond's half-diagonal is r·sin 45°. Scala 50 gives myScala 2.5, so r = 2 and b ≈
        ' 1.41. Scala 100 gives myScala 5, so r = 4 and b ≈ 2.83.
        a = r * System.Math.Sin(Math.PI / 4)
        b = r * System.Math.Sin(Math.PI / 4)

        punti.Add(New XCAD2D.D2D.Entities.D2DPoint(ox, oy - b, pnPPall))
        punti.Add(New XCAD2D.D2D.Entities.D2DPoint(ox - b, oy, pnPPall))
        punti.Add(New XCAD2D.D2D.Entities.D2DPoint(ox, oy + b, pnPPall))
        punti.Add(New XCAD2D.D2D.Entities.D2DPoint(ox + b, oy, pnPPall))

        Dim poly = New XCAD2D.D2D.Entities.D2DPolyLine(punti, pnPPall)
        poly.Closed = True
        poly.Sensibile = False
        oggetton.BaseShapes.Add(poly)
        oggetton.BaseShapes.Add(New XCAD2D.D2D.Entities.D2DPoint(ox, oy, pnPPall))

    End Sub

#End Region

End Class
End Namespace
