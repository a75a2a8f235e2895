' Draws a closed polygon from model points, with a diagonal cross at its vertex average and an
' optional label there. Disegna takes outline and fill from Grafica, so Grafica must be set first.
' P1 and P2 choose between a flat fill and a gradient fill running between those two points; the
' gradient case also draws a line joining them. Every entity goes into the shape's own mShapes
' list.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Termolog.Archivi.ElementiGrafici
Imports System.Math

Namespace TERMOLOG.IG.XCad
Public Class drawLampadina
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    Public Property Grafica As Primitiva
    Public Property P1 As PointF
    Public Property P2 As PointF

    ''' <summary>
    ''' Model points map as x' = ox + scala·x and y' = oy − scala·y, so Y is flipped: with ox 100,
    ''' oy 500 and scala 50, the point (2, 3) lands at (200, 350). An empty list draws nothing.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, Testo As String, Optional noTesto As Boolean = False, Optional noSelPunti As Boolean = False)
        On Error Resume Next

        Dim i As Integer
        Dim momenti As Single
        Dim Xb As Single
        Dim Yb As Single
        Dim x1 As Single
        Dim y1 As Single

        If punti.Count = 0 Then Exit Sub

        Dim SP As Bralerex.XCAD2D.D2D.Entities.DesignPattern
        Dim D2DPointL As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim D2DPoly As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine

        ' An unset P1, or P1 within 0.01 of P2 on both axes, gives no usable direction, so the
        ' plain interior brush fills the polygon.
        If P1.IsEmpty Or ((Abs(P1.X - P2.X) < 0.01) And (Abs(P1.Y - P2.Y) < 0.01)) Then
            SP = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Grafica.Linea, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), Grafica.Linea, Grafica.BrushInterno, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)
        Else
            Dim c As Color
            ' The gradient colour is read from a solid or hatch brush; for any other brush type c
            ' keeps the default Color value.
            If TypeOf Grafica.BrushInterno Is SolidBrush Then
                c = CType(Grafica.BrushInterno, SolidBrush).Color
            ElseIf TypeOf Grafica.BrushInterno Is Drawing2D.HatchBrush Then
                c = CType(Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor
            End If
            Dim p1d As PointF
            Dim p2d As PointF
            p1d = New PointF(ox + P1.X * scala, oy - P1.Y * scala)
            p2d = New PointF(ox + P2.X * scala, oy - P2.Y * scala)

            ' The gradient starts at P2 in full colour and fades to transparent at P1, both in
            ' drawing coordinates, with a bell-curve falloff.
            Dim FillDirection As New Drawing2D.LinearGradientBrush(p2d, p1d, c, Color.Transparent)
            FillDirection.SetSigmaBellShape(1)

            SP = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Grafica.Linea, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), Grafica.Linea, FillDirection, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)

            Dim DX As New Bralerex.XCAD2D.D2D.Entities.D2DLine(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(p1d.X, p1d.Y, SP), New Bralerex.XCAD2D.D2D.Entities.D2DPoint(p2d.X, p2d.Y, SP), SP)
            Me.mShapes.Add(DX)
        End If

        D2DPointL = New List(Of XCAD2D.D2D.Entities.D2DPoint)

        For i = 0 To punti.Count - 1
            x1 = ox + scala * punti(i).X
            y1 = oy - scala * punti(i).Y

            ' The sums are divided by the count after the loop, so Xb, Yb is the vertex average,
            ' not the area centroid.
            Xb += x1
            Yb += y1

            D2DPointL.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, SP))

            If i = punti.Count - 1 Then
                momenti += (punti(0).X * punti(i).Y - punti(i).X * punti(0).Y) / 2
            Else
                momenti += (punti(i + 1).X * punti(i).Y - punti(i).X * punti(i + 1).Y) / 2
            End If

            If noSelPunti Then D2DPointL(i).Sensibile = False

        Next
        Xb /= punti.Count
        Yb /= punti.Count

        D2DPoly = New Bralerex.XCAD2D.D2D.Entities.D2DPolyLine(D2DPointL, SP)
        D2DPoly.Closed = True

        Me.mShapes.Add(D2DPoly)

        Dim r As Single
        ' r is the distance from the first vertex to the vertex average. Each cross arm ends
        ' r·0.707 away on both axes, about r along a 45° diagonal, so r = 10 puts the arm ends
        ' about 7.07 off on each axis.
        r = Sqrt((D2DPointL(0).X - Xb) ^ 2 + (D2DPointL(0).Y - Yb) ^ 2)

        Dim d2dc As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Xb, Yb, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
        Dim d2dc1 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Xb + r * 0.707, Yb + r * 0.707, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
        Dim d2dc2 As New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Xb - r * 0.707, Yb - r * 0.707, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
        Dim d2drl As New Bralerex.XCAD2D.D2D.Entities.D2DLine(d2dc1, d2dc2, SP)
        Me.mShapes.Add(d2drl)

        d2dc1 = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Xb - r * 0.707, Yb + r * 0.707, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
        d2dc2 = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Xb + r * 0.707, Yb - r * 0.707, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
        d2drl = New Bralerex.XCAD2D.D2D.Entities.D2DLine(d2dc1, d2dc2, SP)
        Me.mShapes.Add(d2drl)

        If Testo <> "" Then
            ' The label is anchored at the vertex average, takes a font sized from scala, and
            ' cannot be selected.
            Dim Testoc = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(scala), d2dc, TERMOLOG.IG.Disegno.DrawDeformer.getFsCC(), XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            Testoc.Sensibile = False
            Me.mShapes.Add(Testoc)
        End If

    End Sub

End Class
End Namespace
