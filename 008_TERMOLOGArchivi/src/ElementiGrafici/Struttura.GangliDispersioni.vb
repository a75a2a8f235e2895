' Geometric helpers for a dispersion element drawn in plan. The CreaGangli variants place two
' probe points on either side of the wall. CreaPuntoEsterno stores them as PuntoEsterno and
' PuntoInterno, which isLEsterna and, for non-window types, PuntoEsternoMuro then read, so it must
' run first. SegmentoUscente casts a long segment outward from that point, and
' IntersecaPoligonoMuro and IntersecaPoligono measure where a segment enters a polygon, how far
' from its start and how long a chord it cuts. The remaining functions build wall polygons (whole,
' or split into two halves of equal area) and classify the element by Tipo and Verso.
Imports System.Xml.Serialization
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi.ElementiGrafici.Primitiva
Imports Kaliko.ImageLibrary
Imports RensaTra
Imports TERMOLOG.Archivi.ShapeFile

Namespace ElementiGrafici
    Partial Public Class Struttura
        Implements ICloneable

#Region "Procedure"

        ''' <summary>
        ''' Places two probe points near the far end of the wall. The point from GetBaricentroParete
        ''' is moved along the wall direction to 1 cm short of half the length, then offset on both
        ''' sides along the wall normal. The outputs are returned through the ByRef arguments.
        ''' </summary>
        Public Sub CreaGangli4(ByRef p1 As Point2D, ByRef p2 As Point2D, ByVal deltaInMetri As Single,
ByRef w1 As Vector2D, ByRef w2 As Vector2D)

            ' A failing step is skipped and the following lines still run, instead of leaving the
            ' sub as the sibling variants do.
            On Error Resume Next

            Dim bari As Point2D = GetBaricentroParete()
            Dim dx, dy As Single

            ' Example: with direction (1,0) and Lunghezza 4, the base point moves by 2 - 0.01 =
            ' 1.99 along X and by 0 along Y.
            bari.X += (Grafica.Lunghezza() / 2 - 1 / 100) * Versore_Dx()
            bari.Y += (Grafica.Lunghezza() / 2 - 1 / 100) * Versore_Dy()
            ' (dy, dx) equals (Vy, -Vx), which is perpendicular to the wall direction (Vx, Vy), so
            ' p1 and p2 sit on opposite sides of the wall at the same distance.
            dx = -Versore_Dx() 'gambetta x
            dy = Versore_Dy() 'gambetta y
            ' Half the thickness is added so the probes clear the wall faces by deltaInMetri.
            ' Example: delta 0.001 and Spessore 0.3 give 0.151, so with direction (1,0) p1 is
            ' 0.151 below the base point and p2 is 0.151 above it.
            deltaInMetri = deltaInMetri + Spessore / 2
            'gambetta x, gambetta y, delta
            p1 = New Point2D(bari.x + dy * deltaInMetri, bari.y + dx * deltaInMetri)
            p2 = New Point2D(bari.x - dy * deltaInMetri, bari.y - dx * deltaInMetri)

            ' w1 and w2 are the unit normals pointing from the base point to p1 and to p2.
            w1 = New Vector2D(dy, dx)
            w2 = New Vector2D(-dy, -dx)

        End Sub

        ''' <summary>
        ''' Same as CreaGangli4, but the base point moves backward by half the length less 1 cm,
        ''' near the other end. On error it exits, leaving the outputs as far as they were assigned.
        ''' </summary>
        Public Sub CreaGangli5(ByRef p1 As Point2D, ByRef p2 As Point2D, ByVal deltaInMetri As Single,
ByRef w1 As Vector2D, ByRef w2 As Vector2D)
            On Error GoTo Errore5

            Dim bari As Point2D = GetBaricentroParete()
            Dim dx, dy As Single

            bari.X += -(Grafica.Lunghezza() / 2 - 1 / 100) * Versore_Dx()
            bari.Y += -(Grafica.Lunghezza() / 2 - 1 / 100) * Versore_Dy()
            dx = -Versore_Dx() 'gambetta x
            dy = Versore_Dy() 'gambetta y
            deltaInMetri = deltaInMetri + Spessore / 2
            'gambetta x, gambetta y, delta
            p1 = New Point2D(bari.x + dy * deltaInMetri, bari.y + dx * deltaInMetri)
            p2 = New Point2D(bari.x - dy * deltaInMetri, bari.y - dx * deltaInMetri)

            w1 = New Vector2D(dy, dx)
            w2 = New Vector2D(-dy, -dx)

            Exit Sub
Errore5:
            Exit Sub

        End Sub

        ''' <summary>
        ''' Same probe construction, with the base point moved forward by a third of the wall length
        ''' instead of near the end.
        ''' </summary>
        Public Sub CreaGangli3(ByRef p1 As Point2D, ByRef p2 As Point2D, ByVal deltaInMetri As Single,
        ByRef w1 As Vector2D, ByRef w2 As Vector2D)

            On Error GoTo Errore6

            Dim bari As Point2D = GetBaricentroParete()
            Dim dx, dy As Single

            bari.X += Grafica.Lunghezza() / 3 * Versore_Dx()
            bari.Y += Grafica.Lunghezza() / 3 * Versore_Dy()
            dx = -Versore_Dx() 'gambetta x
            dy = Versore_Dy() 'gambetta y
            deltaInMetri = deltaInMetri + Spessore / 2
            'gambetta x, gambetta y, delta
            p1 = New Point2D(bari.x + dy * deltaInMetri, bari.y + dx * deltaInMetri)
            p2 = New Point2D(bari.x - dy * deltaInMetri, bari.y - dx * deltaInMetri)

            w1 = New Vector2D(dy, dx)
            w2 = New Vector2D(-dy, -dx)


            Exit Sub
Errore6:
            Exit Sub

        End Sub

        ''' <summary>
        ''' Same probe construction, with the base point moved backward by a third of the wall
        ''' length.
        ''' </summary>
        Public Sub CreaGangli2(ByRef p1 As Point2D, ByRef p2 As Point2D, ByVal deltaInMetri As Single,
ByRef w1 As Vector2D, ByRef w2 As Vector2D)

            On Error GoTo Errore7

            Dim bari As Point2D = GetBaricentroParete()
            Dim dx, dy As Single

            bari.X += -(Grafica.Lunghezza / 3) * Versore_Dx()
            bari.Y += -(Grafica.Lunghezza / 3) * Versore_Dy()
            dx = -Versore_Dx() 'gambetta x
            dy = Versore_Dy() 'gambetta y
            deltaInMetri = deltaInMetri + Spessore / 2
            'gambetta x, gambetta y, delta
            p1 = New Point2D(bari.x + dy * deltaInMetri, bari.y + dx * deltaInMetri)
            p2 = New Point2D(bari.x - dy * deltaInMetri, bari.y - dx * deltaInMetri)

            w1 = New Vector2D(dy, dx)
            w2 = New Vector2D(-dy, -dx)

            Exit Sub
Errore7:

            Exit Sub

        End Sub

        ' assegna a  property PuntoEsterno E PuntoInterno 
        Public Sub CreaPuntoEsterno(ByVal isp1 As Boolean)
            On Error GoTo Errore8
            Dim p1 As Point2D
            Dim p2 As Point2D
            Dim w1 As New Vector2D
            Dim w2 As New Vector2D
            ' The probes end up 1 mm plus half the thickness from the base point, just outside
            ' each face.
            Const deltapicolo As Single = 1 / 1000 ' distanza in metri
            ' generazione dei gangli quale determina esterno o interno
            CreaGangli(p1, p2, deltapicolo, w1, w2)
            ' isp1 False takes p1 as the exterior side; True swaps the roles so p2 is exterior.
            If isp1 = False Then

                PuntoEsterno = New Drawing.PointF(p1.x, p1.y)
                PuntoInterno = New Drawing.PointF(p2.x, p2.y)
            Else
                PuntoEsterno = New Drawing.PointF(p2.x, p2.y)
                PuntoInterno = New Drawing.PointF(p1.x, p1.y)
            End If
            Exit Sub
Errore8:
            Exit Sub
        End Sub

        ' determina il punto esterno in base al verso
        Public Function isLEsterna() As Boolean
            ' Compares which side of the base segment Punti(0)-Punti(1) each stored probe lies on.
            ' It needs CreaPuntoEsterno to have set PuntoEsterno and PuntoInterno, and it needs at
            ' least two points. With only one point the index fails and the error path runs.
            On Error GoTo Errore9
            'se a dext perimetro che va antiorario
            'quindi se guardo il triangolo e y interno ok
            'se y esterno allora sbagliao
            'se eh lo stesso lemento per convenzione considero esterno
            If Grafica.Punti.Count > 0 Then
                Dim areaEsterna As Single
                ' This is twice the signed area of the triangle Punti(0), probe, Punti(1).
                ' Example: P0 (0,0), P1 (4,0), exterior probe (2,-0.15) gives 0.6, and the
                ' interior probe (2,0.15) gives -0.6.
                areaEsterna = Grafica.Punti(0).X * PuntoEsterno.Y + PuntoEsterno.X * Grafica.Punti(1).Y + Grafica.Punti(1).X * Grafica.Punti(0).Y - Grafica.Punti(1).X * PuntoEsterno.Y - PuntoEsterno.X * Grafica.Punti(0).Y - Grafica.Punti(0).X * Grafica.Punti(1).Y
                Dim areaInterna As Single
                areaInterna = Grafica.Punti(0).X * PuntoInterno.Y + PuntoInterno.X * Grafica.Punti(1).Y + Grafica.Punti(1).X * Grafica.Punti(0).Y - Grafica.Punti(1).X * PuntoInterno.Y - PuntoInterno.X * Grafica.Punti(0).Y - Grafica.Punti(0).X * Grafica.Punti(1).Y
                ' controlla se punto esterno è piu esterno 
                If (areaInterna < areaEsterna) Then
                    ' In that example the interior area -0.6 is smaller, so the result is False.
                    ' True comes when the exterior value is not greater, which includes equal
                    ' values.
                    Return False
                Else
                    Return True
                End If
            Else
                ' An empty point list counts as not exterior.
                Return False
            End If

' This is reached only through an error. It shows the message and returns the default, False.
Errore9:
            MsgBox("errore 1198-E")
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the four corners from GetVertex3 as a polygon rounded to millimetres and
        ''' oriented so its area is not negative. On error it shows a message and returns Nothing.
        ''' </summary>
        Public Function GetMuroComePoligono() As Polygon2D
            On Error GoTo Errore11
            Dim p1muro As New Point2D
            Dim p2muro As New Point2D
            Dim p3muro As New Point2D
            Dim p4muro As New Point2D

            GetVertex3(p1muro, p2muro, p3muro, p4muro)

            Dim pMuro As New Polygon2D
            ' Rounding to 3 decimals keeps corners that differ only by float noise identical.
            p1muro.X = Math.Round(p1muro.X, 3)

            p1muro.Y = Math.Round(p1muro.Y, 3)

            p2muro.X = Math.Round(p2muro.X, 3)

            p2muro.Y = Math.Round(p2muro.Y, 3)

            p3muro.X = Math.Round(p3muro.X, 3)

            p3muro.Y = Math.Round(p3muro.Y, 3)

            p4muro.X = Math.Round(p4muro.X, 3)

            p4muro.Y = Math.Round(p4muro.Y, 3)

            pMuro.Add(p1muro)
            pMuro.Add(p2muro)
            pMuro.Add(p3muro)
            pMuro.Add(p4muro)
            ' Reversing a polygon with negative area gives every caller the same winding.
            If pMuro.GetArea < 0 Then
                pMuro.Reverse()
            End If
            Return pMuro

Errore11:
            MsgBox("errore 1198-F")
            Return Nothing
        End Function

        ''' <summary>
        ''' Splits the wall quadrilateral into two parts of near-equal area by bisection. It cuts
        ''' across the p2-p3 and p1-p4 edges at fraction isol. It returns the part whose centroid
        ''' was nearer BaricentroLocale at the first cut. On error it shows a message and returns
        ''' Nothing.
        ''' </summary>
        Public Function GetMetàMuroComePoligono(ByVal BaricentroLocale As Point2D) As Polygon2D
            On Error GoTo Errore12


            Dim p1muro As New Point2D
            Dim p2muro As New Point2D
            Dim p3muro As New Point2D
            Dim p4muro As New Point2D
            Dim p3middle As Point2D
            Dim p4middle As Point2D
            ' L'ISOLAMENTO è PER LO STESSO TIPO DI ISOLAMENTO SU ENTRAMBE LE PARETI DI UNO STESSO COMPONENTE

            Dim isol As Double = 0.5
            'quello che faccio è cominciare dalla coppia di punti 
            'p2-p4' calcolerò l'area del poligono corrispondente divisa da quella dle poligono della muratura//
            'p1 - p2 - p4 - p3 avvicinandomi poi con un numero di cicli dipeendente dalla previsione grafica all'ottenimento
            GetVertex3(p1muro, p2muro, p3muro, p4muro)


            ' The corners are rounded as in GetMuroComePoligono, so both methods start from the
            ' same vertices.
            p1muro.X = Math.Round(p1muro.X, 3)
            p1muro.Y = Math.Round(p1muro.Y, 3)
            p2muro.X = Math.Round(p2muro.X, 3)
            p2muro.Y = Math.Round(p2muro.Y, 3)
            p3muro.X = Math.Round(p3muro.X, 3)
            p3muro.Y = Math.Round(p3muro.Y, 3)
            p4muro.X = Math.Round(p4muro.X, 3)
            p4muro.Y = Math.Round(p4muro.Y, 3)
            Dim aa As Single
            Dim bb As Single
            Dim IsVoltata As Boolean
            Dim IsMetàMuroPoligono As Boolean

            Dim PolyMetàMuro As Polygon2D

            Dim PolyMetàMuro2 As Polygon2D
            Dim cpoly As Integer = 0
            ' OldDelta is the bisection step; it is halved before each move, so the first move of
            ' isol is 0.25.
            Dim OldDelta As Double = 0.5
            Dim arr As Double
            Dim arr2 As Double

            ' This is an absolute tolerance on the area difference, in squared coordinate units,
            ' not a ratio.
            Dim soglia As Double = 0.1

            While (True)
                ' Linear interpolation: isol 0 puts the cut on edge p1-p2, and isol 1 puts it on
                ' edge p4-p3.
                p3middle.X = p2muro.X * (1 - isol) + p3muro.X * isol
                p3middle.Y = p2muro.Y * (1 - isol) + p3muro.Y * isol

                p4middle.X = p1muro.X * (1 - isol) + p4muro.X * isol
                p4middle.Y = p1muro.Y * (1 - isol) + p4muro.Y * isol

                p3middle.X = Math.Round(p3middle.X, 3)
                p3middle.Y = Math.Round(p3middle.Y, 3)
                p4middle.X = Math.Round(p4middle.X, 3)
                p4middle.Y = Math.Round(p4middle.Y, 3)

                ' The first part runs from the p1-p2 edge to the cut, so its area grows as isol
                ' grows.
                PolyMetàMuro = New Polygon2D
                PolyMetàMuro.Add(p1muro)
                PolyMetàMuro.Add(p2muro)
                PolyMetàMuro.Add(p3middle)
                PolyMetàMuro.Add(p4middle)


                arr = PolyMetàMuro.GetArea
                If arr < 0 Then
                    PolyMetàMuro.Reverse()
                End If

                ' The second part runs from the cut to the p3-p4 edge and shrinks as isol grows.
                PolyMetàMuro2 = New Polygon2D
                PolyMetàMuro2.Add(p4middle)
                PolyMetàMuro2.Add(p3middle)
                PolyMetàMuro2.Add(p3muro)
                PolyMetàMuro2.Add(p4muro)

                arr2 = PolyMetàMuro2.GetArea
                If arr2 < 0 Then
                    PolyMetàMuro2.Reverse()
                End If

                ' Absolute values are taken because arr and arr2 still hold the signed areas
                ' measured before any Reverse.
                arr = Math.Abs(arr)
                arr2 = Math.Abs(arr2)

                ' The side is chosen once, from the first cut, and later cuts keep each
                ' half on its side. If the first cut at isol 0.5 already balances, as for a
                ' rectangle, the side is still chosen from it before the loop stops.
                If IsMetàMuroPoligono = False Then
                    Dim m3PolyMetàMuro As Point2D = PolyMetàMuro.GetCentroid
                    Dim m3PolyMetàMuro2 As Point2D = PolyMetàMuro2.GetCentroid
                    ' Squared distances are enough to compare which centroid is nearer, so no
                    ' square root is needed.
                    aa = CSng(Math.Pow((BaricentroLocale.X - m3PolyMetàMuro.X), 2) + Math.Pow((BaricentroLocale.Y - m3PolyMetàMuro.Y), 2))
                    bb = CSng(Math.Pow((BaricentroLocale.X - m3PolyMetàMuro2.X), 2) + Math.Pow((BaricentroLocale.Y - m3PolyMetàMuro2.Y), 2))

                    If aa < bb Then 'se il baricentro della primpooig è piu piccola sono nel caso dell'estrado se è piu grande
                        IsVoltata = True
                    End If

                    IsMetàMuroPoligono = True
                End If

                ' The loop exits on balance or once cpoly reaches 11, so at most 12 cuts are
                ' tried. The last step is 0.5/2^11, about 0.00024 of the edge.
                If (Math.Abs(arr - arr2) < soglia Or cpoly > 10) Then
                    Exit While
                End If

                'restringo l' intervallo
                OldDelta /= 2
                ' Example: arr 2.0 and arr2 2.4 differ by 0.4, so isol moves to 0.75. If the first
                ' part then becomes too large, the next step of 0.125 brings isol to 0.625.
                If arr < arr2 Then
                    isol += OldDelta
                Else
                    isol -= OldDelta
                End If

                cpoly += 1
            End While

            ' The parts from the last cut are returned, even if the count limit stopped the loop
            ' before balance.
            If IsVoltata Then
                Return PolyMetàMuro
            End If
            Return PolyMetàMuro2
Errore12:
            MsgBox("errore 1198-G")
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds a segment starting a millionth of a unit outside the element and running Elle
        ''' units (1000 by default) along the member VersoreEsterno. The parameter of the same name
        ''' is only passed on to PuntoEsternoMuro.
        ''' </summary>
        Public Function SegmentoUscente(Optional ByVal Elle As Single = 1000, Optional ByVal VersoreEsterno As Vector2D = Nothing) As Segment2D

            Dim x, y As Single
            Dim pmuro As Point2D = PuntoEsternoMuro(1 / 10 ^ 6, VersoreEsterno)
            x = pmuro.X
            y = pmuro.Y
            ' Me.VersoreEsterno is the member, not the parameter that shadows it here.
            Dim seg As New Segment2D(x, y, x + Elle * Me.VersoreEsterno.X, y + Elle * Me.VersoreEsterno.Y)
            Return seg

        End Function

        ''' <summary>
        ''' Returns the starting point of the outward segment. Non-window types return PuntoEsterno
        ''' unchanged, ignoring Elle and the alignment. Windows start from the midpoint of their
        ''' second and third points.
        ''' </summary>
        Private Function PuntoEsternoMuro(ByVal Elle As Single, ByVal VersoreEsterno As Vector2D) As Point2D
            Dim xx As Single
            Dim y As Single
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then
                If Grafica.Punti.Count >= 3 Then
                    xx = (Grafica.Punti(1).X + Grafica.Punti(2).X) / 2
                    y = (Grafica.Punti(1).Y + Grafica.Punti(2).Y) / 2
                Else
                    ' A window with fewer than three points yields the origin.
                    Return New Point2D(0, 0)
                End If
            Else
                Return New Point2D(Me.PuntoEsterno.X, Me.PuntoEsterno.Y)
            End If
            ' (dxx, dy) = (-Vy, Vx) is the wall normal on the same side as p2 and w2 in the
            ' CreaGangli methods.
            Dim dxx As Single = -Versore_Dy()
            Dim dy As Single = Versore_Dx()
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then

                ' The window is shifted by its user alignment along the VersoreEsterno passed in,
                ' not along the member.
                xx = xx + Me.Finestra_Allineamento_UserInput * VersoreEsterno.X
                y = y + Me.Finestra_Allineamento_UserInput * VersoreEsterno.Y

            End If
            ' Example: midpoint (0.5,0), direction (1,0) and Spessore 0.3 give (0.5,0.15) for
            ' E_CENTRO, (0.5,0.3) for E_DESTRA, and no shift for E_SINISTRA.
            Select Case Allineamento
                Case E_TIPO_ALLINEAMENTO.E_DESTRA
                    xx = xx + Spessore * dxx
                    y = y + Spessore * dy
                Case E_TIPO_ALLINEAMENTO.E_SINISTRA
                Case E_TIPO_ALLINEAMENTO.E_CENTRO
                    xx = xx + Spessore / 2 * dxx
                    y = y + Spessore / 2 * dy
            End Select
            ' The final step of Elle uses the member VersoreEsterno.
            Return New Point2D(xx + Elle * Me.VersoreEsterno.X, y + Elle * Me.VersoreEsterno.Y)

        End Function


        ' Ritorna ind se tipo di dispersione ha un verso che dispejonde mell'ambinte
        Public Function DisperdeVersoEsterno() As Boolean

            ' An empty Verso is rejected before the comparison; the match is case-insensitive
            ' under the current culture.
            If Verso = "" Then
                Return False
            End If

            Return Verso.Equals("esterno", StringComparison.CurrentCultureIgnoreCase)

        End Function

        ' Ritorna ind se tipo di dispersione ha un verso che dispejonde mell'ambinte
        Public Function DisperdeVersoTerreno() As Boolean

            If Verso = "" Then
                Return False
            End If

            Return Verso.Equals("terreno", StringComparison.CurrentCultureIgnoreCase)

        End Function

        ' Ritorna ind se tipo di dispersione ha un verso che dispejonde all'interno
        Public Function DisperdeVersoInterno() As Boolean

            If Verso = "" Then
                Return False
            End If

            ' The whole phrase must match, apart from case, for an internal neighbour.
            Return Verso.Equals("Locale interno alla zona", StringComparison.CurrentCultureIgnoreCase)

        End Function

        ' Ritorna ind se tipo di dispersione ha un verso che dispejonde in una zona non riscaldata
        Public Function DisperdeZNR() As Boolean

            If Verso = "" Then
                Return False
            End If

            ' Verso only has to be non-empty; the zone counts only when both its ID is non-zero
            ' and its name is non-empty.
            Return (Me.IDZNR <> 0 AndAlso Me.NomeZNR <> "")

        End Function

        ' Dal segmento che si manda sopra in ingresso 
        ' Ritorna True se sto intersecando questo poligono qui che ho disegnato 
        ' e la distanza del segmento è la minima tra tutti i segmenti che il poligono e la linea producono
        Public Function IntersecaPoligonoMuro(ByVal segmento As Segment2D, ByRef Distanza As Single, Optional ByRef Corda As Single = 0) As Boolean
            ' On error it logs the description and returns False; Distanza may already hold
            ' MaxValue or a partial minimum.
            On Error GoTo Errore0

            Dim lineaEntrante As Line2D
            ' Quick rejection: the infinite line through the segment is tested against the base
            ' segment Punti(0)-Punti(1). Without a crossing, the corners are never built.
            lineaEntrante = New Line2D(segmento.Start, segmento.GetDelta())

            Dim segmentoMuroSuoi As Segment2D
            segmentoMuroSuoi = New Segment2D(Grafica.Punti(0).X, Grafica.Punti(0).Y, Grafica.Punti(1).X, Grafica.Punti(1).Y)

            If Line2D.Intersects(lineaEntrante, segmentoMuroSuoi) = False Then
                Return False
            End If

            ' The corners come from GetVertex, unrounded and not reoriented, unlike
            ' GetMuroComePoligono.
            Dim lTot As Polygon2D = GetPoligonoMuro()

            Dim T1(10), T2(10) As Double
            Dim Intersezioni() As Point2D

            Dim p1, p2 As Point2D
            Dim Ritorno As Boolean
            Dim aa As Single

            ReDim Intersezioni(-1)
            ' MaxValue acts as a "no hit yet" marker so Math.Min can take the first distance.
            Distanza = Single.MaxValue


            ' Consecutive corners give three edges; the closing edge from the last corner back to
            ' the first is tested after the loop.
            For i As Integer = 0 To lTot.Count - 2
                Dim lEsempio1 = New Geometry.Segment2D(lTot(i), lTot(i + 1))
                Dim interseca As Boolean = Segment2D.GetIntersectionParameters(lEsempio1, segmento, T1, T2)
                If interseca Then

                    ' Only the first parameter in T1 is used; the hit point is rebuilt on the wall
                    ' edge and measured from the segment start.
                    p2 = lEsempio1.Start + T1(0) * lEsempio1.GetDelta
                    aa = CSng(Math.Sqrt((p2.X - segmento.Start.X) ^ 2 + (p2.Y - segmento.Start.Y) ^ 2))
                    Distanza = Math.Min(Distanza, aa)

                    Ritorno = True

                    Array.Resize(Intersezioni, Intersezioni.Length + 1)
                    Intersezioni(Intersezioni.Length - 1) = p2
                End If
            Next

            Dim l1Tot As New Segment2D(lTot(0), lTot(lTot.Count - 1))

            If Segment2D.GetIntersectionParameters(l1Tot, segmento, T1, T2) Then

                p1 = l1Tot.Start + T1(0) * l1Tot.GetDelta
                aa = CSng(Math.Sqrt((p1.X - segmento.Start.X) ^ 2 + (p1.Y - segmento.Start.Y) ^ 2))
                Distanza = Math.Min(Distanza, aa)


                Ritorno = True

                Array.Resize(Intersezioni, Intersezioni.Length + 1)
                Intersezioni(Intersezioni.Length - 1) = p1
            End If

            ' With no hit, Distanza becomes 0, not MaxValue.
            If Distanza = Single.MaxValue Then
                Distanza = 0
            End If


            Corda = 0
            ' Corda is set only when exactly two hits were collected; one, three or more leave it
            ' 0.
            If Intersezioni.Length = 2 Then
                ' abbiamo trovano che l'intersezione è una corda su tutti e due i piani lunghe Corda
                Corda = CSng(Math.Sqrt((Intersezioni(0).X - Intersezioni(1).X) ^ 2 + (Intersezioni(0).Y - Intersezioni(1).Y) ^ 2))

            End If


            Return Ritorno

Errore0:
            lDim.ScriviLog("Struttura.IntersecaPoligonoMuro " & Err.Description)
            Return Nothing
        End Function

        ' Torna True se il segmento che gli mando sopra interseca un edificio lineare e mi restituesce la diostanza 
        Public Function IntersecaPoligono(ByVal segmento As Segment2D, ByRef Distanza As Single, Optional ByRef Corda As Single = 0, Optional ByVal poli As Polygon2D = Nothing, Optional ByRef hSporto As Single = 0) As Boolean
            ' Same edge and closing-edge scan as IntersecaPoligonoMuro, over poli or, when none is
            ' given, the element's own outline. It also reports a roof height at the first hit. On
            ' error it logs and returns the default, False.
            On Error GoTo Errore0

            If poli Is Nothing Then
                poli = Grafica.GetPoligono(0, 0, Nothing, False, False)
            End If
            Dim T1(10), T2(10) As Double
            Dim Intersezioni() As Point2D

            Dim p1, p2 As Point2D
            Dim Ritorno As Boolean
            Dim aa As Single

            ReDim Intersezioni(-1)
            Distanza = Single.MaxValue
            hSporto = 0
            For i As Integer = 0 To poli.Count - 2
                Dim lEsempio1 = New Geometry.Segment2D(poli(i), poli(i + 1))
                Dim interseca As Boolean = Segment2D.GetIntersectionParameters(lEsempio1, segmento, T1, T2)
                If interseca Then

                    p2 = lEsempio1.Start + T1(0) * lEsempio1.GetDelta
                    aa = CSng(Math.Sqrt((p2.X - segmento.Start.X) ^ 2 + (p2.Y - segmento.Start.Y) ^ 2))
                    Distanza = Math.Min(Distanza, aa)

                    Ritorno = True

                    Array.Resize(Intersezioni, Intersezioni.Length + 1)
                    Intersezioni(Intersezioni.Length - 1) = p2
                End If
            Next

            Dim l1Tot As New Segment2D(poli(0), poli(poli.Count - 1))

            If Segment2D.GetIntersectionParameters(l1Tot, segmento, T1, T2) Then

                p1 = l1Tot.Start + T1(0) * l1Tot.GetDelta
                aa = CSng(Math.Sqrt((p1.X - segmento.Start.X) ^ 2 + (p1.Y - segmento.Start.Y) ^ 2))
                Distanza = Math.Min(Distanza, aa)


                Ritorno = True

                Array.Resize(Intersezioni, Intersezioni.Length + 1)
                Intersezioni(Intersezioni.Length - 1) = p1
            End If

            ' For a roof, a vertical line through the first hit meets the roof plane, and that Z
            ' becomes hSporto. Otherwise hSporto stays 0.
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA Then
                If Not Intersezioni Is Nothing Then
                    If Intersezioni.Length > 0 Then
                        Dim piano As Geometry.Plane3D = Grafica.GetPiano()

                        Dim linea As New Geometry.Line3D(Intersezioni(0).X, Intersezioni(0).Y, 0, 0, 0, 1)
                        Dim puntoIntersezione As Point3D = piano.GetIntersection(linea)
                        hSporto = puntoIntersezione.Z
                    End If
                End If
            End If
            If Distanza = Single.MaxValue Then
                Distanza = 0
            End If


            Corda = 0
            If Intersezioni.Length = 2 Then
                ' abbiamo trovano che l'intersezione è una corda su tutti e due i piani lunghe Corda
                Corda = CSng(Math.Sqrt((Intersezioni(0).X - Intersezioni(1).X) ^ 2 + (Intersezioni(0).Y - Intersezioni(1).Y) ^ 2))
            End If

            ' With one hit, the chord runs from that hit to whichever end of the segment lies
            ' inside. Example: square 0..10 and segment (5,5)-(20,5) give one hit at (10,5), with
            ' Distanza and Corda both 5. If neither end is inside, Corda stays 0.
            If Intersezioni.Length = 1 Then
                ' abbiamo trovato una sola intersezione forse parto o arrvo dentro il piano o sulla bordo

                If poli.IsInside(segmento.Start) Then
                    ' parte dentro
                    Corda = CSng(Math.Sqrt((Intersezioni(0).X - segmento.Start.X) ^ 2 + (Intersezioni(0).Y - segmento.Start.Y) ^ 2))
                Else
                    If poli.IsInside(segmento.End) Then
                        'arriva dentro
                        Corda = CSng(Math.Sqrt((Intersezioni(0).X - segmento.End.X) ^ 2 + (Intersezioni(0).Y - segmento.End.Y) ^ 2))
                    Else
                        ' c'e' ina intersezione ma solo sulbordo
                    End If
                End If
            End If

            Return Ritorno

Errore0:
            lDim.ScriviLog("Struttura.IntersecaPoligono " & Err.Description)
        End Function

        ' Torna la geometria del poligono del Muo
        Public Function GetPoligonoMuro() As Polygon2D
            On Error GoTo Errore1

            Dim p1muro As New Point2D
            Dim p2muro As New Point2D
            Dim p3muro As New Point2D
            Dim p4muro As New Point2D

            ' The four corners are added in the order GetVertex returns them; on error the log is
            ' written and the result is Nothing.
            GetVertex(p1muro, p2muro, p3muro, p4muro)


            Dim Poli As New Polygon2D
            Poli.Add(p1muro)
            Poli.Add(p2muro)
            Poli.Add(p3muro)
            Poli.Add(p4muro)
            Return Poli

Errore1:
            lDim.ScriviLog("Struttura.GetPoligonoMuro " & Err.Description)
        End Function

        Public Function AccettaAggetto() As Boolean
            ' res starts False, so only the seven listed types accept an overhang.
            Dim res As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then
                res = True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_APERTURA_OPACA_NON_USATA Then
                res = True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
                res = True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE Then
                res = True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA Then
                res = True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO Then
                res = True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO Then
                res = True
            End If
            Return res

        End Function

        Shared Function PoligonoEComplesso(ByVal poligono As Polygon2D) As Boolean
            On Error GoTo Errore1
            Return False
Errore1:
            Return 0
        End Function

        ' ritorna se un tipo di dispersione è biddimensionale o multydimensionale
        Public Function isBidimensionale() As Boolean
            ' E_PARETE is not in this list but is in isLineare's; types in neither list get False
            ' from both.
            Select Case Me.Tipo
                Case E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA, E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE, E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA, E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO, E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO, E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON, E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE

                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ' ritorna se un tipo di dispersione è o no un tipo lineare
        Public Function isLineare() As Boolean

            ' True for the wall, the horizontal thermal bridge and the vertical overhang types
            ' only.
            Select Case Me.Tipo
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_VERTICALE

                    Return True

                Case Else
                    Return False

            End Select

        End Function
#End Region ' procedure


    End Class 'Struttura

End Namespace
