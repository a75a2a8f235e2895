' Builds the polar sun-path chart by adding shapes to the selected layer of a Designer2D, and
' moves the cursor-following shapes and the zoom that go with it. The chart routine draws, in
' order: the outer circle, 10-degree spokes with labels, two panel-azimuth radii, elevation rings,
' seven day curves, hour curves, and obstacle polygons mapped from their azimuth and elevation
' into polar form. All routines share the pan offsets p_DeltaX/p_DeltaY, the scale p_Scala and the
' centre p_Ox/p_Oy. ZoomTutto resets the pan, works out a box, calls Zoom_Finestra to fit it and
' then redraws. Every routine uses On Error Resume Next, so a failing statement is skipped and the
' next one runs.
Namespace TERMOLOG.Solare

    Partial Public Class ctrCartaSolare
        Inherits System.Windows.Forms.UserControl


        'ROUTINES

#Region "Routines Varie"

        ''' <summary>
        ''' The chart is centred on the client rectangle plus the pan offset, and its radius in
        ''' pixels is pRaggioSunChart * p_Scala. Zenith angle maps linearly to radius, so the zenith
        ''' sits at the centre and the horizon at the rim.
        ''' </summary>
        Public Sub DisegnaSunChart_Radiale(ByVal dove As Bralerex.XCAD2D.D2D.Designer.Designer2D)
            On Error Resume Next

            ' th2/R2 hold the previous point's angle and radius so each new point can be joined to
            ' it. thY/RY keep the January point of an hour line for the December segment.
            Dim X2, Y2, th2, R2, thP, RP, thY, RY As Single
            Dim sStep As Single = 1
            Dim l As drawLinea
            Dim Daymonth As Single
            Dim Hour As Single
            Dim fromEqui As Boolean
            Dim m As Integer
            ' These are day-of-year numbers for the 16th of each labelled month in a non-leap
            ' year: Feb gives 31+16=47, Dec gives 334+16=350. Each curve index m selects its day,
            ' label and colour.
            Dim DaymonthArr(6) As Integer
            Dim col(6) As Color
            Dim Scale As Single = 1
            Dim Lx2 As Single
            Dim Ly2 As Single

            ' r1 starts as the chart radius in pixels. It is turned into pixels per degree for the
            ' rings and obstacles, and back again for clipping.
            Dim r1 As Single = (pRaggioSunChart * p_Scala)
            Dim R3 As Single

            R3 = (pRaggioSunChart * p_Scala)

            Dim ox1 As Single, oy1 As Single

            ' ox1/oy1 is the centre as drawn, including the pan. p_Ox/p_Oy keep the unpanned
            ' centre that showCrossLine adds the offsets back to.
            ox1 = dove.ClientRectangle.Width / 2 + p_DeltaX
            oy1 = dove.ClientRectangle.Height / 2 + p_DeltaY

            p_Ox = dove.ClientRectangle.Width / 2
            p_Oy = dove.ClientRectangle.Height / 2

            Dim Labels(6) As String
            DaymonthArr(0) = 16 : Labels(0) = "Gen"
            DaymonthArr(1) = 47 : Labels(1) = "Feb"
            DaymonthArr(2) = 75 : Labels(2) = "Mar"
            DaymonthArr(3) = 106 : Labels(3) = "Apr"
            DaymonthArr(4) = 136 : Labels(4) = "Mag"
            DaymonthArr(5) = 167 : Labels(5) = "Giu"
            DaymonthArr(6) = 350 : Labels(6) = "Dic"
            col(0) = System.Drawing.Color.Blue
            col(1) = System.Drawing.Color.Orange
            col(2) = System.Drawing.Color.Cyan
            col(3) = System.Drawing.Color.Green
            col(4) = System.Drawing.Color.Gray
            col(5) = System.Drawing.Color.Black
            col(6) = System.Drawing.Color.Red

            'disegna il cerchio esterno

            For thP = 0 To 2 * Math.PI + 0.1 Step Math.PI / 24
                ' The circle is made of chords every π/24, joining the previous angle th2 to thP.
                ' Because th2 starts at 0, the first chord has zero length. The +0.1 on the bound
                ' makes sure the chord ending at 2π, which closes the circle, is drawn.
                l = New drawLinea(ox1 + ((pRaggioSunChart * p_Scala) * Math.Cos(thP)), oy1 + ((pRaggioSunChart * p_Scala) * Math.Sin(thP)), ox1 + ((pRaggioSunChart * p_Scala) * Math.Cos(th2)), oy1 + ((pRaggioSunChart * p_Scala) * Math.Sin(th2)), Color.Gainsboro, 1, True, Drawing2D.DashStyle.Solid)
                l.Passive = True
                th2 = thP
                dove.LayerCollection.SelectedLayer.AddNewShape(l)
            Next

            ' ini is the compass bearing of the current spoke, and fin is the label value. At
            ' thP=0 (screen right) ini=90, so "E" is drawn there, and fin=-90. With y pointing
            ' down, thP=π/2 gives ini=180 ("S") and fin=0. fin runs from -90 up to 180, then wraps
            ' to -170.
            Dim ini As Integer = 90
            Dim fin As Integer = (-90 + 0)
            ' The compass letters are pushed outward past the numeric labels by 12% of the radius.
            Dim DragienQuerciaEtc As Single = 0.12 * (pRaggioSunChart * p_Scala)
            Dim passoAngoloDiv As Single = (2 * Math.PI) / (360 / 10) 'In radianti (ossia ogni 10 gradi)

            ' This is used only as a factor in the text scales, so label size follows
            ' pRaggioSunChart.
            Dim passoZoomRadius As Single = pRaggioSunChart / 5

            ' The step is π/18, so the loop makes 37 passes and the spoke at thP=2π repeats the
            ' east spoke.
            For thP = 0 To (2 * Math.PI + 0.001) Step passoAngoloDiv
                l = New drawLinea(ox1, oy1, ox1 + ((pRaggioSunChart * p_Scala) * Math.Cos(thP)), oy1 + ((pRaggioSunChart * p_Scala) * Math.Sin(thP)), Color.Gainsboro, 1, True, Drawing2D.DashStyle.Dot)
                l.Passive = True
                dove.LayerCollection.SelectedLayer.AddNewShape(l)

                th2 = thP
                Dim OldScale As Single = Scale
                Scale = Scale * 1.025

                Dim strn As String = fin.ToString("N0")
                Dim buono As Boolean = True

                Dim t As New drawTesto
                t.Scala = p_Scala * 1.25 * passoZoomRadius
                X2 = ox1 + ((r1 + 6) * Math.Cos(thP))
                Y2 = oy1 + ((r1 + 6) * Math.Sin(thP))

                If ini = 0 Then
                    t.Crea(X2, Y2, strn, StringAlignment.Center, StringAlignment.Far, 0, False)

                    t.Scala = p_Scala * 2.2 * passoZoomRadius
                    t.Crea(X2, Y2 - DragienQuerciaEtc, "N", StringAlignment.Center, StringAlignment.Near, 0, True)

                ElseIf ini = 180 Then
                    t.Crea(X2, Y2, strn, StringAlignment.Center, StringAlignment.Near, 0, False)

                    t.Scala = p_Scala * 2.2 * passoZoomRadius
                    t.Crea(X2, Y2 + DragienQuerciaEtc, "S", StringAlignment.Center, StringAlignment.Far, 0, True)

                ElseIf (ini >= 270 And ini < 360) OrElse (ini < 270 And ini > 180) Then
                    t.Crea(X2, Y2, strn, StringAlignment.Far, StringAlignment.Center, 0, False)
                    If fin > 120 OrElse fin < -120 Then
                        buono = False
                    End If
                Else
                    t.Crea(X2, Y2, strn, StringAlignment.Near, StringAlignment.Center, 0, False)
                    If fin > 120 OrElse fin < -120 Then
                        buono = False
                    End If
                End If

                If ini = 90 Then
                    t.Scala = p_Scala * 2.2 * passoZoomRadius
                    t.Crea(X2 + DragienQuerciaEtc, Y2, "E", StringAlignment.Near, StringAlignment.Center, 0, True)
                End If

                If ini = 270 Then
                    t.Scala = p_Scala * 2.2 * passoZoomRadius
                    t.Crea(X2 - DragienQuerciaEtc, Y2, "W", StringAlignment.Far, StringAlignment.Center, 0, True)

                End If

                Scale = OldScale
                If buono Then
                    dove.LayerCollection.SelectedLayer.AddNewShape(t)
                End If

                ' This wraps so the label after 180 is -170 and not 190.
                If fin = 180 Then
                    fin = -180
                End If
                fin = fin + 10
                ini = ini + 10
                ' After 350 the bearing restarts at 0, which makes the north spoke take the ini=0
                ' branch.
                If ini >= 360 Then ini = 0
            Next

            ' Subtracting π/2 lines the angle up with the spoke labels. For AzimutPannello=0, the
            ' two radii fall at thP=-π and thP=0 (left and right), at right angles to the downward
            ' "S" spoke.
            Dim azimc As Double = AzimutPannello - 90
            azimc = azimc * ((2 * Math.PI) / 360)
            azimc = azimc - (Math.PI / 2)

            l = New drawLinea(ox1, oy1, ox1 + ((pRaggioSunChart * p_Scala) * Math.Cos(azimc)), oy1 + ((pRaggioSunChart * p_Scala) * Math.Sin(azimc)), Color.Blue, 4, True, Drawing2D.DashStyle.Solid)
            l.Snappabile = True
            l.Passive = True

            dove.LayerCollection.SelectedLayer.AddNewShape(l)

            Dim azimcP As Double = AzimutPannello + 90
            azimcP = azimcP * ((2 * Math.PI) / 360)
            azimcP = azimcP - (Math.PI / 2)

            l = New drawLinea(ox1, oy1, ox1 + ((pRaggioSunChart * p_Scala) * Math.Cos(azimcP)), oy1 + ((pRaggioSunChart * p_Scala) * Math.Sin(azimcP)), Color.Blue, 4, True, Drawing2D.DashStyle.Solid)
            l.Snappabile = True
            l.Passive = True

            dove.LayerCollection.SelectedLayer.AddNewShape(l)

            ' The rings are drawn as 5-degree chords.
            Dim d As Single = 5 * ((2 * Math.PI) / 360)

            ' Multiplying the radius by (2π/360) and dividing by (π/2) gives the radius divided by
            ' 90, which is pixels per degree. A 100-pixel radius gives about 1.11 px per degree.
            r1 = r1 * (2 * Math.PI / 360)

            r1 = r1 / (2 * Math.PI / 4)

            ' There are eight rings, at zenith angles 10 to 80. Each is labelled 90−azI, the
            ' elevation, next to a short tick on the upward vertical axis.
            For azI As Single = 10 To 89 Step 10
                Dim o As New drawTesto
                o.Scala = p_Scala * 1.25 * passoZoomRadius
                o.Crea(ox1 + 5, oy1 - (r1 * azI), (90 - azI).ToString("0"), StringAlignment.Near, StringAlignment.Far, 0, False)
                dove.LayerCollection.SelectedLayer.AddNewShape(o)

                l = New drawLinea(ox1, oy1 - (r1 * azI), ox1 + 4, oy1 - (r1 * azI), Color.Gainsboro, 1, True, Drawing2D.DashStyle.Solid)
                l.Passive = True
                dove.LayerCollection.SelectedLayer.AddNewShape(l)

                For theta As Single = 0 To (2 * Math.PI) Step d
                    l = New drawLinea(ox1 + ((r1 * azI) * Math.Cos(theta)), oy1 + ((r1 * azI) * Math.Sin(theta)), ox1 + ((r1 * azI) * Math.Cos(theta + d)), oy1 + ((r1 * azI) * Math.Sin(theta + d)), Color.Gainsboro, 1, True, Drawing2D.DashStyle.Dot)
                    l.Passive = True
                    dove.LayerCollection.SelectedLayer.AddNewShape(l)
                Next

            Next

            ' r1 is restored to the pixel radius for the clipping circle. R3 becomes pixels per
            ' radian of zenith angle.
            r1 = r1 / (2 * Math.PI / 360)
            r1 = r1 * (2 * Math.PI / 4)

            R3 = R3 / (2 * Math.PI / 4)

            Dim maxy As Single = r1
            ' Segments are clipped against this circle, which has the chart radius, so anything at
            ' or beyond the rim is not drawn past it.
            Dim origin = New WW.Math.Geometry.Circle2D(ox1, oy1, maxy)

            ' Each of the seven day curves samples hours 3 to 21 in quarter-hour steps, which is
            ' 73 points. fromEqui marks the first point so that no segment is made from stale
            ' th2/R2 values.
            For m = 0 To 6 Step 1
                fromEqui = True
                For Hour = 3 To 21 Step 0.25

                    'trova i punti
                    thP = Sole.Alfa(DaymonthArr(m), Hour) + ((Math.PI * 2) / 4)
                    ' RP is (π/2 − Sole.Beta)·R3, so Beta=0 lands on the rim and Beta=π/2 at the
                    ' centre. The angle is shifted by π/2 to match the azimuth radii.
                    RP = ((Math.PI * 2) / 4) - Sole.Beta(DaymonthArr(m), Hour)
                    RP = RP * R3

                    If fromEqui = False Then
                        ' When the radius changes sign between two points, the segment is
                        ' interpolated linearly in (θ, R) so that the end with the negative radius
                        ' moves to R=0. For example, R2=-10, RP=30, th2=1, thP=2 gives a slope of
                        ' 40, so th2 becomes 1.25 and R2 becomes 0.
                        Scale = (RP - R2) / (thP - th2)
                        If (R2 < 0 And RP > 0) Then
                            th2 = th2 - (R2 / Scale)
                            R2 = 0
                        ElseIf (R2 > 0 And RP < 0) Then
                            thP = thP - (RP / Scale)
                            RP = 0

                        End If
                    End If


                    If fromEqui = False Then


                        Dim Lx As Single = ox1 + (RP * Math.Cos(thP))
                        Dim Ly As Single = oy1 + (RP * Math.Sin(thP))
                        Lx2 = ox1 + (R2 * Math.Cos(th2))
                        Ly2 = oy1 + (R2 * Math.Sin(th2))


                        ' If both ends are at or outside the rim, nothing is drawn. If only one
                        ' is, that end is replaced by the first intersection with the rim, and if
                        ' no intersection is found the segment is dropped. If both ends are
                        ' inside, the whole segment is drawn.
                        If RP >= maxy And R2 >= maxy Then

                        ElseIf (RP >= maxy Or R2 >= maxy) Then

                            Dim myLin As New WW.Math.Geometry.Segment2D(Lx, Ly, Lx2, Ly2)
                            Dim myIntersections As WW.Math.Point2D() = origin.GetIntersections(myLin)

                            If myIntersections.Length > 0 Then

                                If RP >= maxy Then
                                    Lx = myIntersections(0).X
                                    Ly = myIntersections(0).Y
                                Else
                                    Lx2 = myIntersections(0).X
                                    Ly2 = myIntersections(0).Y
                                End If
                                l = New drawLinea(Lx, Ly, Lx2, Ly2, col(m), 2, True, Drawing2D.DashStyle.Solid)
                                l.Passive = True
                                dove.LayerCollection.SelectedLayer.AddNewShape(l)
                            End If
                        Else

                            l = New drawLinea(Lx, Ly, Lx2, Ly2, col(m), 2, True, Drawing2D.DashStyle.Solid)
                            l.Passive = True
                            dove.LayerCollection.SelectedLayer.AddNewShape(l)

                        End If

                    End If

                    ' The quarter-hour steps from 3 hit 12 exactly. The larger of the two radii
                    ' there is stored in Daymonth and used as the label's distance straight below
                    ' the centre.
                    If Math.Abs(Hour - 12) < 0.1 Then
                        Daymonth = Math.Max(RP, R2)
                    End If

                    th2 = thP
                    R2 = RP

                    fromEqui = False
                Next

                'di post
                Dim t As New drawTesto
                t.Scala = p_Scala * passoZoomRadius
                ' The January label is placed above its anchor point; the labels for the other
                ' dates go below theirs.
                If m = 0 Then
                    t.Crea(ox1, oy1 + Daymonth, "16 " & Labels(m), StringAlignment.Center, StringAlignment.Far, 0, False)
                Else
                    t.Crea(ox1, oy1 + Daymonth, "16 " & Labels(m), StringAlignment.Center, StringAlignment.Near, 0, False)
                End If
                dove.LayerCollection.SelectedLayer.AddNewShape(t)
                t.Snappabile = False
                t.Passive = True

            Next

            'ORE
            For Hour = 5 To 19 Step 1
                fromEqui = True
                Dim maxx, maxyOra As Single
                For m = 0 To 6
                    If m = 6 Then
                        th2 = thY
                        R2 = RY
                    End If

                    'trova i punti
                    thP = Sole.Alfa(DaymonthArr(m), Hour) + ((Math.PI * 2) / 4)
                    ' This is the same polar mapping and zero-crossing interpolation as in the day
                    ' curves.
                    RP = ((Math.PI * 2) / 4) - Sole.Beta(DaymonthArr(m), Hour)
                    RP = RP * R3

                    If fromEqui = False Then
                        Scale = (RP - R2) / (thP - th2)
                        If (R2 < 0 And RP > 0) Then
                            th2 = th2 - (R2 / Scale)
                            R2 = 0
                        ElseIf (R2 > 0 And RP < 0) Then
                            thP = thP - (RP / Scale)
                            RP = 0

                        End If
                    End If


                    Dim Lx As Single = ox1 + (RP * Math.Cos(thP))
                    Dim Ly As Single = oy1 + (RP * Math.Sin(thP))
                    Lx2 = ox1 + (R2 * Math.Cos(th2))
                    Ly2 = oy1 + (R2 * Math.Sin(th2))


                    ' And binds tighter than Or, so any first point (fromEqui) falls into the
                    ' empty branch and draws nothing. Otherwise the same rim clipping as in the
                    ' day curves applies.
                    If RP >= maxy And R2 >= maxy Or fromEqui Then

                    ElseIf (RP >= maxy Or R2 >= maxy Or fromEqui) Then

                        Dim myLin As New WW.Math.Geometry.Segment2D(Lx, Ly, Lx2, Ly2)
                        Dim myIntersections As WW.Math.Point2D() = origin.GetIntersections(myLin)

                        If myIntersections.Length > 0 Then

                            If RP >= maxy Then
                                Lx = myIntersections(0).X
                                Ly = myIntersections(0).Y
                            Else
                                Lx2 = myIntersections(0).X
                                Ly2 = myIntersections(0).Y
                            End If
                            l = New drawLinea(Lx, Ly, Lx2, Ly2, col(m), 2, True, Drawing2D.DashStyle.Solid)
                            l.Passive = True
                            dove.LayerCollection.SelectedLayer.AddNewShape(l)
                        End If

                        ' The last drawn end of the hour line is remembered as the anchor for its
                        ' label.
                        maxx = Lx
                        maxyOra = Ly

                    Else


                        l = New drawLinea(Lx, Ly, Lx2, Ly2, col(m), 2, True, Drawing2D.DashStyle.Solid)
                        l.Passive = True
                        dove.LayerCollection.SelectedLayer.AddNewShape(l)

                        maxx = Lx
                        maxyOra = Ly

                    End If

                    th2 = thP
                    R2 = RP
                    fromEqui = False

                    ' This saves the January point so the December point (m=6) can be joined to
                    ' it.
                    If m = 0 Then
                        thY = th2
                        RY = R2

                    End If

                    ' The label is placed at the June end. Its text is 24 − Hour, so Hour 9 gives
                    ' "h 15". The anchor is centred at 12 and aligned Near or Far on either side.
                    If m = 5 Then
                        Dim t As New drawTesto
                        t.Scala = p_Scala * 1.25 * passoZoomRadius
                        If Hour = 12 Then
                            t.Crea(maxx, maxyOra, "h " & 24 - Hour, StringAlignment.Center, StringAlignment.Far, 0, False)
                        ElseIf Hour < 12 Then
                            t.Crea(maxx, maxyOra, "h " & 24 - Hour, StringAlignment.Near, StringAlignment.Far, 0, False)
                        Else
                            t.Crea(maxx, maxyOra, "h " & 24 - Hour, StringAlignment.Far, StringAlignment.Far, 0, False)
                        End If
                        dove.LayerCollection.SelectedLayer.AddNewShape(t)
                        t.Snappabile = False
                        t.Passive = True

                    End If

                Next


            Next

            ' R3 goes back to the pixel radius, and r1 goes back to pixels per degree for the
            ' obstacle mapping.
            R3 = R3 * (2 * Math.PI / 4)

            r1 = r1 * (2 * Math.PI / 360)

            r1 = r1 / (2 * Math.PI / 4)

            For Each o As TERMOLOG.Archivi.Solare.clOstacolo In Ostacoli.Ostacoli
                ' Opacità is a percentage scaled to 0 to 255 alpha. At 50, 127.5 rounds to 128
                ' when converted to Integer.
                Dim colorF As Color = Color.FromArgb(255 * o.Opacità / 100, o.ColoreSfondo.R, o.ColoreSfondo.G, o.ColoreSfondo.B)

                o.PoligonoCircolare = New Archivi.Geometria.Poligono
                ' A copy of the first vertex is appended so the edge loop also covers the closing
                ' edge. It is removed again after the loop, which leaves o.Poligono as it was.
                o.Poligono.Add(o.Poligono.Item(0).Clone)
                Dim dr As drawPoligono
                Dim t As Integer
                For t = 0 To o.Poligono.Count - 2
                    ' X is taken as azimuth in degrees, turned to radians and shifted by π/2 like
                    ' the sun points. Y+45 is taken as degrees above the horizon, so Y=-45 lands
                    ' on the rim and Y=45 at the centre.
                    Dim Oxx As Single = ((o.Poligono.Item(t).X * Math.PI) / 180) + Math.PI / 2
                    Dim Oxx2 As Single
                    Dim Oyy11 As Single, Oyy21 As Single
                    Dim Xn As Single, Yn As Single
                    Dim rY2 As Single

                    Oyy11 = 90 - (o.Poligono.Item(t).Y + 45)
                    Oyy21 = 90 - (o.Poligono.Item(t + 1).Y + 45)

                    ' An edge with equal X is a radial segment and needs only its two ends. Any
                    ' other edge is split into 30 steps, each interpolating angle and radius
                    ' linearly, so it follows the polar curve.
                    If Math.Abs(o.Poligono.Item(t).X - o.Poligono.Item(t + 1).X) < 0.001 Then

                        o.PoligonoCircolare.Add(New Archivi.Geometria.Punto(ox1 + (r1 * Oyy11) * Math.Cos(Oxx), oy1 + (r1 * Oyy11) * Math.Sin(Oxx)))
                        o.PoligonoCircolare.Add(New Archivi.Geometria.Punto(ox1 + (r1 * Oyy21) * Math.Cos(Oxx), oy1 + (r1 * Oyy21) * Math.Sin(Oxx)))

                    Else

                        X2 = ox1 + (r1 * Oyy11) * Math.Cos(Oxx)
                        Y2 = oy1 + (r1 * Oyy11) * Math.Sin(Oxx)

                        ' The sign is reversed because the radius term 90−(Y+45) falls as Y rises.
                        rY2 = -(o.Poligono.Item(t + 1).Y - o.Poligono.Item(t).Y) / 30
                        Oxx2 = ((o.Poligono.Item(t + 1).X - o.Poligono.Item(t).X) * Math.PI) / 180
                        Oxx2 = Oxx2 / 30

                        Dim n As Integer
                        For n = 1 To 30
                            Xn = ox1 + ((r1 * (Oyy11 + rY2)) * Math.Cos(Oxx + Oxx2))
                            Yn = oy1 + ((r1 * (Oyy11 + rY2)) * Math.Sin(Oxx + Oxx2))

                            ' Each step adds both its start and end point, so PoligonoCircolare
                            ' holds consecutive duplicate points.
                            o.PoligonoCircolare.Add(New Archivi.Geometria.Punto(X2, Y2))
                            o.PoligonoCircolare.Add(New Archivi.Geometria.Punto(Xn, Yn))

                            X2 = Xn
                            Y2 = Yn
                            Oxx = Oxx + Oxx2
                            Oyy11 = Oyy11 + rY2
                        Next

                    End If

                Next

                o.Poligono.RemoveAt(o.Poligono.Count - 1)

                dr = New drawPoligono
                dr.Disegna(0, 0, 1, -1, o.PoligonoCircolare, o.Colore, colorF, IIf(o.MostraTesto, o.Descrizione, ""), o.Spessore, Drawing2D.DashStyle.Solid, StringAlignment.Center, StringAlignment.Center, 1, 1)

                ' The obstacle is non-passive only when drawing on D2DF and not in one of the
                ' three obstacle-insertion modes. The Id "OST|index" ties the shape back to its
                ' position in Ostacoli.Ostacoli.
                dr.Passive = Not (dove Is D2DF) Or Modo = E_STATI.E_INSERTOSTACOLO Or Modo = E_STATI.E_INSERTOSTACOLO_RETTANGOLO Or Modo = E_STATI.E_INSERTOSTACOLO_EDIFICIO
                dr.Id = "OST|" & Ostacoli.Ostacoli.IndexOf(o).ToString
                dr.mViewIconDelete = True
                dr.mViewiconProperty = True
                dove.LayerCollection.SelectedLayer.AddNewShape(dr)

            Next

        End Sub

        ''' <summary>
        ''' This moves the first text of p_TestoPos to the cursor and replaces its content.
        ''' </summary>
        Private Sub showMousePos(ByVal x As Single, ByVal y As Single, ByVal Testo As String)
            On Error Resume Next

            p_TestoPos.BaseShapes.Texts.Item(0).DrawPoint.X = x
            p_TestoPos.BaseShapes.Texts.Item(0).DrawPoint.Y = y
            p_TestoPos.BaseShapes.Texts.Item(0).Text = Testo

        End Sub

        Private Sub showCrossLine(ByVal x As Single, ByVal y As Single)
            On Error Resume Next

            If Modo = E_STATI.E_INSERTOSTACOLO_EDIFICIO Then
                p_TestoPos.BaseShapes.Lines(1).LeftPoint.X = D2DF.PaperWidth / 2 + p_DeltaX
                p_TestoPos.BaseShapes.Lines(1).LeftPoint.Y = D2DF.PaperHeight / 2 + p_DeltaY
                p_TestoPos.BaseShapes.Lines(1).RightPoint.X = x
                p_TestoPos.BaseShapes.Lines(1).RightPoint.Y = y

                If Not (p_Poligono Is Nothing) Then
                    If p_Poligono.Count > 1 Then
                        p_TestoPos.BaseShapes.Lines(2).LeftPoint.X = ((p_Scala * p_Poligono.Item(1).X) + D2DF.PaperWidth / 2 + p_DeltaX)
                        p_TestoPos.BaseShapes.Lines(2).LeftPoint.Y = ((-p_Scala * p_Poligono.Item(1).Y) + D2DF.PaperHeight / 2 + p_DeltaY)
                        p_TestoPos.BaseShapes.Lines(2).RightPoint.X = D2DF.PaperWidth / 2 + p_DeltaX
                        p_TestoPos.BaseShapes.Lines(2).RightPoint.Y = D2DF.PaperHeight / 2 + p_DeltaY
                    End If

                End If

                D2DF.CursoreCorrente = Cursors.Cross
                Exit Sub
            End If

            p_TestoPos.BaseShapes.Lines.Item(1).LeftPoint.X = x
            p_TestoPos.BaseShapes.Lines.Item(1).RightPoint.X = x
            p_TestoPos.BaseShapes.Lines.Item(1).LeftPoint.Y = y
            p_TestoPos.BaseShapes.Lines.Item(1).RightPoint.Y = p_Oy + p_DeltaY + (45 * (p_Scala * p_Scalay))
            p_TestoPos.BaseShapes.Lines.Item(2).LeftPoint.Y = y
            p_TestoPos.BaseShapes.Lines.Item(2).RightPoint.Y = y
            p_TestoPos.BaseShapes.Lines.Item(2).LeftPoint.X = x
            p_TestoPos.BaseShapes.Lines.Item(2).RightPoint.X = p_Ox + p_DeltaX
            D2DF.CursoreCorrente = Cursors.Cross

            If Modo = E_STATI.E_INSERTOSTACOLO_RETTANGOLO _
            OrElse Modo = E_STATI.E_INSERTOSTACOLO_EDIFICIO Then
                If p_Poligono Is Nothing OrElse p_Poligono.Count = 0 Then
                    Dim Y1
                    Dim Daz As Single
                    Dim X1 As Single
                    Dim l1 As Single

                    ' Y is snapped to the nearest multiple of p_gridy. For example, 12.3 with a
                    ' grid of 5 gives CInt(2.46)=2, which becomes 10. Azimuth is floored to tens,
                    ' so -15 becomes -20.
                    Y1 = (y - p_Oy - p_DeltaY) / (p_Scala * p_Scalay)
                    Y1 = CInt(Y1 / p_gridy) * p_gridy
                    Daz = ((x - p_Ox - p_DeltaX) / p_Scala)
                    l1 = (((45 - Y1) * p_Scala) * p_Scalay)
                    Daz = Int(Daz / 10) * 10
                    X1 = p_Ox + p_DeltaX + (Daz * p_Scala)
                    ' The preview spans a 10-degree column from Y1 to the baseline. The first two
                    ' arguments are its midpoint, which is why 5·p_Scala and l1/2 are added.
                    p_TestoPos.BaseShapes.Rectangles.Item(0).SetPos(X1 + (5 * p_Scala), p_Oy + p_DeltaY + ((45 * p_Scala * p_Scalay) - (l1 / 2)), 10 * (p_Scala), (l1))

                Else
                    Dim Y1
                    Dim Daz, Daz2 As Single
                    Dim X11 As Single
                    Dim l1 As Single

                    Y1 = (y - p_Oy - p_DeltaY) / (p_Scala * p_Scalay)
                    Y1 = CInt(Y1 / p_gridy) * p_gridy
                    Daz = ((x - p_Ox - p_DeltaX) / p_Scala)
                    ' The width runs from vertex 1's X to the cursor, and the horizontal midpoint
                    ' lies between the cursor and vertex 0.
                    Daz2 = p_Poligono.Item(1).X - Daz
                    l1 = (((45 - Y1) * p_Scala) * p_Scalay)
                    Daz = p_Ox + p_DeltaX + (Daz * p_Scala)
                    X11 = p_Ox + p_DeltaX + (p_Poligono.Item(0).X * p_Scala)
                    p_TestoPos.BaseShapes.Rectangles.Item(0).SetPos((Daz + X11) / 2, p_Oy + p_DeltaY + ((45 * p_Scala * p_Scalay) - (l1 / 2)), Daz2 * (p_Scala), (l1))
                End If
            Else
                ' Outside the rectangle modes, the preview is shrunk to a 1×1 box at the origin.
                p_TestoPos.BaseShapes.Rectangles.Item(0).SetPos(0, 0, 1, 1)
            End If

        End Sub

        Private Sub Zoom_Finestra(ByVal dove As Bralerex.XCAD2D.D2D.Designer.Designer2D, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            On Error Resume Next

            Dim s1, s2, l As Single
            Dim X, Y As Single

            ' The ratio of paper size to window size is computed on each axis, and the smaller one
            ' is used so the whole window fits. Paper 800×600 with a 200×300 window gives 4 and 2,
            ' so p_Scala doubles. A zero width makes s1 infinite, so s2 is chosen.
            s1 = dove.PaperWidth / Math.Abs(x2 - x1)
            s2 = dove.PaperHeight / Math.Abs(y2 - y1)
            l = dove.PaperWidth / 2
            Dim he As Single = dove.PaperHeight / 2


            ' The window centre is converted to model units with the old scale before p_Scala
            ' changes. The offsets are then set so that this centre lands at the paper centre.
            X = ((((x1 + x2) / 2) - l - p_DeltaX) / p_Scala)
            Y = ((((y1 + y2) / 2) - he - p_DeltaY) / (p_Scala * p_Scalay))

            If s1 < s2 Then
                p_Scala *= s1
            Else
                p_Scala *= s2
            End If

            p_DeltaX = -(X * p_Scala)
            p_DeltaY = -(Y * (p_Scala * p_Scalay))

        End Sub

        Public Sub ZoomTutto()
            On Error Resume Next


            p_DeltaX = 0
            p_DeltaY = 0

            ' Circular mode starts from a scale of PaperHeight/50. Other modes fit the sheet width
            ' p_LFoglio at 80% of the default paper width.
            If pCircolare Then
                p_Scala = D2DF.PaperHeight / 50

                '===== BOX dei Dati ===================================
                Dim l, t As Single
                l = D2DF.PaperWidth / 2
                t = D2DF.PaperHeight / 2

                Dim R As RectangleF
                R = New RectangleF(-pRaggioSunChart, -pRaggioSunChart, pRaggioSunChart * 2, pRaggioSunChart * 2)

                'incapsula lo zoom del 10%
                R.Inflate(R.Width * 0.1, R.Height * 0.1)

                Dim RectOstacoli As RectangleF = DXF_Ingombro()

                'Incapsulo il valore degli ostacoli
                RectOstacoli.Inflate(RectOstacoli.Width * 0.05, RectOstacoli.Height * 0.05)

                'ingombro sys + il disegno stesso
                Dim xL As Single = (l + p_DeltaX) + (IIf(R.Left < RectOstacoli.Left, R.Left, RectOstacoli.Left) * p_Scala)
                Dim yT As Single = (t + p_DeltaY) + (IIf(R.Top < RectOstacoli.Top, R.Top, RectOstacoli.Top) * p_Scala)

                Dim xR As Single = (l + p_DeltaX) + (IIf(R.Right > RectOstacoli.Right, R.Right, RectOstacoli.Right) * p_Scala)
                Dim yB As Single = (t + p_DeltaY) + (IIf(R.Bottom > RectOstacoli.Bottom, R.Bottom, RectOstacoli.Bottom) * p_Scala)

                Zoom_Finestra(D2DF, xL, yT, xR, yB)

            Else
                p_Scala = mDefaultConfiguration.PaperWidth / p_LFoglio
                p_Scala *= 0.8
            End If

            ' The whole chart is redrawn on D2DF with the new scale and offsets.
            Disegna(D2DF)

        End Sub

#End Region

    End Class

End Namespace
