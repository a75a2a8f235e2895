' Belongs to the IG user control and handles two things: recognising a room from points on the
' plan, and the buttons and node events of the building tree. IG_RiconosciLocale finds the wall
' segments visible from seed points and chains them into an outline in pListaCLIC. If the outline
' stays open, it adds new seed points beside the walls and tries again, for up to ten passes. The
' tree handlers read the selected node's Name prefix (ZONA, UI|, LOCA, S) or its Tag to decide
' what the node stands for. They then toggle lock flags, store expansion state or open properties
' in the shared pImpianto and pEdificio data before redrawing. Selezione_Specchia turns the
' selected plant objects on the current level by 180 degrees after pushing an undo step.
Imports WW.Cad.Model.Entities
Imports WW.Geometry
Imports WW.Math
Imports System.Math
Imports WW.Math.Geometry
Imports System.Windows.Forms
Imports DevComponents.AdvTree

Imports TERMOLOG.Archivi.ElementiGraficiElettrici
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports System.Drawing

Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Oggetti

Imports System.Collections.Generic
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Designer


Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.Libreria
Imports TERMOLOG.Archivi

Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG

    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Procedura di riconoscimento locali
        ''' </summary>
        ''' <param name="ConoscoIPunti">Indica se i punti da cui far partire il riconoscimento sono già stati determinati</param>
        Public Function IG_RiconosciLocale(livello As Integer, x As Single, y As Single, ConoscoIPunti As Boolean, Silente As Boolean) As Boolean
            ' With On Error Resume Next a failing statement is skipped and execution continues, so
            ' a runtime error in the geometry loops does not abort the search. Each Exit Function
            ' below returns False, because nothing is assigned to the result before it.
            On Error Resume Next
            Dim i As Integer
            Dim k As Integer
            Dim j As Integer
            Dim puntoMedioMuro As WW.Math.Point2D
            Dim deltaMuro As WW.Math.Vector2D
            Dim curMax As Double
            Dim punto1Cache As Point2D
            Dim punto2Cache As Point2D
            ' startP and startQ hold the current free endpoint while the outline is walked; nuovoX
            ' and nuovoY hold the side point chosen as a new seed.
            Dim startP As Single
            Dim startQ As Single
            Dim nuovoX As Single
            Dim nuovoY As Single


            ' When ConoscoIPunti is False the clicked point becomes the first seed. Otherwise the
            ' caller must already have filled pListaPuntiRicLocale, because the loop below reads
            ' only that list.
            If Not ConoscoIPunti Then pListaPuntiRicLocale.Add(New System.Drawing.PointF(x, y))

            ' D2DImpianto stays disabled for the whole search. Every return path below re-enables
            ' it, disposes the status form and restores the arrow cursor.
            D2DImpianto.Enabled = False

            ' MaxProgressBar doubles as the pass counter. It loses one on each pass that ends
            ' without a closed outline, and the outer loop ends when it reaches 0, so at most ten
            ' passes run.
            Dim MaxProgressBar As Integer = 10
            Dim fs As New frmStatus
            fs.ProgressBar1.Maximum = MaxProgressBar
            fs.ProgressBar1.Value = 0
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' In silent mode the status form is not shown and Snap_CalcolaIntersezioniFraiMuri2 is
            ' not called, so the wall data from the last computation is used as it stands.
            If Silente = False Then
                fs.Show()

                pPuntiOggetti.Clear()
                Snap_CalcolaIntersezioniFraiMuri2(True, livello)
            End If

            ' Two caches keyed by seed point, each holding wall indexes k. The first lists walls
            ' found hidden from that seed, the second walls found visible. Both survive across
            ' passes, so a seed retested in a later pass skips the intersection tests for walls it
            ' already classified.
            Dim pListaPuntiDaScartare As New Dictionary(Of WW.Math.Point2D, List(Of Integer))
            Dim pListaPuntiDaScartareVicino As New Dictionary(Of WW.Math.Point2D, List(Of Integer))


            ' Tolerance decides when two endpoints count as the same point: in the duplicate
            ' check, the loose-end search and the outline walk.
            Dim Tolerance As Double = 0.005

            ' SupportSegList gathers the visible walls of every pass and is never cleared, so the
            ' side-point step works from all walls seen so far.
            Dim PrevSegList, SupportSegList As New List(Of Segment2D)
            Dim pSegmentoNoInterno As Boolean
            Do

                ' Rebuilt empty on each pass; it holds every wall visible from at least one seed,
                ' without duplicates.
                Dim SegList As New List(Of Segment2D)

                ' The plan is redrawn and pending messages are processed at the start of each pass
                ' while there are seeds.
                If pListaPuntiRicLocale.Count > 0 Then
                    Me.Aggiorna(False)
                    Application.DoEvents()
                End If

                Dim MaxProgressBarCLIC As Integer = 10

                ' The bar counts the seeds of this pass, and its maximum grows as passes add side
                ' points.
                fs.ProgressBar1.Maximum = pListaPuntiRicLocale.Count
                fs.ProgressBar1.Value = 0
                fs.ProgressBar1.Refresh()
                ' x and y are overwritten with each seed, so after this point they no longer hold
                ' the clicked point.
                For i = 0 To pListaPuntiRicLocale.Count - 1
                    x = pListaPuntiRicLocale(i).X
                    y = pListaPuntiRicLocale(i).Y
                    Dim puntoDaTestare As New Point2D(x, y)

                    pListaCLIC.Clear()

                    'Cerco il muro (il segmento del muro) più vicino al punto dove ho cliccato
                    'Vuol dire vedere tutti i segmenti dei muri e stabilire qual'è a minor distanza dal punto
                    fs.ProgressBar1.Value = i

                    ' Messages are processed only on every eleventh seed. The counter starts at 10
                    ' and falls to 0; then it triggers DoEvents and resets, so seed indexes 10,
                    ' 21, 32 and so on get it.
                    If MaxProgressBarCLIC = 0 Then
                        Application.DoEvents()
                        MaxProgressBarCLIC = 10
                    Else
                        MaxProgressBarCLIC -= 1
                    End If

                    ' Every wall k is classified for each seed, and an uncached classification
                    ' tests three sight lines against all other walls. A pass therefore costs
                    ' roughly seeds × walls² intersection tests.
                    For k = 0 To pSegmentiMuri.Count - 1


                        ' The first time a seed is seen, empty lists are created under its key, so
                        ' the later Add calls on the dictionary entries find an entry.
                        Dim puntiDaScartare As Boolean = False
                        If pListaPuntiDaScartare.ContainsKey(puntoDaTestare) Then
                            Dim listadaControllare As List(Of Integer) = pListaPuntiDaScartare(puntoDaTestare)
                            For j2 As Integer = 0 To listadaControllare.Count - 1
                                If listadaControllare(j2) = k Then
                                    puntiDaScartare = True
                                    Exit For
                                End If
                            Next j2
                        Else
                            pListaPuntiDaScartare.Add(puntoDaTestare, New List(Of Integer))
                        End If
                        Dim puntiDaScartareVicino As Boolean = False
                        ' The visible cache is checked only for walls not already known to be
                        ' hidden from this seed.
                        If puntiDaScartare = False Then
                            If pListaPuntiDaScartareVicino.ContainsKey(puntoDaTestare) Then
                                Dim listadaControllare As List(Of Integer) = pListaPuntiDaScartareVicino(puntoDaTestare)
                                For j2 As Integer = 0 To listadaControllare.Count - 1
                                    If listadaControllare(j2) = k Then
                                        puntiDaScartareVicino = True
                                        Exit For
                                    End If
                                Next j2
                            Else
                                pListaPuntiDaScartareVicino.Add(puntoDaTestare, New List(Of Integer))
                            End If
                        End If

                        ' Starts True and becomes False only when a sight line crosses another
                        ' wall. A wall taken from the visible cache therefore counts as visible
                        ' without being retested.
                        Dim pSegmentoMenoValido As Boolean = True
                        If puntiDaScartare = False AndAlso puntiDaScartareVicino = False Then
                            'Test Aggiungo solo i punti non interni a punti
                            puntoMedioMuro = pSegmentiMuri(k).GetCenter()
                            deltaMuro = pSegmentiMuri(k).GetDelta

                            curMax = deltaMuro.GetLength

                            ' Walls shorter than 0.02 are skipped before any cache entry is made,
                            ' so they are skipped again for every seed.
                            If curMax < 0.02 Then Continue For


                            ' curMax is reused as an inset: both ends are pulled 0.01 along the
                            ' wall so sight lines stop short of the corners where adjoining walls
                            ' meet. For a wall from (0,0) to (2,0) the targets are (0.01,0) and
                            ' (1.99,0).
                            curMax = 0.01

                            deltaMuro.Normalize()
                            punto1Cache = pSegmentiMuri(k).Start
                            punto2Cache = pSegmentiMuri(k).End
                            punto1Cache.X += deltaMuro.X * curMax
                            punto1Cache.Y += deltaMuro.Y * curMax
                            punto2Cache.X -= deltaMuro.X * curMax
                            punto2Cache.Y -= deltaMuro.Y * curMax


                            ' Sight lines run from the seed to the wall's midpoint and to its two
                            ' inset ends. If any of the three crosses another wall j, wall k is
                            ' treated as hidden, so a kept wall must be reachable at all three
                            ' points.
                            Dim s As New Segment2D(puntoDaTestare, puntoMedioMuro)
                            Dim S1 As New Segment2D(puntoDaTestare, punto1Cache)
                            Dim S2 As New Segment2D(puntoDaTestare, punto2Cache)

                            For j = 0 To pSegmentiMuri.Count - 1
                                If k <> j AndAlso
                                    (Segment2D.Intersects(s, pSegmentiMuri(j)) OrElse
                                     Segment2D.Intersects(S1, pSegmentiMuri(j)) OrElse
                                     Segment2D.Intersects(S2, pSegmentiMuri(j))) Then
                                    pSegmentoMenoValido = False
                                    Exit For
                                End If

                                ' When the user stops from the status form, the method restores
                                ' the control and returns False right away.
                                If fs.Fermati Then
                                    D2DImpianto.Enabled = True
                                    fs.Dispose()
                                    Cursor = System.Windows.Forms.Cursors.Arrow
                                    Exit Function
                                End If
                            Next j
                        End If

                        ' A visible wall joins SegList unless a segment with the same endpoints is
                        ' already there. The comparison is within Tolerance and in either
                        ' direction: start to start with end to end, or start to end with end to
                        ' start.
                        If puntiDaScartare = False AndAlso pSegmentoMenoValido Then
                            'Non interno ad un muro disegnato, ne devo verificare se già aggiunto
                            pSegmentoNoInterno = False
                            For j2 As Integer = 0 To SegList.Count - 1
                                If Abs(pSegmentiMuri(k).Start.X - SegList(j2).Start.X) < Tolerance And Abs(pSegmentiMuri(k).Start.Y - SegList(j2).Start.Y) < Tolerance And
                                    (Abs(pSegmentiMuri(k).End.X - SegList(j2).End.X) < Tolerance And Abs(pSegmentiMuri(k).End.Y - SegList(j2).End.Y) < Tolerance) Then
                                    pSegmentoNoInterno = True
                                    Exit For
                                End If
                                If Abs(pSegmentiMuri(k).End.X - SegList(j2).Start.X) < Tolerance And Abs(pSegmentiMuri(k).End.Y - SegList(j2).Start.Y) < Tolerance And
                                    (Abs(pSegmentiMuri(k).Start.X - SegList(j2).End.X) < Tolerance And Abs(pSegmentiMuri(k).Start.Y - SegList(j2).End.Y) < Tolerance) Then
                                    pSegmentoNoInterno = True
                                    Exit For
                                End If

                                If Abs(pSegmentiMuri(k).End.X - SegList(j2).End.X) < Tolerance And Abs(pSegmentiMuri(k).End.Y - SegList(j2).End.Y) < Tolerance And
                                    (Abs(pSegmentiMuri(k).Start.X - SegList(j2).Start.X) < Tolerance And Abs(pSegmentiMuri(k).Start.Y - SegList(j2).Start.Y) < Tolerance) Then
                                    pSegmentoNoInterno = True
                                    Exit For
                                End If
                                If Abs(pSegmentiMuri(k).Start.X - SegList(j2).End.X) < Tolerance And Abs(pSegmentiMuri(k).Start.Y - SegList(j2).End.Y) < Tolerance And
                                    (Abs(pSegmentiMuri(k).End.X - SegList(j2).Start.X) < Tolerance And Abs(pSegmentiMuri(k).End.Y - SegList(j2).Start.Y) < Tolerance) Then
                                    pSegmentoNoInterno = True
                                    Exit For
                                End If

                            Next j2
                            If pSegmentoNoInterno = False Then SegList.Add(pSegmentiMuri(k))

                            ' The visible cache is filled only on first classification. A wall
                            ' already cached is still added to SegList, because SegList starts
                            ' empty on every pass.
                            If puntiDaScartareVicino = False Then pListaPuntiDaScartareVicino(puntoDaTestare).Add(k)

                        ElseIf puntiDaScartare = False AndAlso puntiDaScartareVicino = False AndAlso pSegmentoMenoValido = False Then
                            ' Hidden walls are remembered so that later passes skip them for this
                            ' seed.
                            pListaPuntiDaScartare(puntoDaTestare).Add(k)
                        ElseIf puntiDaScartare AndAlso puntiDaScartareVicino = False AndAlso pSegmentoMenoValido Then
                            'Posso saltare
                        End If

                        If fs.Fermati Then
                            D2DImpianto.Enabled = True
                            fs.Dispose()
                            Cursor = System.Windows.Forms.Cursors.Arrow
                            Exit Function
                        End If

                    Next k

                Next i

                ' The walls visible in this pass are appended to those of earlier passes.
                PrevSegList.Clear()
                SupportSegList.AddRange(SegList.ToArray)

                pListaCLIC.Clear()


                'Adesso mi trovo tutti i muri dentro la mia lista, li scorro per trovare dove (che punto) 
                'non esista un altro segmento muro con quel punto 
                For i = 0 To SegList.Count - 1

                    ' Flags whether this wall's start and end touch an endpoint of another wall in
                    ' SegList. The first wall with a loose end is taken out as the starting
                    ' segment, so an open chain is walked from one of its ends.
                    Dim Muro1IstartOk As Boolean = False
                    Dim Muro1IendOk As Boolean = False

                    For j = 0 To SegList.Count - 1
                        If i <> j Then
                            'Muro1IstartOk
                            If Abs(SegList(i).Start.X - SegList(j).Start.X) < Tolerance And Abs(SegList(i).Start.Y - SegList(j).Start.Y) < Tolerance Then
                                Muro1IstartOk = True
                            End If
                            If Abs(SegList(i).Start.X - SegList(j).End.X) < Tolerance And Abs(SegList(i).Start.Y - SegList(j).End.Y) < Tolerance Then
                                Muro1IstartOk = True
                            End If
                            'Muro1IendOk
                            If Abs(SegList(i).End.X - SegList(j).Start.X) < Tolerance And Abs(SegList(i).End.Y - SegList(j).Start.Y) < Tolerance Then
                                Muro1IendOk = True
                            End If
                            If Abs(SegList(i).End.X - SegList(j).End.X) < Tolerance And Abs(SegList(i).End.Y - SegList(j).End.Y) < Tolerance Then
                                Muro1IendOk = True
                            End If
                        End If

                        If fs.Fermati Then
                            D2DImpianto.Enabled = True
                            fs.Dispose()
                            Cursor = System.Windows.Forms.Cursors.Arrow
                            Exit Function
                        End If

                    Next j

                    ' Only the first wall with a loose end is used: the loose endpoint becomes the
                    ' first outline vertex and the other end becomes the current point.
                    If Muro1IstartOk = False Then

                        pListaCLIC.Add(New System.Drawing.PointF(SegList(i).Start.X, SegList(i).Start.Y))
                        startP = SegList(i).End.X
                        startQ = SegList(i).End.Y
                        SegList.RemoveAt(i)
                        Exit For

                    ElseIf Muro1IendOk = False Then

                        pListaCLIC.Add(New System.Drawing.PointF(SegList(i).End.X, SegList(i).End.Y))
                        startP = SegList(i).Start.X
                        startQ = SegList(i).Start.Y
                        SegList.RemoveAt(i)
                        Exit For
                    End If


                Next i

                ' Nothing is left when no wall was visible or only one was, since that one is
                ' removed above; no outline can form, so False is returned.
                If SegList.Count = 0 Then
                    D2DImpianto.Enabled = True
                    fs.Dispose()
                    Cursor = System.Windows.Forms.Cursors.Arrow
                    Return False
                End If


                'Adesso lista con i muri da congiungere tra di loro. 
                PrevSegList.Clear()
                PrevSegList.AddRange(SegList.ToArray)
                ' When every endpoint is shared, the walls may form a ring, so the walk starts
                ' from the first wall's start point.
                If pListaCLIC.Count = 0 Then
                    pListaCLIC.Add(New System.Drawing.PointF(SegList(0).Start.X, SegList(0).Start.Y))
                    startP = SegList(0).End.X
                    startQ = SegList(0).End.Y
                    SegList.RemoveAt(0)
                End If

                Dim itemRemoved As Integer

                Dim segmentoTrovato As Boolean
                ' Each round finds a remaining wall touching the current point in either
                ' orientation, appends the current point, moves to that wall's far end and removes
                ' the wall. When the last wall is used, its far end is also appended so a ring
                ' closes on the first vertex.
                Do
                    segmentoTrovato = False
                    For i = 0 To SegList.Count - 1

                        If Abs(SegList(i).Start.X - startP) < Tolerance And Abs(SegList(i).Start.Y - startQ) < Tolerance Then
                            pListaCLIC.Add(New System.Drawing.PointF(startP, startQ))
                            startP = SegList(i).End.X
                            startQ = SegList(i).End.Y
                            segmentoTrovato = True
                            itemRemoved = i
                        End If
                        If Abs(SegList(i).End.X - startP) < Tolerance And Abs(SegList(i).End.Y - startQ) < Tolerance And segmentoTrovato = False Then
                            pListaCLIC.Add(New System.Drawing.PointF(startP, startQ))
                            startP = SegList(i).Start.X
                            startQ = SegList(i).Start.Y
                            segmentoTrovato = True
                            itemRemoved = i
                        End If

                        If segmentoTrovato Then
                            Exit For
                        End If
                    Next i


                    If segmentoTrovato Then
                        If SegList.Count = 1 Then
                            pListaCLIC.Add(New System.Drawing.PointF(startP, startQ))
                        End If
                        SegList.RemoveAt(itemRemoved)
                    End If

                    ' The walk stops when no wall connects, when the last vertex coincides with
                    ' the first, or once more than 100 vertices are collected.
                    If segmentoTrovato = False Or (Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < Tolerance And Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < Tolerance) Or pListaCLIC.Count > 100 Then
                        Exit Do
                    End If

                    If fs.Fermati Then
                        D2DImpianto.Enabled = True
                        fs.Dispose()
                        Cursor = System.Windows.Forms.Cursors.Arrow
                        Exit Function
                    End If
                Loop

                ' A closed outline with more than three points, counting the repeated first one,
                ' is a room. Example: walls (0,0)-(1,0), (1,0)-(1,1), (1,1)-(0,1) and (0,1)-(0,0)
                ' have no loose ends. The walk starts at (0,0) and yields
                ' (0,0),(1,0),(1,1),(0,1),(0,0): five points, closed, so the result is True.
                If Abs(pListaCLIC(0).X - pListaCLIC(pListaCLIC.Count - 1).X) < Tolerance And Abs(pListaCLIC(0).Y - pListaCLIC(pListaCLIC.Count - 1).Y) < Tolerance And pListaCLIC.Count > 3 Then
                    Me.Aggiorna(False)

                    Application.DoEvents()
                    fs.Dispose()
                    D2DImpianto.Enabled = True
                    Cursor = System.Windows.Forms.Cursors.Arrow
                    Return True
                End If

                ' On failure, the side points are generated from every wall seen in any pass, not
                ' only the walls of this pass.
                PrevSegList.Clear()
                PrevSegList.AddRange(SupportSegList.ToArray)

                ' When the counter reaches 0, the outer loop ends and the last outline is closed
                ' artificially below.
                MaxProgressBar -= 1
                ' distanzaLungo is how far in from each wall end the new seeds sit;
                ' distanzaLaterale is how far to either side of the wall line.
                Dim distanzaLungo As Single = 0.1F
                Dim distanzaLaterale As Single = 0.08F
                If MaxProgressBar > 0 Then
                    Dim dirX, dirY, lunghezza As Single
                    Dim puntoAX, puntoAY, puntoBX, puntoBY As Single
                    Dim puntoANelMuro, puntoBNelMuro As Boolean
                    Dim strutturaCorrente As Struttura

                    For i = 0 To PrevSegList.Count - 1
                        ' For a wall from (0,0) to (2,0) the unit direction is (1,0). Near the
                        ' start the base point is (0.1,0), A is (0.1,-0.08) and B is (0.1,0.08);
                        ' near the end they are (1.9,-0.08) and (1.9,0.08).
                        dirX = CSng(PrevSegList(i).End.X - PrevSegList(i).Start.X)
                        dirY = CSng(PrevSegList(i).End.Y - PrevSegList(i).Start.Y)
                        lunghezza = CSng(Sqrt(dirX ^ 2 + dirY ^ 2))
                        dirX /= lunghezza
                        dirY /= lunghezza

                        'Punti ai lati dell'inizio del muro
                        puntoAX = CSng(PrevSegList(i).Start.X + dirX * distanzaLungo)
                        puntoAY = CSng(PrevSegList(i).Start.Y + dirY * distanzaLungo)
                        puntoBX = puntoAX
                        puntoBY = puntoAY
                        ' (dirY, -dirX) is the wall direction turned a quarter turn clockwise. A
                        ' is moved that way and B the opposite way.
                        puntoAX += dirY * distanzaLaterale
                        puntoAY += -dirX * distanzaLaterale
                        puntoBX += dirY * -distanzaLaterale
                        puntoBY += -dirX * -distanzaLaterale
                        puntoANelMuro = False
                        puntoBNelMuro = False
                        ' A side point inside any Muro structure of this level is rejected, while
                        ' other structure types are ignored. The scan stops early once both points
                        ' are known to be inside walls.
                        For k = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
                            strutturaCorrente = pEdificio.Livelli(livello).Strutture(k)
                            If strutturaCorrente.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro Then Continue For
                            If strutturaCorrente.PuntoNelMuro2(puntoAX, puntoAY, False) Then puntoANelMuro = True
                            If strutturaCorrente.PuntoNelMuro2(puntoBX, puntoBY, False) Then puntoBNelMuro = True
                            strutturaCorrente = Nothing
                            If puntoANelMuro And puntoBNelMuro Then Exit For
                        Next k
                        ' If both sides are free, B overwrites A, so at most one seed is added per
                        ' wall end; if both lie inside walls, none is added.
                        If Not puntoANelMuro Then
                            nuovoX = puntoAX
                            nuovoY = puntoAY
                        End If
                        If Not puntoBNelMuro Then
                            nuovoX = puntoBX
                            nuovoY = puntoBY
                        End If
                        ' New seeds are appended to pListaPuntiRicLocale, which is not cleared, so
                        ' the next pass retests all earlier seeds, mostly from cache, plus these.
                        If Not puntoANelMuro Or Not puntoBNelMuro Then
                            pListaPuntiRicLocale.Add(New System.Drawing.PointF(nuovoX, nuovoY))
                        End If

                        'Punti ai lati della fine del muro
                        puntoAX = CSng(PrevSegList(i).End.X + dirX * -distanzaLungo)
                        puntoAY = CSng(PrevSegList(i).End.Y + dirY * -distanzaLungo)
                        puntoBX = puntoAX
                        puntoBY = puntoAY
                        puntoAX += dirY * distanzaLaterale
                        puntoAY += -dirX * distanzaLaterale
                        puntoBX += dirY * -distanzaLaterale
                        puntoBY += -dirX * -distanzaLaterale
                        puntoANelMuro = False
                        puntoBNelMuro = False
                        For k = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
                            strutturaCorrente = pEdificio.Livelli(livello).Strutture(k)
                            If strutturaCorrente.Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro Then Continue For
                            If strutturaCorrente.PuntoNelMuro2(puntoAX, puntoAY, False) Then puntoANelMuro = True
                            If strutturaCorrente.PuntoNelMuro2(puntoBX, puntoBY, False) Then puntoBNelMuro = True
                            strutturaCorrente = Nothing
                            If puntoANelMuro And puntoBNelMuro Then Exit For
                        Next k
                        If Not puntoANelMuro Then
                            nuovoX = puntoAX
                            nuovoY = puntoAY
                        End If
                        If Not puntoBNelMuro Then
                            nuovoX = puntoBX
                            nuovoY = puntoBY
                        End If
                        If Not puntoANelMuro Or Not puntoBNelMuro Then
                            pListaPuntiRicLocale.Add(New System.Drawing.PointF(nuovoX, nuovoY))
                        End If
                    Next i

                    ' The stop request is checked once per pass here, after all side points are
                    ' added.
                    If fs.Fermati Then
                        D2DImpianto.Enabled = True
                        fs.Dispose()
                        Cursor = System.Windows.Forms.Cursors.Arrow
                        Exit Function
                    End If
                Else
                    Exit Do
                End If

            Loop

            ' After the tenth unsuccessful pass, the last outline, open or not, is closed by
            ' repeating its first vertex and is still reported as True.
            pListaCLIC.Add(pListaCLIC(0))

            fs.Dispose()
            Cursor = System.Windows.Forms.Cursors.Arrow
            D2DImpianto.Enabled = True

            Return True


        End Function

        ''' <summary>
        ''' Redraws the building tree and then the level list.
        ''' </summary>
        Private Sub btnEdificio_Refresh_Click(sender As Object, e As EventArgs) Handles btnEdificio_Refresh.Click
            Me.Edificio_Mostra()
            Me.Edificio_MostraLivelli()
        End Sub

        Private Sub btnEdificio_Modifica_Click(sender As Object, e As EventArgs) Handles btnEdificio_Modifica.Click
            On Error Resume Next

            ' In plant mode the node Name prefix decides the action. Zone, unit, U0 and X0 nodes
            ' open the room list unfiltered, and LOCA nodes open it for the id after the bar.
            ' Other names longer than 10 characters carry an object index in Tag, and that
            ' object's properties are shown. Any other node falls through to Modifica_Modifica.
            If OttimizzaPerImpianti Then
                Dim _nome As String = AdvTree1.SelectedNode.Name
                If _nome.StartsWith("ZONA") OrElse _nome.StartsWith("UI|") OrElse _nome.StartsWith("U0") OrElse _nome.StartsWith("X0") Then
                    RaiseEvent Impianti_MostraLocali("")
                    Exit Sub
                ElseIf AdvTree1.SelectedNode.Name.StartsWith("LOCA") Then
                    RaiseEvent Impianti_MostraLocali(Split(AdvTree1.SelectedNode.Name, "|")(1))
                    Exit Sub
                ElseIf _nome <> "" AndAlso _nome.Length > 10 Then
                    Dim _indice As Integer


                    ' Tag is converted implicitly to Integer and used as a position in
                    ' pImpianto.collOggetti.
                    _indice = AdvTree1.SelectedNode.Tag
                    Me.GroupBarDestra.SelectedItem = GROUP_PROPRIETA
                    Me.Impianti_MostraProprietà(Me.pImpianto.collOggetti(_indice))

                    Exit Sub
                End If

            End If

            Me.Modifica_Modifica(True)
        End Sub


        Private Sub btnEdificio_Elimina_Click(sender As Object, e As EventArgs) Handles btnEdificio_Elimina.Click
            Me.Modifica_Elimina()
        End Sub
        Private Sub btnEdificio_Blocca_Click(sender As Object, e As EventArgs) Handles btnEdificio_Blocca.Click
            On Error Resume Next
            ' Without a selected node nothing is toggled or redrawn.
            If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub

            ' Each toggle flips the current flag, so a parent and children with mixed lock states
            ' stay mixed, just inverted.
            If OttimizzaPerImpianti Then
                Dim _nome As String = AdvTree1.SelectedNode.Name
                pImpianto.collOggetti.Find(_nome).Bloccato = Not (pImpianto.collOggetti.Find(_nome).Bloccato)
                ' The child toggling sits inside a scan for any object on the current level, with
                ' level names compared case-insensitively. Exit For stops at the first match, so
                ' children are flipped at most once, and not at all when no object lies on this
                ' level.
                For xx As Integer = 0 To Me.pImpianto.collOggetti.Count - 1
                    If Me.pImpianto.collOggetti(xx).istanzaDisegno.Livello.ToLower = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome.ToLower Then
                        If Me.AdvTree1.SelectedNode.Nodes.Count > 0 Then
                            For nodo As Integer = 0 To Me.AdvTree1.SelectedNode.Nodes.Count - 1
                                _nome = Me.AdvTree1.SelectedNode.Nodes(nodo).Name
                                pImpianto.collOggetti.Find(_nome).Bloccato = Not (pImpianto.collOggetti.Find(_nome).Bloccato)
                            Next
                        End If
                        Exit For
                    End If
                Next
                Me.Edificio_Mostra()
                Exit Sub
            End If


            ' Plant mode returns before this point, so the structure branch runs only outside
            ' plant mode. Names starting with S carry the structure id after the S.
            If Me.AdvTree1.SelectedNode.Name.StartsWith("S") Then
                Dim NUOVOID As String = Me.AdvTree1.SelectedNode.Name.Substring(1)
                Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.GetStruttura(NUOVOID).Grafica.Bloccato = Not Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.GetStruttura(NUOVOID).Grafica.Bloccato

                If Me.AdvTree1.SelectedNode.Nodes.Count > 0 Then
                    For nodo As Integer = 0 To Me.AdvTree1.SelectedNode.Nodes.Count - 1
                        NUOVOID = Me.AdvTree1.SelectedNode.Nodes(nodo).Name.Substring(1)
                        Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.GetStruttura(NUOVOID).Grafica.Bloccato = Not Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.GetStruttura(NUOVOID).Grafica.Bloccato
                    Next
                End If

            Else
                ' Nodes without the S prefix are category nodes whose Tag holds a structure type.
                ' Every structure of that type on the current level has its lock flag flipped.
                Dim tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI
                tipo = Me.AdvTree1.SelectedNode.Tag

                For nodo As Integer = 0 To Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Count - 1
                    If Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(nodo).Tipo = tipo Then Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(nodo).Grafica.Bloccato = Not Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(nodo).Grafica.Bloccato
                Next

            End If

            Me.Edificio_Mostra()
        End Sub

        Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
            On Error Resume Next
            ' Expansion state is stored on the room data. For a zone node, every room whose unit
            ' GUID equals the id after the bar and whose zone name equals the node text is marked
            ' open. For a unit node, the entry Find returns for that GUID gets UnitaAperta.
            If e.Node.Name.StartsWith("ZONA|") Then
                Dim cIduni As String = e.Node.Name.Split("|"c)(1)
                Dim nomeZona As String = e.Node.Text
                For c As Integer = 0 To Me.pImpianto.collLocali.Count - 1
                    If Me.pImpianto.collLocali(c).GUIDUnita = cIduni AndAlso Me.pImpianto.collLocali(c).NomeZona = nomeZona Then
                        Me.pImpianto.collLocali(c).Zonaperta = True
                    End If
                Next
            ElseIf e.Node.Name.StartsWith("UI|") Then
                Dim cIduni As String = e.Node.Name.Split("|"c)(1)
                Me.pImpianto.collLocali.Find(cIduni).UnitaAperta = True
            End If
        End Sub

        ''' <summary>
        ''' Mirrors AfterExpand, clearing the same flags for the same zone and unit nodes.
        ''' </summary>
        Private Sub AdvTree1_AfterCollapse(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
            On Error Resume Next
            If e.Node.Name.StartsWith("ZONA|") Then

                Dim cIduni As String = e.Node.Name.Split("|"c)(1)
                Dim nomeZona As String = e.Node.Text
                For c As Integer = 0 To Me.pImpianto.collLocali.Count - 1
                    If Me.pImpianto.collLocali(c).GUIDUnita = cIduni AndAlso Me.pImpianto.collLocali(c).NomeZona = nomeZona Then
                        Me.pImpianto.collLocali(c).Zonaperta = False
                    End If
                Next
            ElseIf e.Node.Name.StartsWith("UI|") Then
                Dim cIduni As String = e.Node.Name.Split("|"c)(1)
                Me.pImpianto.collLocali.Find(cIduni).UnitaAperta = False
            End If
        End Sub

        Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
            ' In plant mode a double click goes through the Modifica button handler, so it gets
            ' the same node-prefix routing.
            If OttimizzaPerImpianti Then
                Me.btnEdificio_Modifica.PerformClick()
            Else
                Me.Modifica_Modifica(True)

            End If

        End Sub

        Private Sub AdvTree1_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
            On Error Resume Next
            ' NodeClick forwards only when the node ends up selected, while AfterNodeSelect
            ' forwards every selection; both lead to Selezione_ClicTreeview.
            If e.Node.IsSelected Then
                Me.Selezione_ClicTreeview(e.Node)

            End If
        End Sub

        Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
            On Error Resume Next

            Me.Selezione_ClicTreeview(e.Node)
        End Sub

        'Lista delle GUID degli oggetti raggruppate per layout
        Private Property selezione_listaguid As Dictionary(Of Integer, List(Of Integer))

        Public Sub Selezione_Specchia()
            On Error Resume Next

            ' A new collection replaces the previous one and receives the selected plant objects
            ' on the current level, with level names compared case-insensitively.
            Me.listaOggettiImpiantiSelezionati = New clCollezioneOggetti
            For i As Integer = 0 To Me.pImpianto.collOggetti.Count - 1
                If Me.pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome.ToLower Then
                    If Me.pImpianto.collOggetti(i).Selezionato Then
                        Me.listaOggettiImpiantiSelezionati.Add(Me.pImpianto.collOggetti(i))
                    End If
                End If

            Next
            ' The undo step is pushed only when at least one object will turn, and before any
            ' rotation changes. The loop below repeats the same level and selection tests instead
            ' of walking the collected list.
            If Me.listaOggettiImpiantiSelezionati.Count > 0 Then

                Me.Undo_Push(True)

                For i As Integer = 0 To Me.pImpianto.collOggetti.Count - 1
                    If Me.pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Nome.ToLower Then
                        If Me.pImpianto.collOggetti(i).Selezionato Then

                            ' Rotation is increased by 180 and kept within 0-360. An object at 90
                            ' ends at 270, and one at 180 ends at 0.
                            Me.pImpianto.collOggetti(i).istanzaDisegno.Rotazione = (Me.pImpianto.collOggetti(i).istanzaDisegno.Rotazione + 180) Mod 360
                        End If
                    End If

                Next
                ' The plan is redrawn once, after all rotations.
                Me.Aggiorna(False)
            End If
        End Sub


    End Class

End Namespace
