' Builds plan symbols for windows as 2D CAD entities appended to each shape's inherited mShapes
' collection. drawFinestra takes a wall segment, its thickness and the drawing scale and produces
' a white mask over the wall, the wall outline, end caps, an inset frame with a centre line, a
' midpoint tick, and optional label and dimension texts rotated to the wall direction.
' drawFinestraSup draws a rotated rectangle with an inner frame and a centred label around one
' reference point. Both read their pens and brushes from the Grafica property, so it must be set
' before Disegna is called, and each call adds to mShapes rather than replacing its contents.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D
Imports Termolog.Archivi.ElementiGrafici
Imports TERMOLOG.IG.Disegno

Namespace TERMOLOG.IG.XCad
    Public Class drawFinestra
        Inherits Shape
        ''' <summary>
        ''' Source of the line pen, interior brush and selection flag; it is dereferenced unguarded,
        ''' so it must be assigned before drawing.
        ''' </summary>
        Public Property Grafica As Primitiva
        Public Overloads Sub Disegna(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal spessore As Single, ByVal Scala As Single, ByVal Testo As String, ByVal Dimensioni As String, ByVal ColoreMuro As Color, ByVal deltax As Single, ByVal deltay As Single, ByVal ghost As Boolean, ByVal vEsternoX As Single, ByVal vEsternoY As Single)

            ' Any statement that throws is skipped and drawing carries on, so a failure can leave
            ' a partial set of entities in mShapes.
            On Error Resume Next

            Dim colG As Color = Color.Gray
            Dim colB As Color = Color.Black

            ' The passed wall colour is overwritten by the colour of Grafica.Linea, so in ghost
            ' mode every stroke takes that pen's colour.
            ColoreMuro = Grafica.Linea.Color

            If ghost Then
                colG = ColoreMuro
                colB = ColoreMuro
            End If

            ' Below the threshold, Scala * 3 < 300 (Scala < 100), every pen is rebuilt with width
            ' 1 instead of the line pen's width.
            Dim nomocut As Single = Scala * 3.0!

            Dim pColGrS As Pen = Grafica.Linea
            If nomocut < 300 Then pColGrS = New Pen(Grafica.Linea.Color, 1.0!)

            Dim pColGr As New Pen(colG, Grafica.Linea.Width)
            If nomocut < 300 Then pColGr = New Pen(colG, 1.0!)

            Dim pColB As New Pen(colB)
            If nomocut < 300 Then pColB = New Pen(colB, 1.0!)

            ' dS carries the real line pen and interior brush for the frame; dp, dsel and dpB use
            ' white for everything except their first pen, and dsel is entirely white so it can
            ' mask what lies beneath.
            Dim dS As New DesignPattern(pColGrS, DesignPattern.GetDefaultPenSel, Grafica.Linea, Grafica.BrushInterno, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
            Dim dp As New DesignPattern(pColGr, Pens.White, Pens.White, Brushes.White, Brushes.White, Brushes.White)
            Dim dsel As New DesignPattern(Pens.White, Pens.White, Pens.White, Brushes.White, Brushes.White, Brushes.White)
            Dim dpB As New DesignPattern(pColB, Pens.White, Pens.White, Brushes.White, Brushes.White, Brushes.White)

            Dim u As Single
            Dim v As Single

            Dim dep1X As Single = x1
            Dim dep1Y As Single = y1
            Dim dep2X As Single = x2
            Dim dep2Y As Single = y2
            Dim depX As Single = x2 - x1
            Dim depY As Single = y2 - y1
            ' Wall length, used to turn (depX, depY) into a unit direction; a zero-length segment
            ' leaves nothing to draw.
            Dim depM As Single = CSng(Math.Sqrt((depX ^ 2) + (depY ^ 2)))

            If depM = 0 Then
                Exit Sub
            End If

            depX = depX / depM
            depY = depY / depM

            ' From here spessore is half the wall thickness, the distance from the axis to each
            ' face.
            spessore = spessore / 2!

            Dim delta As Single = spessore / 6.0!
            ' (u, v) is the left normal (depY, -depX) scaled by half thickness plus one unit; e.g.
            ' axis (0,0)-(100,0) with thickness 30 gives depX=1, depY=0, u=0, v=-16, so this
            ' rectangle spans y -16..16, one unit past each wall face.
            u = (spessore + 1) * depY
            v = (spessore + 1) * (-depX)

            Dim pstr As List(Of D2DPoint)
            Dim st As D2DPolyLine
            Dim l As D2DLine

            pstr = New List(Of D2DPoint)
            pstr.Add(New D2DPoint(x1 + u, y1 + v, dpB))
            pstr.Add(New D2DPoint(x1 - u, y1 - v, dpB))
            pstr.Add(New D2DPoint(x2 - u, y2 - v, dpB))
            pstr.Add(New D2DPoint(x2 + u, y2 + v, dpB))
            pstr(0).doNotDrawPoints = True
            pstr(1).doNotDrawPoints = True
            pstr(2).doNotDrawPoints = True
            pstr(3).doNotDrawPoints = True
            st = New D2DPolyLine(pstr, dsel)
            st.doNotDrawPoints = True
            ' Opaque white mask that hides the wall under the window; it is left out of export and
            ' cannot be picked.
            st.DoNotExport = True
            st.Closed = True
            st.Sensibile = False
            mShapes.Add(st)

            ' Exact wall faces at ±half thickness, outlined with the gray pen in dp.
            u = spessore * depY
            v = spessore * (-depX)

            pstr = New List(Of D2DPoint)
            pstr.Add(New D2DPoint(x1 + u, y1 + v, dpB))
            pstr.Add(New D2DPoint(x1 - u, y1 - v, dpB))
            pstr.Add(New D2DPoint(x2 - u, y2 - v, dpB))
            pstr.Add(New D2DPoint(x2 + u, y2 + v, dpB))
            pstr(0).doNotDrawPoints = True
            pstr(1).doNotDrawPoints = True
            pstr(2).doNotDrawPoints = True
            pstr(3).doNotDrawPoints = True
            st = New D2DPolyLine(pstr, dp)
            st.doNotDrawPoints = True
            st.Closed = True
            st.Sensibile = False
            mShapes.Add(st)


            ' Caps across the wall at both ends, drawn in black.
            l = New D2DLine(New D2DPoint(x1 + u, y1 + v, dpB), New D2DPoint(x1 - u, y1 - v, dpB), dpB)
            l.doNotDrawPoints = True
            l.LeftPoint.doNotDrawPoints = True
            l.RightPoint.doNotDrawPoints = True
            l.Sensibile = False
            mShapes.Add(l)


            l = New D2DLine(New D2DPoint(x2 - u, y2 - v, dpB), New D2DPoint(x2 + u, y2 + v, dpB), dpB)
            l.doNotDrawPoints = True
            l.LeftPoint.doNotDrawPoints = True
            l.RightPoint.doNotDrawPoints = True
            l.Sensibile = False
            mShapes.Add(l)

            ' From here the frame sits ±delta (a sixth of the half thickness) from its axis.
            u = delta * depY
            v = delta * (-depX)

            ' The frame axis is moved by the (deltax, deltay) offset and then pulled back by delta
            ' against that offset's direction, so an offset of (0, 10) with delta 2.5 moves the
            ' axis by a net 7.5; a zero offset moves nothing.
            x1 += deltax
            x2 += deltax
            y1 += deltay
            y2 += deltay

            depM = CSng(Math.Sqrt((deltax ^ 2) + (deltay ^ 2)))
            If depM <> 0 Then
                Dim x3 As Single = -deltax / depM
                Dim y3 As Single = -deltay / depM
                x1 += delta * x3
                y1 += delta * y3
                x2 += delta * x3
                y2 += delta * y3
            End If


            ' Two long frame lines in the real line style, running the full offset segment.
            l = New D2DLine(New D2DPoint(x1 + u, y1 + v, dS), New D2DPoint(x2 + u, y2 + v, dS), dS)

            l.doNotDrawPoints = True
            l.LeftPoint.doNotDrawPoints = True
            l.RightPoint.doNotDrawPoints = True
            l.Sensibile = False
            mShapes.Add(l)
            l = New D2DLine(New D2DPoint(x1 - u, y1 - v, dS), New D2DPoint(x2 - u, y2 - v, dS), dS)

            l.LeftPoint.doNotDrawPoints = True
            l.RightPoint.doNotDrawPoints = True
            l.Sensibile = False
            l.doNotDrawPoints = True
            mShapes.Add(l)

            '-------
            x1 += CSng(0.05 * Scala * (depX))
            ' Shortens the inner frame by 0.05 * Scala at each end along the wall, e.g. 5 units
            ' per end at Scala 100.
            y1 += CSng(0.05 * Scala * (depY))

            x2 -= CSng(0.05 * Scala * (depX))
            y2 -= CSng(0.05 * Scala * (depY))

            pstr = New List(Of D2DPoint)
            pstr.Add(New D2DPoint(x1 + u, y1 + v, dS))
            pstr.Add(New D2DPoint(x1 + -u, y1 + -v, dS))
            pstr.Add(New D2DPoint(x2 + -u, y2 + -v, dS))
            pstr.Add(New D2DPoint(x2 + u, y2 + v, dS))
            pstr(0).doNotDrawPoints = True
            pstr(1).doNotDrawPoints = True
            pstr(2).doNotDrawPoints = True
            pstr(3).doNotDrawPoints = True
            st = New D2DPolyLine(pstr, dS)
            st.Closed = True
            st.doNotDrawPoints = Me.doNotDrawPoints
            st.Sensibile = False
            mShapes.Add(st)
            ' Centre line of the inner frame.
            l = New D2DLine(New D2DPoint(x1, y1, dS), New D2DPoint(x2, y2, dS), dp)
            l.doNotDrawPoints = True
            l.LeftPoint.doNotDrawPoints = True
            l.RightPoint.doNotDrawPoints = True
            mShapes.Add(l)

            ' Tick across the original, unoffset midpoint, reaching three half thicknesses to each
            ' side of the axis.
            u = 3.0! * spessore * depY
            v = 3.0! * spessore * (-depX)
            l = New D2DLine(New D2DPoint((dep1X + dep2X) / 2 + u, (dep1Y + dep2Y) / 2 + v, dpB), New D2DPoint((dep1X + dep2X) / 2 - u, (dep1Y + dep2Y) / 2 - v, dpB), dpB)
            l.doNotDrawPoints = True
            l.LeftPoint.doNotDrawPoints = True
            l.RightPoint.doNotDrawPoints = True
            l.Sensibile = False
            mShapes.Add(l)

            ' Xc, Yc keep the left normal for the dimension offset; depX, depY become the opposite
            ' normal (-dy, dx), which drives the text angle and alignment.
            Dim Xc As Single = depY
            Dim Yc As Single = (-depX)
            depX = -Xc
            depY = (-Yc)

            ' Rotation in degrees applied to both texts; for the horizontal example, depX=0,
            ' depY=1 gives -90, and a vertical axis (0,0)-(0,100) gives depX=-1, depY=0 and 0.
            Dim ang As Single
            If depX <> 0 Then
                ang = CSng(-Math.Atan((depY / depX)) * 180 / Math.PI)
            Else
                ang = -90 * Math.Sign(depY)
            End If


            Dim sf As New System.Drawing.StringFormat
            sf.LineAlignment = Drawing.StringAlignment.Center
            sf.Alignment = Drawing.StringAlignment.Far

            ' Near alignment whenever depX > 0, or depX = 0 with depY nonzero; with depX < 0 the
            ' default Far is kept.
            If (depX >= 0 AndAlso depY > 0) OrElse (depX = 0 AndAlso depY > 0) Then
                sf.Alignment = Drawing.StringAlignment.Near
            ElseIf (depX >= 0 AndAlso depY < 0) OrElse (depY = 0 AndAlso depX > 0) Then
                sf.Alignment = Drawing.StringAlignment.Near
            Else
                If (depX < 0 AndAlso depY >= 0) Then
                ElseIf (depX < 0 AndAlso depY <= 0) Then

                End If
            End If


            If Testo <> "" Then
                '**************************************************************
                u = 3.0! * spessore * depX
                ' The label is pushed 3 * half thickness along (depX, -depY) from the frame axis;
                ' the shortening above is symmetric, so the midpoint it is centred on is
                ' unchanged.
                v = -(3.0! * spessore * depY)
                x1 += u
                y1 += v
                x2 += u
                y2 += v


                Dim p1 As D2DPoint
                Dim t As D2DText
                p1 = New D2DPoint((x1 + x2) / 2, (y1 + y2) / 2, DesignPattern.GetDefaultPattern)
                t = New D2DText(Testo, DrawDeformer.GetFontNomi(Scala), p1, sf, DesignPattern.GetDefaultPattern)
                mShapes.Add(t)

                If ang <> 0 Then
                    Dim tr As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(ang, p1.X, p1.Y, Common.nmDesigner2DStatus.dstatRotate, 0)
                    t.ApplyTransformation(tr)
                End If
                ' Restores the frame endpoints after the label has been placed.
                x1 -= u
                y1 -= v
                x2 -= u
                y2 -= v
                '**************************************************************
            End If

            If Dimensioni <> "" Then
                ' When an exterior direction is given, each normal component keeps its magnitude
                ' but takes the sign of that direction's component, so the dimension text lands on
                ' the outside.
                If vEsternoX <> 0 OrElse vEsternoY <> 0 Then
                    Xc = CSng(System.Math.Abs(Xc) * System.Math.Sign(vEsternoX))
                    Yc = CSng(System.Math.Abs(Yc) * System.Math.Sign(vEsternoY))
                End If
                ' The dimension text is centred 1.1 half thicknesses off the original, unoffset
                ' axis, just past the wall face.
                Dim d As Double = 1.1
                u = CSng(d * spessore * Xc)
                v = CSng(d * spessore * Yc)
                dep1X += u
                dep1Y += v
                dep2X += u
                dep2Y += v

                Dim p1 As D2DPoint
                Dim t As D2DText
                p1 = New D2DPoint((dep1X + dep2X) / 2, (dep1Y + dep2Y) / 2, DesignPattern.GetDefaultPattern)
                t = New D2DText(Dimensioni, DrawDeformer.GetFontNomi(Scala), p1, sf, DesignPattern.GetDefaultPattern)
                mShapes.Add(t)

                If ang <> 0 Then
                    Dim tr As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(ang, p1.X, p1.Y, Common.nmDesigner2DStatus.dstatRotate, 0)
                    t.ApplyTransformation(tr)
                End If
            End If

            ' Copies the selection state from Grafica and applies this shape's point-visibility
            ' flag to every point of every polyline, overriding the per-point settings made above.
            Me.Selected = Grafica.Selezionata
            For i As Integer = 0 To Me.PolyLines.Count - 1
                For j As Integer = 0 To DirectCast(Me.PolyLines(i), D2DPoly).Points.Count - 1
                    DirectCast(Me.PolyLines(i), D2DPoly).Points(j).doNotDrawPoints = Me.doNotDrawPoints
                Next
            Next
        End Sub
    End Class



    ''' <summary>
    ''' Draws a window given as a width and height at one point rather than along a wall segment.
    ''' </summary>
    Public Class drawFinestraSup

        Inherits Shape
        Public Property Grafica As Primitiva
        ''' <summary>
        ''' Only punti(0) is read; L and H are in model units and are multiplied by scala, and
        ''' angolo rotates everything about the centre point.
        ''' </summary>
        Sub Disegna(punti As List(Of PointF), ox As Single, oy As Single, scala As Single, testo As String, L As Single, H As Single, angolo As Single)

            ' Failing statements are skipped, so drawing may stop partway with some entities
            ' already added.
            On Error Resume Next

            ' The fill is a translucent copy of the interior brush: a solid brush keeps its RGB
            ' with alpha 100, and any other brush is read as a hatch brush whose background gets
            ' alpha 100.
            Dim bh As Brush
            If TypeOf (Grafica.BrushInterno) Is SolidBrush Then
                Dim x As Color = DirectCast(Grafica.BrushInterno, SolidBrush).Color
                bh = New SolidBrush(Color.FromArgb(100, CInt(x.R), CInt(x.G), CInt(x.B)))
            Else
                Dim x As Color = DirectCast(Grafica.BrushInterno, Drawing2D.HatchBrush).BackgroundColor
                bh = New Drawing2D.HatchBrush(DirectCast(Grafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle, DirectCast(Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor, Color.FromArgb(100, x.R, x.G, x.B))
            End If

            Dim dp As New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea, bh, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)
            Dim dpb As New DesignPattern(Grafica.Linea, DesignPattern.GetDefaultPenSel, Grafica.Linea, Brushes.White, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)

            Dim x1 As Single
            Dim y1 As Single

            ' Model to screen: x grows with ox, while y is subtracted from oy, so model Y points
            ' up.
            x1 = ox + punti(0).X * scala
            y1 = oy - punti(0).Y * scala

            Dim pstr As List(Of D2DPoint)
            Dim st As D2DPolyLine


            ' Outer rectangle, L * scala by H * scala, centred on (x1, y1) before rotation.
            pstr = New List(Of D2DPoint)
            pstr.Add(New D2DPoint(x1 - scala * L / 2.0!, y1 - scala * H / 2.0!, dp))
            pstr.Add(New D2DPoint(x1 + scala * L / 2.0!, y1 - scala * H / 2.0!, dp))
            pstr.Add(New D2DPoint(x1 + scala * L / 2.0!, y1 + scala * H / 2.0!, dp))
            pstr.Add(New D2DPoint(x1 - scala * L / 2.0!, y1 + scala * H / 2.0!, dp))
            st = New D2DPolyLine(pstr, dp)
            st.Closed = True
            mShapes.Add(st)

            Dim rp As New D2DPoint(x1, y1, dp)

            ' One rotation about the centre is shared by both rectangles, so they stay concentric.
            Dim tr As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(angolo, rp.X, rp.Y, Common.nmDesigner2DStatus.dstatRotate, 0)
            If angolo <> 0 Then st.ApplyTransformation(tr)

            '**************************************************************************************
            L = CSng(L - 0.1)
            ' Inner frame 0.1 model units smaller in each size, leaving a 0.05 * scala border on
            ' every side, e.g. 5 units at scala 100.
            H = CSng(H - 0.1)
            pstr = New List(Of D2DPoint)
            pstr.Add(New D2DPoint(x1 - scala * L / 2.0!, y1 - scala * H / 2.0!, dp))
            pstr.Add(New D2DPoint(x1 + scala * L / 2.0!, y1 - scala * H / 2.0!, dp))
            pstr.Add(New D2DPoint(x1 + scala * L / 2.0!, y1 + scala * H / 2.0!, dp))
            pstr.Add(New D2DPoint(x1 - scala * L / 2.0!, y1 + scala * H / 2.0!, dp))
            st = New D2DPolyLine(pstr, dp)
            st.Closed = True
            mShapes.Add(st)
            If angolo <> 0 Then st.ApplyTransformation(tr)
            '=======================================================================================


            If testo <> "" Then
                ' Scrive Testo
                Dim t1 As D2DText

                ' Label centred on the reference point with the centred string format; it is not
                ' pickable and turns with the window.
                t1 = New D2DText(testo, DrawDeformer.GetFontNomi(scala), rp, DrawDeformer.getFsCC(), DesignPattern.GetDefaultPattern)
                t1.Sensibile = False
                mShapes.Add(t1)
                If angolo <> 0 Then
                    Dim tr1 As New Bralerex.XCAD2D.D2D.Entities.RotationFromPoint(angolo, rp.X, rp.Y, Common.nmDesigner2DStatus.dstatRotate, 0)
                    t1.ApplyTransformation(tr1)
                End If
            End If

        End Sub

    End Class
End Namespace
