' Builds the drawing entities for four kinds of element: a filled polygon labelled with its edge
' lengths, area and name, a straight line for a horizontal bridge, a rectangle (or some of its
' sides) for a skylight bridge, and a small circle for a vertical bridge. Each class inherits
' Shape, takes its pen and brushes from its Grafica property, and adds entities to mShapes in
' Disegna, so Grafica should be set before Disegna is called. drawPolilinea and
' drawPonteLucernario map model points with x = ox + scala*px and y = oy - scala*py, which flips
' the Y axis. drawPonteH and drawPonteV take coordinates already in drawing units. Every Disegna
' runs under On Error Resume Next, so a failing statement is skipped and drawing carries on.
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.IG.Disegno
Imports TF = Bralerex.XCAD2D
Imports TT = Bralerex.XCAD2D.D2D.Entities
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.IG.XCad
Public Class drawPolilinea
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape


    Public Property Grafica As Primitiva


    ''' <summary>
    ''' Draws the polyline through the mapped points, then a length label on every edge including
    ''' the closing one, an area label at the centroid and, if given, the name.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, testo As String, nome As String)
        ' If BrushInterno is neither a SolidBrush nor a HatchBrush, the cast in the Else branch
        ' fails and is skipped, and Col stays Nothing.
        On Error Resume Next


        Dim Col As Drawing.Brush

        ' The fill is copied with alpha 100 of 255 so it shows as semi-transparent. The original
        ' BrushInterno is still passed as the pattern's last brush.
        If TypeOf (Grafica.BrushInterno) Is Drawing.SolidBrush Then
            Dim scol = CType(Grafica.BrushInterno, Drawing.SolidBrush).Color
            Col = New Drawing.SolidBrush(Drawing.Color.FromArgb(100, scol.R, scol.G, scol.B))
        Else
            Dim hb As Drawing.Drawing2D.HatchBrush = Grafica.BrushInterno
            Dim hcol = hb.BackgroundColor
            Col = New Drawing.Drawing2D.HatchBrush(hb.HatchStyle, hb.ForegroundColor, Drawing.Color.FromArgb(100, hcol.R, hcol.G, hcol.B))
        End If

        Dim Pat = New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea,
         Col, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)

        Dim xx As Single, yy As Single, Lati As Single
        Dim Pol As New Geometry.Polygon2D


        Dim Pti As New List(Of D2DPoint)

        ' Besides mapping each point, the loop adds up a signed shoelace area in model units in
        ' Lati. Its sign gives the winding direction. For (0,0),(1,0),(1,1),(0,1) the four terms
        ' are 0, -0.5, -0.5 and 0, so Lati = -1.
        For i = 0 To punti.Count - 1
            xx = ox + scala * punti(i).X
            yy = oy - scala * punti(i).Y
            Pti.Add(New D2DPoint(xx, yy, Pat))
            Pol.Add(New Point2D(xx, yy))
            If i = punti.Count - 1 Then
                Lati += (punti(0).X * punti(i).Y - punti(i).X * punti(0).Y) / 2
            Else
                Lati += (punti(i + 1).X * punti(i).Y - punti(i).X * punti(i + 1).Y) / 2
            End If

        Next

        ' The polyline and the Polygon2D hold the same mapped points. The polygon is only used
        ' later for the centroid and the area.
        Dim PL = New D2DPolyLine(Pti, Pat)
        mShapes.Add(PL)

        ' disegno le lunghezze dei segmenti
        punti.Add(punti(0))
        ' The first point is appended to both lists for a moment so that the loop also reaches the
        ' closing edge. Both are removed after the loop, so the caller's punti ends up with its
        ' original length.
        Pti.Add(Pti(0))

        For i = 0 To punti.Count - 2
            Dim dx = punti(i + 1).X - punti(i).X
            Dim dy = punti(i + 1).Y - punti(i).Y
            ' The length is in model units, so labels do not depend on scala. Edges shorter than
            ' 0.001, such as repeated points, get no label.
            Dim l = Math.Sqrt(dx ^ 2 + dy ^ 2)
            If l < 0.001 Then Continue For
            Dim a As Single

            Dim al = New StringFormat

            ' The angle is negated because the Y axis is flipped. For example, dx = 1 and dy = 1
            ' gives a = -45. Nearly vertical edges take ±90 from the sign of dy. The LineAlignment
            ' flips both with the edge's direction and with the winding sign in Lati, so opposite
            ' edges of the same polygon get opposite alignments.
            If Math.Abs(dx) > 0.0001 Then
                a = -Math.Atan(dy / dx) * 180 / 3.14159
                If Lati < 0 Then
                    If dx > 0 Then
                        al.LineAlignment = StringAlignment.Far
                    Else
                        al.LineAlignment = StringAlignment.Near
                    End If
                Else
                    If dx < 0 Then
                        al.LineAlignment = StringAlignment.Far
                    Else
                        al.LineAlignment = StringAlignment.Near

                    End If

                End If
            Else
                a = 90 * Math.Sign(dy)
                If Lati < 0 Then
                    al.LineAlignment = StringAlignment.Near
                Else
                    al.LineAlignment = StringAlignment.Far

                End If
            End If

            al.Alignment = StringAlignment.Center

            ' The label is anchored at the midpoint of the edge in drawing coordinates, with the
            ' length written to two decimals.
            Dim pt = New D2DPoint((Pti(i).X + Pti(i + 1).X) / 2, (Pti(i).Y + Pti(i + 1).Y) / 2, DesignPattern.GetDefaultPatternTestoTrasp)
            Dim txt = New TF.D2D.Entities.D2DText(l.ToString("N2"), DrawDeformer.GetFontNomi(scala), pt, al,
                                                  DesignPattern.GetDefaultPatternTestoTrasp)

            txt.Sensibile = False
            mShapes.Add(txt)

            ' A label is rotated only when its angle is non-zero. The rotation turns around the
            ' label's own anchor point.
            If a = 0 Then Continue For
            Dim rt = New RotationFromPoint(a, pt.X, pt.Y,
                                           nmDesigner2DStatus.RestoreEditMode, 0)
            txt.ApplyTransformation(rt)


        Next

        ' This drops the temporary closing points added before the loop.
        punti.RemoveAt(punti.Count - 1)
        Pti.RemoveAt(Pti.Count - 1)

        ' The centroid comes from the polygon in drawing coordinates, so the area label and the
        ' name label are both centred there.
        Dim g = Pol.GetCentroid.Value
        xx = g.X
        yy = g.Y

        ' The polygon's area is in drawing units, so it is divided by scala² to return to model
        ' units. The absolute value hides the winding sign. With scala 50, a 1×1 square has a
        ' drawn area of 2500, and the label is "(1.0 m²)".
        If testo = "" Then testo = $"({Math.Abs(Pol.GetArea / (scala * scala)).ToString("N1")} m²)"
        Dim pt5 = New D2DPoint(xx, yy, DesignPattern.GetDefaultPatternTestoTrasp)
        Dim txt3 = New D2DText(testo, DrawDeformer.GetFontNomi(scala), pt5, DrawDeformer.getFsCC,
                               DesignPattern.GetDefaultPatternTestoTrasp)
        txt3.Sensibile = False
        mShapes.Add(txt3)

        ' The name goes at the same centroid but uses the default pattern, not the
        ' transparent-text one.
        If nome = "" Then Exit Sub
        Dim pt2 = New D2DPoint(xx, yy, DesignPattern.GetDefaultPattern)
        Dim txt2 = New D2DText(nome, DrawDeformer.GetFontNomi(scala), pt2, DrawDeformer.getFsCC,
                               DesignPattern.GetDefaultPattern)
        txt2.Sensibile = False
        mShapes.Add(txt2)

    End Sub


End Class

Public Class drawPonteH
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    Public Property Grafica As Primitiva


    ''' <summary>
    ''' The pen is 0.1*Scala thick. The line is sensitive and carries this shape's Id, while its
    ''' label is added without those settings.
    ''' </summary>
    Public Sub Disegna(x1 As Single, y1 As Single, x2 As Single, y2 As Single, Scala As Single, Testo As String)
        On Error Resume Next

        Dim spessore = 0.1 * Scala
        Dim Pen As New Drawing.Pen(Grafica.Linea.Color, spessore)
        Dim Pat = New DesignPattern(Pen, DesignPattern.GetDefaultPenSelPontiH, Grafica.Linea,
                                    Grafica.BrushInterno, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)


        Dim l = New D2DLine(New D2DPoint(x1, y1, Pat), New D2DPoint(x2, y2, Pat), Pat)
        l.PenWidth = 15
        l.Sensibile = True
        mShapes.Add(l)
        l.Id = Me.Id

        ' With no text, only the line is drawn.
        If Testo = "" Then Exit Sub

        Dim a As Single
        ' Unlike drawPolilinea, this angle is not negated, because the points are already in
        ' drawing coordinates. For example, (0,0)-(10,10) gives 45. A vertical line gets ±90. If
        ' both points are the same, Sign gives 0 and the label is not rotated.
        If x2 - x1 <> 0 Then
            a = Math.Atan((y2 - y1) / (x2 - x1)) * 180 / Math.PI
        Else
            a = 90 * Math.Sign(y2 - y1)

        End If

        Dim pt = New D2DPoint((x1 + x2) / 2, (y1 + y2) / 2, DesignPattern.GetDefaultPatternTestoTrasp)
        Dim mT = New TF.D2D.Entities.D2DText(Testo, DrawDeformer.GetFontNomi(Scala), pt,
                                             DrawDeformer.getfsCN, DesignPattern.GetDefaultPatternTestoTrasp)


        mShapes.Add(mT)
        If a = 0 Then Exit Sub
        Dim rt = New RotationFromPoint(a, pt.X, pt.Y, nmDesigner2DStatus.RestoreEditMode, 0)

        mT.ApplyTransformation(rt)


    End Sub
End Class

Public Class drawPonteLucernario
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape


    Public Property Grafica As Primitiva

    ''' <summary>
    ''' Only punti(0) is used, as the centre. L and H are scaled to drawing units and give the
    ''' rectangle's width and height. When angolo is non-zero, each line is rotated about the
    ''' centre. modo 0 draws all four sides, 1 draws only the side at yy + scala*H/2, and 2 draws
    ''' the two sides at ±L/2. Any other value draws nothing.
    ''' </summary>
    Public Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, testo As String, L As Single, H As Single, angolo As Single, modo As Byte)
        On Error Resume Next

        Dim spessore = 0.1 * scala
        Dim Pen As New Drawing.Pen(Grafica.Linea.Color, spessore)

        Dim Pat = New DesignPattern(Pen, DesignPattern.GetDefaultPenSelPontiH, Grafica.Linea,
                                    Grafica.BrushInterno, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)


        Dim xx = ox + punti(0).X * scala
        Dim yy = oy - punti(0).Y * scala

        Dim ptz = New D2DPoint(xx, yy, Pat)
        Dim rt = New RotationFromPoint(angolo, ptz.X, ptz.Y, nmDesigner2DStatus.RestoreEditMode, 0)

        Select Case modo
            Case 0
                ' Right side at xx + scala*L/2. With scala 50, L 2 and H 1, the sides lie 50 units
                ' left and right of the centre and 25 units above and below it.
                Dim l1 = New D2DLine(New D2DPoint(xx + scala * L / 2, yy - scala * H / 2, Pat), New D2DPoint(xx + scala * L / 2, yy + scala * H / 2, Pat), Pat)

                l1.PenWidth = 15
                l1.Sensibile = True
                If angolo <> 0 Then l1.ApplyTransformation(rt)

                mShapes.Add(l1)
                l1.Id = Me.Id


                l1 = New D2DLine(New D2DPoint(xx - scala * L / 2, yy - scala * H / 2, Pat), New D2DPoint(xx - scala * L / 2, yy + scala * H / 2, Pat), Pat)


                l1.PenWidth = 15
                l1.Sensibile = True
                If angolo <> 0 Then l1.ApplyTransformation(rt)

                mShapes.Add(l1)
                l1.Id = Me.Id

                ' The two horizontal sides, at yy + scala*H/2 and yy - scala*H/2, complete the
                ' rectangle.
                l1 = New D2DLine(New D2DPoint(xx - scala * L / 2, yy + scala * H / 2, Pat), New D2DPoint(xx + scala * L / 2, yy + scala * H / 2, Pat), Pat)
                l1.PenWidth = 15
                l1.Sensibile = True
                If angolo <> 0 Then l1.ApplyTransformation(rt)

                mShapes.Add(l1)
                l1.Id = Me.Id

                l1 = New D2DLine(New D2DPoint(xx - scala * L / 2, yy - scala * H / 2, Pat), New D2DPoint(xx + scala * L / 2, yy - scala * H / 2, Pat), Pat)
                l1.PenWidth = 15
                l1.Sensibile = True
                If angolo <> 0 Then l1.ApplyTransformation(rt)

                mShapes.Add(l1)
                l1.Id = Me.Id


            Case 1
                Dim l1 = New D2DLine(New D2DPoint(xx - scala * L / 2, yy + scala * H / 2, Pat), New D2DPoint(xx + scala * L / 2, yy + scala * H / 2, Pat), Pat)
                l1.PenWidth = 15
                l1.Sensibile = True
                If angolo <> 0 Then l1.ApplyTransformation(rt)

                mShapes.Add(l1)
                l1.Id = Me.Id

            Case 2

                Dim l1 = New D2DLine(New D2DPoint(xx + scala * L / 2, yy - scala * H / 2, Pat), New D2DPoint(xx + scala * L / 2, yy + scala * H / 2, Pat), Pat)

                l1.PenWidth = 15
                l1.Sensibile = True
                If angolo <> 0 Then l1.ApplyTransformation(rt)

                mShapes.Add(l1)
                l1.Id = Me.Id


                l1 = New D2DLine(New D2DPoint(xx - scala * L / 2, yy - scala * H / 2, Pat), New D2DPoint(xx - scala * L / 2, yy + scala * H / 2, Pat), Pat)


                l1.PenWidth = 15
                l1.Sensibile = True
                If angolo <> 0 Then l1.ApplyTransformation(rt)

                mShapes.Add(l1)
                l1.Id = Me.Id


        End Select

    End Sub

End Class

Public Class drawPonteV
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    Public Property Grafica As Primitiva

    ''' <summary>
    ''' Draws a circle with both size arguments set to 0.3*Scala at (x1, y1), given in drawing
    ''' units. An optional label is offset by that same amount on both axes.
    ''' </summary>
    Public Sub Disegna(x1 As Single, y1 As Single, Scala As Single, Testo As String)
        On Error Resume Next

        Dim Pat = New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea,
         Grafica.BrushInterno, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)


        Dim Cer As D2DEllipse
        Dim c As Single = 0.3 * Scala
        Cer = New D2DEllipse(x1, y1, c, c, 6, Pat, True)
        mShapes.Add(Cer)
        Cer.Id = Me.Id
        If Testo = "" Then Exit Sub
        Dim pt = New D2DPoint(x1 + c, y1 + c, DesignPattern.GetDefaultPattern)
        Dim txt = New D2DText(Testo, DrawDeformer.GetFontNomi(Scala), pt, DrawDeformer.getFsCF, DesignPattern.GetDefaultPattern)


        mShapes.Add(txt)
    End Sub
End Class

End Namespace
