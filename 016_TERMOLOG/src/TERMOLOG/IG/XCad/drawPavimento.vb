' Draws a closed polygon from model points, optionally rotated about its vertex average, labels
' each edge with its length and puts an optional name at the centre. Outline and fill come from
' Grafica, so it must be set first. When P1 and P2 differ, a small arrow is drawn at their
' midpoint and the first edge label gains a reference marker. The arrow, the edge labels and the
' centre name cannot be selected. During labelling the caller's punti list is extended and then
' restored.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Termolog.Archivi.ElementiGrafici
Imports System.Math

Namespace TERMOLOG.IG.XCad
Public Class drawPavimento
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    Public Property Grafica As Primitiva
    Public Property P1 As PointF
    Public Property P2 As PointF

    ''' <summary>
    ''' Points map as x' = ox + scala·x and y' = oy − scala·y. noTesto hides only the edge lengths.
    ''' noSelPunti hides them as well and makes the vertices non-selectable. coordinatemanuali only
    ''' drops the reference marker.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, Testo As String, Optional noTesto As Boolean = False, Optional noSelPunti As Boolean = False, Optional angoloRotazione As Single = 0, Optional coordinatemanuali As Boolean = False)
        On Error Resume Next

        Dim i As Integer
        Dim momenti As Single
        Dim Xb As Single
        Dim Yb As Single
        Dim x1 As Single
        Dim y1 As Single
        Dim primoSegmento As Boolean

        If punti.Count = 0 Then Exit Sub

        Dim SP As Bralerex.XCAD2D.D2D.Entities.DesignPattern
        Dim D2DPointL As List(Of Bralerex.XCAD2D.D2D.Entities.D2DPoint)
        Dim D2DPoly As Bralerex.XCAD2D.D2D.Entities.D2DPolyLine

        ' Both branches fill the polygon with the same plain interior brush; only the second adds
        ' the arrow.
        If P1.IsEmpty Or ((Abs(P1.X - P2.X) < 0.01) And (Abs(P1.Y - P2.Y) < 0.01)) Then
            SP = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Grafica.Linea, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), Grafica.Linea, Grafica.BrushInterno, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)
        Else
            Dim p1d As PointF
            Dim p2d As PointF
            p1d = New PointF(ox + P1.X * scala, oy - P1.Y * scala)
            p2d = New PointF(ox + P2.X * scala, oy - P2.Y * scala)

            SP = New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Grafica.Linea, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), Grafica.Linea, Grafica.BrushInterno, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)

            Dim SP2 As New Bralerex.XCAD2D.D2D.Entities.DesignPattern(Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPen(), Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultPenSel(), Grafica.Linea, Grafica.BrushInterno, Bralerex.XCAD2D.D2D.Entities.DesignPattern.GetDefaultBrushSel(), Grafica.BrushInterno)
            Dim XC As Single
            Dim YC As Single
            XC = (p1d.X + p2d.X)
            XC /= 2
            YC = (p1d.Y + p2d.Y)
            YC /= 2

            Dim DXU As Single
            Dim DYU As Single
            ' DXU, DYU becomes the unit vector from P2 towards P1 in drawing coordinates. The
            ' branch condition has already ruled out P1 equal to P2.
            DXU = p1d.X - p2d.X
            DYU = p1d.Y - p2d.Y
            Dim DU As Single
            DU = Math.Sqrt(DXU ^ 2 + DYU ^ 2)
            DXU /= DU
            DYU /= DU

            ' The shaft runs 0.35·scala each way from the midpoint, so at scala 50 it is 35
            ' drawing units long.
            Dim DM As Single = 0.35 * scala
            Dim DX As Single = DXU * DM
            Dim DY As Single = DYU * DM

            Dim DHX As New Bralerex.XCAD2D.D2D.Entities.D2DLine(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(XC - DX, YC - DY, SP2), New Bralerex.XCAD2D.D2D.Entities.D2DPoint(XC + DX, YC + DY, SP2), SP2)
            DHX.Sensibile = False
            DHX.LeftPoint.Sensibile = False
            DHX.RightPoint.Sensibile = False
            Me.mShapes.Add(DHX)
            Dim AX As Single
            Dim AY As Single
            ' Each head stroke starts at the shaft end nearer P2 and leans back along the unit
            ' vector plus a perpendicular, 45° off the shaft on either side. With DM = 0.1·scala
            ' each stroke is about 0.141·scala long, so the head points towards P2.
            AX = DXU + DYU
            AY = DYU + -DXU
            DM = 0.1 * scala
            AX *= DM
            AY *= DM
            DHX = New Bralerex.XCAD2D.D2D.Entities.D2DLine(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(XC - DX + AX, YC - DY + AY, SP2), New Bralerex.XCAD2D.D2D.Entities.D2DPoint(XC - DX, YC - DY, SP2), SP2)
            DHX.Sensibile = False
            DHX.LeftPoint.Sensibile = False
            DHX.RightPoint.Sensibile = False
            Me.mShapes.Add(DHX)
            AX = DXU + -DYU
            AY = DYU + DXU
            AX *= DM
            AY *= DM
            DHX = New Bralerex.XCAD2D.D2D.Entities.D2DLine(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(XC - DX + AX, YC - DY + AY, SP2), New Bralerex.XCAD2D.D2D.Entities.D2DPoint(XC - DX, YC - DY, SP2), SP2)
            DHX.Sensibile = False
            DHX.LeftPoint.Sensibile = False
            DHX.RightPoint.Sensibile = False
            Me.mShapes.Add(DHX)
            primoSegmento = True
        End If

        D2DPointL = New List(Of XCAD2D.D2D.Entities.D2DPoint)

        For i = 0 To punti.Count - 1
            x1 = ox + scala * punti(i).X
            y1 = oy - scala * punti(i).Y

            Xb += x1
            Yb += y1

            D2DPointL.Add(New Bralerex.XCAD2D.D2D.Entities.D2DPoint(x1, y1, SP))

            ' The last term wraps to the first vertex. momenti is the shoelace area with its sign
            ' reversed, in model units. For (0,0), (0,1), (1,1), (1,0), which runs clockwise with
            ' Y up, it comes to +1; an anticlockwise order gives a negative value.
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

        Dim Centro = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Xb, Yb, SP)
        ' The rotation pivots on the vertex average and is applied to the polyline only when the
        ' angle is non-zero.
        Dim DR = New XCAD2D.D2D.Entities.RotationFromPoint(angoloRotazione, Centro.X, Centro.Y, XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.RotatingEntity, False)
        If angoloRotazione <> 0 Then D2DPoly.ApplyTransformation(DR)

        Me.mShapes.Add(D2DPoly)

        If noSelPunti = False Then

            ' Appending the first point to both lists closes the loop, so the edge from the last
            ' vertex back to the first is labelled too. Both extras are removed afterwards.
            punti.Add(punti(0))
            D2DPointL.Add(D2DPointL(0))
            For i = 0 To punti.Count - 2
                Dim DY As Single
                Dim dx As Single
                Dim D As Double
                Dim AlphaX As Single
                dx = punti(i + 1).X - punti(i).X
                DY = punti(i + 1).Y - punti(i).Y
                ' D is measured in unscaled model units. Edges shorter than 0.001 get no label.
                D = Sqrt(dx ^ 2 + DY ^ 2)
                If D < 0.001 Then Continue For

                Dim ST As New StringFormat

                If Abs(dx) > 0.0001 Then
                    ' The angle is negated because drawing Y grows downwards: dx = 1 and dy = 1
                    ' give atan(1) = 45°, so the label turns −45°. Near-vertical edges take ±90 by
                    ' the sign of DY rather than dividing by a tiny dx.
                    AlphaX = -Atan(DY / dx) * 180 / 3.14159
                    ' LineAlignment sets which side of the edge line the text sits on. It flips
                    ' with the winding sign and with the edge's horizontal direction: when momenti
                    ' > 0, dx > 0 gives Far and dx < 0 gives Near.
                    If momenti > 0 Then
                        If dx > 0 Then
                            ST.LineAlignment = StringAlignment.Far
                        Else
                            ST.LineAlignment = StringAlignment.Near
                        End If
                    Else
                        If dx < 0 Then
                            ST.LineAlignment = StringAlignment.Far
                        Else
                            ST.LineAlignment = StringAlignment.Near
                        End If
                    End If
                Else
                    AlphaX = 90 * Sign(DY)
                    If momenti > 0 Then
                        ST.LineAlignment = StringAlignment.Near
                    Else
                        ST.LineAlignment = StringAlignment.Far
                    End If
                End If
                ST.Alignment = StringAlignment.Center

                Dim D2DTestoCentro = New Bralerex.XCAD2D.D2D.Entities.D2DPoint((D2DPointL(i).X + D2DPointL(i + 1).X) / 2, (D2DPointL(i).Y + D2DPointL(i + 1).Y) / 2, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPatternTestoTrasp)
                If noTesto = False Then

                    Dim Testoc As Bralerex.XCAD2D.D2D.Entities.D2DText

                    ' Only edge 0 gets the marker, and only when the arrow was drawn and
                    ' coordinates are not manual. Lengths show two decimals.
                    If primoSegmento AndAlso Not coordinatemanuali AndAlso i = 0 Then
                        Testoc = New Bralerex.XCAD2D.D2D.Entities.D2DText(Format(D, "0.00") + "  ◄ RIFERIMENTO ► ", TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(scala), D2DTestoCentro, ST, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPatternTestoTrasp)
                    Else
                        Testoc = New Bralerex.XCAD2D.D2D.Entities.D2DText(Format(D, "0.00"), TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(scala), D2DTestoCentro, ST, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPatternTestoTrasp)

                    End If
                    Testoc.Sensibile = False
                    Testoc.DoNotExport = True
                    Me.mShapes.Add(Testoc)
                    If AlphaX <> 0 Then
                        ' Each label turns about its own anchor at the edge midpoint, so it stays
                        ' on its edge.
                        Dim DR2 = New XCAD2D.D2D.Entities.RotationFromPoint(AlphaX, D2DTestoCentro.X, D2DTestoCentro.Y, XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.RotatingEntity, False)
                        Testoc.ApplyTransformation(DR2)
                    End If
                End If
            Next
            punti.RemoveAt(punti.Count - 1)
            D2DPointL.RemoveAt(D2DPointL.Count - 1)

        End If

        If Testo <> "" Then
            Dim CentroTesto = New Bralerex.XCAD2D.D2D.Entities.D2DPoint(Xb, Yb, XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)

            ' The centre name is added whenever Testo is not empty, whatever noTesto and
            ' noSelPunti say.
            Dim Testoc = New Bralerex.XCAD2D.D2D.Entities.D2DText(Testo, TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(scala), CentroTesto, TERMOLOG.IG.Disegno.DrawDeformer.getFsCC(), XCAD2D.D2D.Entities.DesignPattern.GetDefaultPattern)
            Testoc.Sensibile = False
            Me.mShapes.Add(Testoc)
        End If

    End Sub

End Class
End Namespace
