' Snaps the cursor and builds polylines typed at the keyboard for the drawing control. Snappa
' reads the geometry of Globale.ilPonte, but only from layers whose visibility button is checked
' and lock button is not, plus the chain of typed points in pListaPunti2. It tries grid, point,
' axis-alignment and nearest-segment snapping in a fixed order of priority. Each typed point goes
' through Edit_AggiungiPunto and then Edit_AggiungiLinea, and both insert their entity at index 0
' of the viewport. Edit_EliminaUltimoPunto relies on that order to undo one step. pListaPunti2 is
' the shared state read by snapping, keyboard input and AggiungiRettangolo.
Imports PONTITERMICI.ctrDisegno
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports System.Runtime.Serialization.Formatters.Binary
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Graphics
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Cad.Drawing
Imports System.Math
Imports DevComponents.DotNetBar

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl


    '******* Snap *************************************
    Public Function Snappa(ByVal x As Single, ByVal y As Single, ByRef xsnappato As Double, ByRef ysnappato As Double, ByVal precisione As Double) As Boolean
        ' Any failing statement is skipped and the method goes on, so an error while collecting
        ' one kind of geometry still leaves the candidates gathered so far.
        On Error Resume Next

        'selezione solo? non fa lo snap
        If pEditing = E_EDITING.Seleziona Then Return False

        Dim SnappatoPunto As Boolean = False
        Dim SnappatoPuntoX As Boolean = False
        Dim SnappatoPuntoY As Boolean = False

        Dim xTemp As Double
        Dim yTemp As Double

        Dim disT As Double
        Dim disX As Double
        Dim disY As Double

        Dim disTemp As Double = Double.MaxValue
        Dim disTempX As Double = Double.MaxValue
        Dim disTempY As Double = Double.MaxValue

        ' The outputs start as the raw cursor, so any coordinate that does not snap is returned
        ' unchanged. The early return above leaves them unset.
        xsnappato = x
        ysnappato = y

        '0.25 pixel
        Dim pSchermo1 As devDept.Geometry.Point3D = ViewportLayout1.WorldToScreen(0, 0, 0)
        ' The incoming precisione is overwritten. The denominator is the screen pixels covered by
        ' 0.01 world units. If 0.01 units span 5 pixels, precisione = 0.25 / 5 = 0.05 units, which
        ' is 25 pixels at that zoom and at every other zoom.
        Dim pSchermo2 As devDept.Geometry.Point3D = ViewportLayout1.WorldToScreen(0.01, 0, 0)
        precisione = 0.25 / (pSchermo2.X - pSchermo1.X)


        If Not SnappatoPunto Then
            If (Snap And E_SNAP.Griglia) = E_SNAP.Griglia Then
                ' Rounds each coordinate to the nearest grid step. With step 0.1, x = 1.234 gives
                ' 1.2. Because SnappatoPunto is already True, the nearest-segment search below is
                ' skipped and the final result is whatever xTemp and yTemp last hold.
                xTemp = System.Math.Round(x / Globale.ilPonte.Griglia.Passo) * Globale.ilPonte.Griglia.Passo
                yTemp = System.Math.Round(y / Globale.ilPonte.Griglia.Passo) * Globale.ilPonte.Griglia.Passo
                SnappatoPunto = True
            End If
        End If


        ' Holds indices into pListaPuntiVic that close a group, so the pair (index, index + 1) is
        ' never treated as a segment and separate objects are not bridged.
        Dim ElencoPuntiSnap As New List(Of Integer)
        Dim EsegueSnapVicino As Boolean = ((Snap And E_SNAP.Vicino) = E_SNAP.Vicino)
        ' Both lists are fields rebuilt on every call. pListaPunti holds candidates for point and
        ' axis snapping, and pListaPuntiVic holds the vertex chains for nearest-segment snapping.
        pListaPuntiVic.Clear()
        pListaPunti.Clear()

        '************ segmenti di riferimento *********************************
        If Me.btnVisibile_Rif.Checked AndAlso Not Me.btnLock_rif.Checked Then
            Dim linee As New List(Of String)
            For i = 0 To Globale.ilPonte.LineeCostruzione.Count - 1
                Dim l As PonteTermicoFEM_LineaCostruzione = Globale.ilPonte.LineeCostruzione(i)
                ' Builds a line from PuntoA with direction B − A, so crossings of the extended
                ' construction lines are also collected as snap points, not only crossings inside
                ' the segments.
                Dim l1 As New WW.Math.Geometry.Line2D(l.PuntoA.x, l.PuntoA.y, l.PuntoB.x - l.PuntoA.x, l.PuntoB.y - l.PuntoA.y)
                For ii = 0 To Globale.ilPonte.LineeCostruzione.Count - 1
                    Dim l2 As PonteTermicoFEM_LineaCostruzione = Globale.ilPonte.LineeCostruzione(ii)
                    If i = ii Then Continue For
                    Dim numero As String = ii.ToString & "-" & i.ToString
                    If linee.Contains(numero) Then Continue For
                    linee.Add(numero)
                    Dim l3 As New WW.Math.Geometry.Line2D(l2.PuntoA.x, l2.PuntoA.y, l2.PuntoB.x - l2.PuntoA.x, l2.PuntoB.y - l2.PuntoA.y)

                    Dim intersezione As WW.Math.Point2D
                    Dim parallele As Boolean
                    Dim r As Boolean = l1.Intersects(l3, intersezione, parallele)
                    ' Parallel lines have no single crossing, so they add nothing.
                    If r AndAlso Not parallele Then
                        pListaPunti.Add(New PonteTermicoFEM_Punto(intersezione.X, intersezione.Y))
                    End If
                Next

                If EsegueSnapVicino Then
                    'vertici semplici
                    pListaPuntiVic.Add(l.PuntoA)
                    pListaPuntiVic.Add(l.PuntoB)
                    ' Only PuntoB is marked, so the segment A–B is searched but B is not joined to
                    ' the next line's PuntoA.
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                End If
            Next
        End If


        '************* disegno **************************
        If Me.btnVisibile_Disegno.Checked AndAlso Not Me.btnLock_Disegno.Checked Then
            For i = 0 To Globale.ilPonte.Poligoni.Count - 1
                pListaPunti.AddRange(Globale.ilPonte.Poligoni(i).Punti)
                pListaPunti.AddRange(Globale.ilPonte.Poligoni(i).AltriPunti)

                If EsegueSnapVicino Then
                    'vertici semplici
                    pListaPuntiVic.AddRange(Globale.ilPonte.Poligoni(i).Punti)
                    ' Repeating the first vertex closes the ring, so the edge from the last vertex
                    ' back to the first is also searched. Only that repeated vertex is marked.
                    pListaPuntiVic.Add(Globale.ilPonte.Poligoni(i).Punti(0))
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                End If
            Next
        End If

        '*********************** muri di misura ************************************************************
        If Me.btnVisibile_SegCalc.Checked AndAlso Not Me.btnLock_SegCalc.Checked Then
            For i = 0 To Globale.ilPonte.SegmentiDiMisura.Count - 1
                pListaPunti.AddRange(Globale.ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti)
                pListaPunti.Add(Globale.ilPonte.SegmentiDiMisura(i).PuntoA)
                pListaPunti.Add(Globale.ilPonte.SegmentiDiMisura(i).PuntoB)

                If EsegueSnapVicino Then
                    'vertici semplici
                    pListaPuntiVic.AddRange(Globale.ilPonte.SegmentiDiMisura(i).LineaDiCalcolo.Punti)
                    ' The calculation-line chain ends with a mark, then A–B is added as its own
                    ' marked pair, so the two are never joined.
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                    pListaPuntiVic.Add(Globale.ilPonte.SegmentiDiMisura(i).PuntoA)
                    pListaPuntiVic.Add(Globale.ilPonte.SegmentiDiMisura(i).PuntoB)
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                End If
            Next
        End If

        '*********************** condizioni al contorno ************************************************************
        If Me.btnVisibile_CC.Checked AndAlso Not Me.btnLock_CC.Checked Then
            For i = 0 To Globale.ilPonte.CondizioniAlContorno.Count - 1
                pListaPunti.Add(Globale.ilPonte.CondizioniAlContorno(i).PuntoA)
                pListaPunti.Add(Globale.ilPonte.CondizioniAlContorno(i).PuntoB)

                If EsegueSnapVicino Then
                    'vertici semplici
                    pListaPuntiVic.Add(Globale.ilPonte.CondizioniAlContorno(i).PuntoA)
                    pListaPuntiVic.Add(Globale.ilPonte.CondizioniAlContorno(i).PuntoB)
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                End If
            Next
        End If

        '*********************** callout ************************************************************
        If Me.btnVisibile_quote.Checked AndAlso Not Me.btnLock_quote.Checked Then
            For i = 0 To Globale.ilPonte.Callout.Count - 1
                pListaPunti.Add(Globale.ilPonte.Callout(i).PuntoA)
                pListaPunti.Add(Globale.ilPonte.Callout(i).PuntoB)

                If EsegueSnapVicino Then
                    'vertici semplici
                    pListaPuntiVic.Add(Globale.ilPonte.Callout(i).PuntoA)
                    pListaPuntiVic.Add(Globale.ilPonte.Callout(i).PuntoB)
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                End If
            Next


            '*********************** quote ************************************************************
            For i = 0 To Globale.ilPonte.Quote.Count - 1
                pListaPunti.Add(Globale.ilPonte.Quote(i).PuntoA)
                pListaPunti.Add(Globale.ilPonte.Quote(i).PuntoB)

                If EsegueSnapVicino Then
                    'vertici semplici
                    pListaPuntiVic.Add(Globale.ilPonte.Quote(i).PuntoA)
                    pListaPuntiVic.Add(Globale.ilPonte.Quote(i).PuntoB)
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                End If
            Next
        End If
        '*********************** rif ************************************************************
        If Me.btnVisibile_Rif.Checked AndAlso Not Me.btnLock_rif.Checked Then
            For i = 0 To Globale.ilPonte.LineeCostruzione.Count - 1
                pListaPunti.Add(Globale.ilPonte.LineeCostruzione(i).PuntoA)
                pListaPunti.Add(Globale.ilPonte.LineeCostruzione(i).PuntoB)

                If EsegueSnapVicino Then
                    'vertici semplici
                    pListaPuntiVic.Add(Globale.ilPonte.LineeCostruzione(i).PuntoA)
                    pListaPuntiVic.Add(Globale.ilPonte.LineeCostruzione(i).PuntoB)
                    ElencoPuntiSnap.Add(pListaPuntiVic.Count - 1)
                End If
            Next
        End If

        If Me.btnVisibile_Disegno.Checked AndAlso Not Me.btnLock_Disegno.Checked Then
            ' These points get no mark, so consecutive input points are searched as segments. When
            ' the last point of the whole list is unmarked, the wrap-around pair joins it to the
            ' first typed point.
            For i = 0 To pListaPunti2.Count - 1
                pListaPunti.Add(New PonteTermicoFEM_Punto(pListaPunti2(i).X, pListaPunti2(i).Y))

                If EsegueSnapVicino Then
                    pListaPuntiVic.Add(New PonteTermicoFEM_Punto(pListaPunti2(i).X, pListaPunti2(i).Y))
                End If
            Next
        End If


        ' Both modes are combined in one pass over pListaPunti. Axis snapping can still change
        ' xTemp or yTemp after a grid snap.
        Dim snappaPunti As Boolean = (Snap And E_SNAP.Punti) = E_SNAP.Punti
        Dim snappaX As Boolean = (Snap And E_SNAP.XY) = E_SNAP.XY
        '************************* snap dei punti *************************************
        If snappaPunti OrElse snappaX Then
            For i = 0 To pListaPunti.Count - 1
                disX = Abs(pListaPunti(i).x - x)
                disY = Abs(pListaPunti(i).y - y)

                If snappaX Then
                    ' Each axis keeps the nearest match independently. With precisione 0.05,
                    ' cursor (1.00, 2.00) and a point (1.03, 5.00), disX = 0.03 snaps x to 1.03,
                    ' disY = 3 fails, and the result is (1.03, 2.00).
                    If disX < precisione AndAlso disTempX > disX Then
                        'selezione solo x
                        xTemp = pListaPunti(i).x
                        SnappatoPuntoX = True
                        disTempX = disX
                    End If

                    If disY < precisione AndAlso disTempY > disY Then
                        'selezione solo y
                        yTemp = pListaPunti(i).y
                        SnappatoPuntoY = True
                        disTempY = disY
                    End If
                End If

                If snappaPunti Then
                    disT = Sqrt(disX ^ 2 + disY ^ 2)
                    ' A full point snap needs the straight-line distance under precisione and
                    ' keeps the closest point seen so far.
                    If disT < precisione AndAlso disTemp > disT Then
                        'selezione x e y
                        xTemp = pListaPunti(i).x
                        yTemp = pListaPunti(i).y
                        disTemp = disT
                        SnappatoPunto = True
                        ' Zeroing the axis records means no later point can override one
                        ' coordinate through axis snapping. A closer full point can still replace
                        ' both.
                        disTempX = 0
                        disTempY = 0
                    End If
                End If
            Next
        End If

        ' A point snap (grid or vertex) wins over axis snaps. Otherwise only the snapped axes are
        ' replaced.
        If SnappatoPunto Then
            'snap punto ha la precedenza
            xsnappato = xTemp
            ysnappato = yTemp

        ElseIf SnappatoPuntoX OrElse SnappatoPuntoY Then

            If SnappatoPuntoX Then
                xsnappato = xTemp
            End If

            If SnappatoPuntoY Then
                ysnappato = yTemp
            End If
        End If

        'snap sul segmento o sulla retta più vicina
        If EsegueSnapVicino AndAlso Not SnappatoPunto AndAlso Not SnappatoPuntoX AndAlso Not SnappatoPuntoY Then
            ' This is the last index of pListaPuntiVic. Pairs (i, i + 1) up to it are the
            ' candidate segments.
            Dim LineeConfrontate As Integer = pListaPuntiVic.Count - 1

            Dim p1 As WW.Math.Point2D
            Dim p2 As WW.Math.Point2D
            Dim p0 As New WW.Math.Point2D(x, y)
            Dim prev As Double = Double.MaxValue
            Dim a1 As Double

            Dim puntoLC As WW.Math.Point2D
            Dim lineaLC As WW.Math.Geometry.Segment2D
            For i = 0 To LineeConfrontate
                ' Indices that end a group are skipped. The last index pairs with the first typed point.
                If ElencoPuntiSnap.Contains(i) Then Continue For
                ' The last index is reached only when unmarked, that is when typed points end the
                ' list, and it is closed to the first typed point.
                If i = LineeConfrontate Then
                    p1 = New WW.Math.Point2D(pListaPuntiVic(LineeConfrontate).x, pListaPuntiVic(LineeConfrontate).y)
                    p2 = New WW.Math.Point2D(pListaPunti2(0).X, pListaPunti2(0).Y)
                Else
                    p1 = New WW.Math.Point2D(pListaPuntiVic(i).x, pListaPuntiVic(i).y)
                    p2 = New WW.Math.Point2D(pListaPuntiVic(i + 1).x, pListaPuntiVic(i + 1).y)
                End If

                lineaLC = New WW.Math.Geometry.Segment2D(New WW.Math.Point2D(p1.X, p1.Y), New WW.Math.Point2D(p2.X, p2.Y))
                a1 = lineaLC.GetDistance(p0)

                ' Keeps the segment at the smallest distance under precisione and projects the
                ' cursor onto it.
                If a1 < precisione AndAlso prev > a1 Then
                    prev = a1
                    puntoLC = lineaLC.GetClosestPoint(p0)

                    xTemp = puntoLC.X
                    yTemp = puntoLC.Y
                    SnappatoPunto = True
                End If
            Next

            ' Only when no segment is close enough are the same pairs retried as infinite lines,
            ' so the cursor can snap onto the extension of an edge.
            If Not SnappatoPunto Then
                prev = Double.MaxValue
                Dim lineaI As WW.Math.Geometry.Line2D
                For i = 0 To LineeConfrontate
                    If ElencoPuntiSnap.Contains(i) Then Continue For
                    If i = LineeConfrontate Then
                        p1 = New WW.Math.Point2D(pListaPuntiVic(LineeConfrontate).x, pListaPuntiVic(LineeConfrontate).y)
                        p2 = New WW.Math.Point2D(pListaPunti2(0).X, pListaPunti2(0).Y)
                    Else
                        p1 = New WW.Math.Point2D(pListaPuntiVic(i).x, pListaPuntiVic(i).y)
                        p2 = New WW.Math.Point2D(pListaPuntiVic(i + 1).x, pListaPuntiVic(i + 1).y)
                    End If

                    lineaI = New WW.Math.Geometry.Line2D(New WW.Math.Point2D(p1.X, p1.Y), New WW.Math.Point2D(p2.X - p1.X, p2.Y - p1.Y))
                    a1 = lineaI.GetDistance(p0)

                    If a1 < precisione AndAlso prev > a1 Then
                        prev = a1
                        puntoLC = lineaI.GetClosestPoint(p0)

                        xTemp = puntoLC.X
                        yTemp = puntoLC.Y
                        SnappatoPunto = True
                    End If
                Next
            End If

            If SnappatoPunto Then
                'snap punto ha la precedenza
                xsnappato = xTemp
                ysnappato = yTemp

            ElseIf SnappatoPuntoX OrElse SnappatoPuntoY Then

                If SnappatoPuntoX Then
                    xsnappato = xTemp
                End If

                If SnappatoPuntoY Then
                    ysnappato = yTemp
                End If
            End If
        End If


        ' True when any of grid, point, axis or nearest snapping changed at least one coordinate.
        Return SnappatoPunto Or SnappatoPuntoX Or SnappatoPuntoY
    End Function


#Region "Edit con tastiera rettangoli etc"


    'Elimina ultimo punto
    Public Sub Edit_EliminaUltimoPunto()
        ' Undoes one typed step. An empty list does nothing.
        On Error Resume Next
        If pListaPunti2.Count = 0 Then Exit Sub
        pListaPunti2.RemoveAt(pListaPunti2.Count - 1)

        '*********** linea di costruzione e punto
        ViewportLayout1.Entities.RemoveAt(0)
        ViewportLayout1.Entities.RemoveAt(0)
        ' Edit_AggiungiPunto and then Edit_AggiungiLinea each insert at index 0, so the two
        ' removals drop the newest line and point. Index 0 is then the previous step's
        ' construction line, which becomes current again and is re-selected.
        pLineaCostruzione = ViewportLayout1.Entities(0)

        pEntitàSelezionata = pLineaCostruzione

        ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Entities.Regen()
        ViewportLayout1.Refresh()
    End Sub

    'aggiunge un punto a pListaPunti2
    Public Sub Edit_AggiungiPunto(x As Double, y As Double)
        ' Adds one typed vertex as a marker entity and to the pListaPunti2 chain. Errors are
        ' swallowed.
        On Error Resume Next
        ' Rounds to four decimals, so 1.234567 is stored as 1.2346. The same rounded values go to
        ' the marker and to pListaPunti2.
        x = System.Math.Round(x, 4)
        y = System.Math.Round(y, 4)

        'è un punto
        Dim p As New devDept.Eyeshot.Entities.Point(x, y, 0, 8)
        p.LayerName = pContorni
        p.ColorMethod = colorMethodType.byLayer
        p.Color = Color.Black
        p.EntityData = ";"
        ' Inserting at index 0 is the order Edit_EliminaUltimoPunto depends on when it removes the
        ' newest entities.
        ViewportLayout1.Entities.Insert(0, p)
        ViewportLayout1.Refresh()
        pListaPunti2.Add(New WW.Math.Point2D(x, y))
    End Sub

    ''' <summary>
    ''' Ends the current construction line at (x, y) and starts a new one there. It must follow
    ''' Edit_AggiungiPunto for the same point so that entity indices stay paired.
    ''' </summary>
    Public Sub Edit_AggiungiLinea(x As Double, y As Double)
        On Error Resume Next

        ' Moves both EndPoint and the second vertex to the new point, so the line drawn since the
        ' previous point ends exactly at it.
        If pLineaCostruzione IsNot Nothing Then
            'setto le dimensioni della retta costruzione
            pLineaCostruzione.EndPoint = New devDept.Geometry.Point3D(x, y, 0)
            pLineaCostruzione.Vertices(1).X = x
            pLineaCostruzione.Vertices(1).Y = y
            pLineaCostruzione.UpdateBoundingBox(Nothing)
        End If

        ' Starts the next segment as a 0.001 stub from the new point. The next call to this method
        ' stretches it to the following point.
        Dim l1 As New devDept.Eyeshot.Entities.Line(x, y, x + 0.001, y + 0.001)
        l1.LayerName = pCC
        l1.ColorMethod = colorMethodType.byLayer
        l1.Color = Color.Black
        l1.LineWeightMethod = colorMethodType.byLayer
        l1.LineWeight = 2
        l1.EntityData = ": "
        l1.UpdateBoundingBox(Nothing)
        ViewportLayout1.Entities.Insert(0, l1)
        ViewportLayout1.Entities.UpdateBoundingBox()
        ViewportLayout1.Entities.Regen()
        ViewportLayout1.Refresh()
        '*******************************************************

        pEntitàSelezionata = l1
        pLineaCostruzione = l1

        ' Both viewport construction points are set to the new point, so the rubber-band display
        ' restarts from it.
        ViewportLayout1.puntoCostruzione1 = New devDept.Geometry.Point3D(x, y, 0)
        ViewportLayout1.puntoCostruzione2 = New devDept.Geometry.Point3D(x, y, 0)
        ViewportLayout1.MostraCostruzione = True
    End Sub
    '************ contestuale muri ******************

    Private Sub MoveToCentroidToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveToCentroidToolStripMenuItem.Click
        ' Recentres the model with the helper and then redraws the whole control.
        On Error Resume Next
        PonteTermicoFEMHelper.CentraPonte2(Globale.ilPonte)
        Me.Disegna(True)
    End Sub

    '      [distanza di costruzione] --> inserisce la distanza dal punto vicino lungo la retta che lo unisce
    '      [distanza di costruzione]<[angolo in gradi] --> inserisce la distanza dal punto vicino e l’inclinazione referita all’asse x
    '      [distanza di costruzione]<<[angolo in gradi] --> inserisce la distanza dal punto vicino e l’inclinazione riferita alla linea che lo unisce al punto precedente
    Private Sub Edit_InputDaTastiera(Testo As String)
        ' Checks run in this order: "<<", "<", a plain number, ";", then "x". CDbl reads decimals
        ' with the current culture's separator. A value it cannot parse raises an error, and the
        ' input is rejected with a message.
        On Error GoTo Errore
        ' Trimming means surrounding spaces do not affect which format matches.
        Testo = Trim(Testo)
        If Testo.Contains("<") Then
            ' "<<" must be tested before "<", because any text containing "<<" also contains "<".
            If Testo.Contains("<<") Then
                'distanza di costruzione]<<[angolo in gradi]
                If Me.pListaPunti2.Count > 1 Then
                    If Testo.StartsWith("@") Then Testo = Replace(Testo, "@", "") 'non è considerato

                    Dim dati As String() = Split(Testo, "<<")

                    ' The direction of the last typed segment. This is why at least two points are
                    ' required, and a zero-length last segment adds nothing.
                    Dim dx = pListaPunti2(pListaPunti2.Count - 1).x - pListaPunti2(pListaPunti2.Count - 2).x
                    Dim dy = pListaPunti2(pListaPunti2.Count - 1).y - pListaPunti2(pListaPunti2.Count - 2).y

                    Dim dm As Double = Sqrt(dx * dx + dy * dy)
                    If dm <> 0 Then
                        dx = dx / dm
                        dy = dy / dm

                        ' Rotates the unit direction counter-clockwise by the angle in degrees.
                        ' For a last segment from (0,0) to (1,0), input "2<<90" turns (1,0) into
                        ' about (0,1) and gives the point about (1,2).
                        Dim dx1 = dx * Cos(CDbl(dati(1)) / 180 * PI) - dy * Sin(CDbl(dati(1)) / 180 * PI)
                        Dim dy1 = dx * Sin(CDbl(dati(1)) / 180 * PI) + dy * Cos(CDbl(dati(1)) / 180 * PI)


                        Dim p As New WW.Math.Point2D

                        p.X = pListaPunti2(pListaPunti2.Count - 1).x + dx1 * CDbl(dati(0))
                        p.Y = pListaPunti2(pListaPunti2.Count - 1).y + dy1 * CDbl(dati(0))

                        'attaccamento
                        Edit_AggiungiPunto(p.X, p.Y)
                        Edit_AggiungiLinea(p.X, p.Y)
                    End If
                Else
                    MsgBox(My.Resources.Introduci_almeno_un_muro, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            Else
                'distanza di costruzione]<[angolo in gradi]
                If Me.pListaPunti2.Count > 0 Then
                    If Testo.StartsWith("@") Then Testo = Replace(Testo, "@", "") 'non è considerato

                    Dim dati As String() = Split(Testo, "<")

                    ' The angle is measured from the x axis. From (1,2), "1<90" gives about (1,3).
                    Dim dx1 = Cos(CDbl(dati(1)) / 180 * PI)
                    Dim dy1 = Sin(CDbl(dati(1)) / 180 * PI)

                    Dim p As New WW.Math.Point2D

                    p.X = pListaPunti2(pListaPunti2.Count - 1).x + dx1 * CDbl(dati(0))
                    p.Y = pListaPunti2(pListaPunti2.Count - 1).y + dy1 * CDbl(dati(0))

                    'attaccamento
                    Edit_AggiungiPunto(p.X, p.Y)
                    Edit_AggiungiLinea(p.X, p.Y)
                Else
                    MsgBox(My.Resources.Introduci_almeno_un_punto, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            End If
        ElseIf IsNumeric(Testo) Then
            'distanza di costruzione]
            If Me.pListaPunti2.Count > 0 Then

                ' The distance is laid off toward the current p_xmm, p_ymm position. If that
                ' position is the last point, dm is 0 and nothing is added.
                Dim dx = p_xmm - pListaPunti2(pListaPunti2.Count - 1).x
                Dim dy = p_ymm - pListaPunti2(pListaPunti2.Count - 1).y
                Dim dm As Double = Sqrt(dx * dx + dy * dy)
                If dm <> 0 Then
                    dx = dx / dm
                    dy = dy / dm

                    Dim p As New WW.Math.Point2D
                    ' With the last point at (0,0) and the cursor at (3,4), input "10" gives the
                    ' unit direction (0.6,0.8) and the new point (6,8).
                    p.X = pListaPunti2(pListaPunti2.Count - 1).x + dx * CDbl(Testo)
                    p.Y = pListaPunti2(pListaPunti2.Count - 1).y + dy * CDbl(Testo)

                    'attaccamento
                    Edit_AggiungiPunto(p.X, p.Y)
                    Edit_AggiungiLinea(p.X, p.Y)
                End If
            Else
                MsgBox(My.Resources.Introduci_almeno_un_punto, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        ElseIf Testo.Contains(";") Then
            ' A leading "@" makes "dx;dy" an offset from the last typed point. Without it, "x;y"
            ' is an absolute position.
            If Testo.StartsWith("@") Then
                Testo = Replace(Testo, "@", "") 'non è considerato e rimosso

                If Me.pListaPunti2.Count = 0 Then
                    MsgBox(My.Resources.Introduci_almeno_un_punto, MsgBoxStyle.Information, My.Resources.Attenzione)
                Else
                    'posizione relativa
                    Dim dati As String() = Split(Testo, ";")

                    Dim p As New WW.Math.Point2D
                    ' The string parts are turned into numbers by implicit conversion, so text
                    ' that is not a number jumps to Errore like the CDbl calls.
                    p.X = pListaPunti2(pListaPunti2.Count - 1).x + dati(0)
                    p.Y = pListaPunti2(pListaPunti2.Count - 1).y + dati(1)

                    'attaccamento
                    Edit_AggiungiPunto(p.X, p.Y)
                    Edit_AggiungiLinea(p.X, p.Y)
                End If
            Else
                Dim dati As String() = Split(Testo, ";")
                Dim p As New WW.Math.Point2D

                ' A single value with no second part raises an index error, which is caught at
                ' Errore.
                p.X = CDbl(dati(0))
                p.Y = CDbl(dati(1))

                Edit_AggiungiPunto(p.X, p.Y)
                Edit_AggiungiLinea(p.X, p.Y)
            End If
        ElseIf Testo.Contains("x") Then
            '[larghezza]x[altezza] --> rettangolo a partire dall'ultimo punto
            Dim dati As String() = Split(Testo, "x")
            ' "2x1" is tested only after IsNumeric and ";", so it reaches here. Any text
            ' containing a lowercase x that did not match earlier is split the same way.
            Dim larghezza As Double = CDbl(dati(0))
            Dim altezza As Double = CDbl(dati(1))
            ' With no previous point x0 and y0 are 0, so the rectangle starts at the origin.
            Dim x0 As Double = If(pListaPunti2.Count > 0, pListaPunti2(pListaPunti2.Count - 1).X, 0)
            Dim y0 As Double = If(pListaPunti2.Count > 0, pListaPunti2(pListaPunti2.Count - 1).Y, 0)

            Dim p As New WW.Math.Point2D
            p.X = x0 + larghezza
            p.Y = y0
            ' The three remaining corners go counter-clockwise for positive sizes. From (0,0),
            ' "2x1" adds (2,0), (2,1) and (0,1).
            Edit_AggiungiPunto(p.X, p.Y)
            Edit_AggiungiLinea(p.X, p.Y)

            p.X = x0 + larghezza
            p.Y = y0 + altezza
            Edit_AggiungiPunto(p.X, p.Y)
            Edit_AggiungiLinea(p.X, p.Y)

            p.X = x0
            p.Y = y0 + altezza
            Edit_AggiungiPunto(p.X, p.Y)
            Edit_AggiungiLinea(p.X, p.Y)

            ' The polygon is built from the typed chain by AggiungiPoligono, whose code is in
            ' another part of the class.
            AggiungiPoligono()
        Else
            MsgBox(My.Resources.Formato_non_riconosciuto, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        ViewportLayout1.Focus()
        Exit Sub
Errore:
        ' Any parse or index error in the branches above ends here with the same message as an
        ' unknown format, and the viewport gets focus back.
        MsgBox(My.Resources.Formato_non_riconosciuto, MsgBoxStyle.Information, My.Resources.Attenzione)
        ViewportLayout1.Focus()
    End Sub

    'aggiunge un rettangolo a un click con pListaPunti2(0)
    Private Sub AggiungiRettangolo()
        ' Builds a rectangle from a dialog, anchored at the first typed point.
        On Error Resume Next

        Dim p As New PonteTermicoFEM_Poligono
        p.Codice = PonteTermicoFEMHelper.CodiceDisponibile(Globale.ilPonte)

        ' The anchor is looked up in the model at pListaPunti2(0), so at least one typed point is
        ' needed. Otherwise the error is skipped by Resume Next.
        Dim Punto0 As PonteTermicoFEM_Punto = Globale.ilPonte.getPunto(pListaPunti2(0).X, pListaPunti2(0).Y)
        Dim f As New frmDisegno
        ' Dialog defaults: 1 by 0.4, no rotation, anchor option 4.
        f.Rettangolo_L = 1
        f.Rettangolo_H = 0.4
        f.Angolo = 0
        f.Rettangolo_Punto = 4

        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The undo state is saved before the polygon is made, and only when the dialog is
            ' confirmed.
            Me.Undo_Push(True)

            p.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.DISEGNO_A_MANO

            p.Nome = "Rettangolo"
            p.Codice = PonteTermicoFEMHelper.CodiceDisponibile(Globale.ilPonte)

            p.AggiungiRettangolo(Punto0.x, Punto0.y, f.Rettangolo_L, f.Rettangolo_H)

            '***** aggiusto il rettangolo
            Select Case f.Rettangolo_Punto
                ' Shifts the rectangle so Punto0 sits at the chosen anchor. For the default 4 the
                ' shift is (-0.5, -0.2), half of 1 by 0.4. Values without a Case, such as 2, leave
                ' it as built.
                Case 0 'sotto
                    p.Trasla(0, -f.Rettangolo_H)
                Case 1 'sx sotto
                    p.Trasla(-f.Rettangolo_L, -f.Rettangolo_H)
                Case 3 'sx
                    p.Trasla(-f.Rettangolo_L, 0)
                Case 4 'centro
                    p.Trasla(-f.Rettangolo_L / 2, -f.Rettangolo_H / 2)
            End Select

            If f.Angolo <> 0 Then
                ' Rotation is about Punto0 and applied after the shift, so the chosen anchor stays
                ' at Punto0.
                PonteTermicoFEMHelper.RuotaPoligono(p, Punto0.x, Punto0.y, f.Angolo)
            End If

            ' Only a confirmed dialog adds the polygon and flags the model as changed.
            Globale.ilPonte.Poligoni.Add(p)
            Me.Modificato = True
        End If

        ' The redraw, tree refresh and return to selection mode also run when the dialog is
        ' cancelled.
        Me.Disegna(True)
        Me.Albero_Aggiorna(True, True)
        Me.Editing = E_EDITING.Seleziona
    End Sub
#End Region

End Class
