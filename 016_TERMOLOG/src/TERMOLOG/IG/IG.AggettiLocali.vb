' Maintains wall and room geometry on the building held in pEdificio. It removes overhang entries
' flagged Automatico from every structure, rebuilds a wall's outline polygon so that walls sharing
' an endpoint meet where their side lines cross, and inserts a doubled vertex on a room outline.
' helper_CalcolaIntersezioniFraMuri is the entry point for the wall joins: it resets pDizInter,
' fills pDizioPareti with the indices of the walls to treat, then calls
' helper_CalcolaItersezioni_Muro once per wall. That per-wall method reads pDizioPareti to find
' neighbours and appends endpoint tags to pDizInter, so both lists are shared state that the entry
' point must prepare before any per-wall call. Most routines run under On Error Resume Next, so a
' failing statement is skipped and the routine carries on with whatever it has built so far.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Removes every GliAggetti entry whose Automatico flag is set, on every structure of every
    ''' level, and keeps the other entries in their order. After a removal the scan restarts at
    ''' index 0; otherwise it steps on. A structure is finished when its list is empty or the index
    ''' passes the end. Example: [auto, manual, auto] → remove 0, restart → [manual, auto] → step to
    ''' 1 → remove → [manual] → index 0, then 1 ≥ 1, so move to the next structure.
    ''' </summary>
    Public Sub Aggetti_EliminaAutomatici()
        On Error Resume Next
        Dim StrutturaLoc As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim Ixe As Integer
        For Ix As Integer = 0 To pEdificio.Livelli.Count - 1
            For Ixx As Integer = 0 To pEdificio.Livelli(Ix).Strutture.Count - 1
                StrutturaLoc = pEdificio.Livelli(Ix).Strutture(Ixx)
                Ixe = 0
' Jump target for re-examining the same structure's list at the updated Ixe. A Continue For from
' here moves on to the next structure (Ixx), not to the next list entry.
again:
                If StrutturaLoc.Proprietà.GliAggetti.Count = 0 Then Continue For
                If StrutturaLoc.Proprietà.GliAggetti(Ixe).Automatico Then
                    StrutturaLoc.Proprietà.GliAggetti.RemoveAt(Ixe)
                    Ixe = 0
                Else
                    Ixe = Ixe + 1
                End If
                If StrutturaLoc.Proprietà.GliAggetti.Count = 0 Or Ixe >= StrutturaLoc.Proprietà.GliAggetti.Count Then
                    Continue For
                Else
                    GoTo again
                End If
            Next Ixx
        Next Ix
    End Sub


    ''' <summary>
    ''' Rebuilds muroDaIntersecare.Grafica.Polig, the four-corner outline of one wall on level
    ''' livello. Neighbours listed in pDizioPareti with the same Allineamento are used when one of
    ''' their endpoints lies within 0.001 of this wall's start (first pass) or end (second pass).
    ''' Each such neighbour supplies the crossing points of matching side lines, and these replace
    ''' the corners at that end. The outline is then checked for area and for crossing edges, and
    ''' falls back to a plain rectangle if a check fails. pDizioPareti and pDizInter must already be
    ''' prepared by helper_CalcolaIntersezioniFraMuri.
    ''' </summary>
    Public Sub helper_CalcolaItersezioni_Muro(ByRef muroDaIntersecare As TERMOLOG.Archivi.ElementiGrafici.Struttura, ByVal livello As Integer)
        ' ai muri intersecanti allunga i lati e 
        ' in entrambi ricalcola il poligono interno di muri e, per ogni tutta coppia di rette, calcola se intersecano

        ' in muroDaIntersecare ricalcola il poligono
        On Error Resume Next
        ' A wall with no points has no axis. Leaving here also skips the Clear below, so the
        ' existing polygon stays as it was.
        If muroDaIntersecare.Grafica.Punti.Count = 0 Then Exit Sub

        Dim altroMuroA, altroMuroB As PointF   '2 punti vertici che definiscono il segmento (bordo inferiore) del poligono da intersecare
        Dim altroMuroC, altroMuroD As PointF   '2 punti vertici che definiscono il segmento (bordo superiore) del poligono da intersecare
        Dim muroA, muroB, muroC, muroD As PointF     '4 punti vertici che definiscono il poligono corrente
        Dim puntiIntersezione As New List(Of PointF)

        'salva la geometria del muro da intersecare
        ' salva dati muro da intersecare (muroDaIntersecare)
        Dim xa, ya, xb, yb, spessore As Single
        Dim al As TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO
        ' Punti(0) and Punti(1) are the axis start and end. Every coincidence test below compares
        ' the neighbours' endpoints against these copies.
        xa = muroDaIntersecare.Grafica.Punti(0).X
        ya = muroDaIntersecare.Grafica.Punti(0).Y
        xb = muroDaIntersecare.Grafica.Punti(1).X
        yb = muroDaIntersecare.Grafica.Punti(1).Y
        spessore = muroDaIntersecare.Spessore
        al = muroDaIntersecare.Allineamento
        muroDaIntersecare.Grafica.Polig.Clear()
        ' GetOppositeSide fills muroA..muroD by reference from the axis, thickness and alignment.
        ' A-B and C-D are the two side lines used throughout, and C, A, B, D is the corner order
        ' used whenever the outline falls back to a rectangle.
        TERMOLOG.Archivi.ElementiGrafici.Struttura.GetOppositeSide(xa, ya, xb, yb, spessore, al, muroA, muroB, muroC, muroD)


        Dim flagIntersecato As Boolean
        Dim nLatoB As Integer
        Dim ii, zz As Integer

        ' First pass: joins at this wall's start point (xa, ya). It stops as soon as two points,
        ' one per side line, have been gathered.
        For ii = 0 To pDizioPareti.Count - 1

            zz = pDizioPareti(ii)
            Dim muroAltro As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(livello).Strutture(zz)
            '-------------  calcolo punti intersezione con altro muro
            If muroDaIntersecare.GUID = muroAltro.GUID Then Continue For
            If Not muroDaIntersecare.Allineamento = muroAltro.Allineamento Then Continue For

            'TROVA PUNTI DI INTERSEZIONE MURO CORRENTE CON isimo MURO

            ' calcola i punti di intersecazione con reta 1


            If Math.Abs(muroAltro.Grafica.Punti(0).X - xa) < 0.001 AndAlso Math.Abs(muroAltro.Grafica.Punti(0).Y - ya) < 0.001 Then

                Dim nIntersezioni As Integer = 0
                Dim indexcoin As Integer
                Dim indexcoin2 As Integer
                ' nIntersezioni ends as 0, 1 or 2. It is 1 if the neighbour's "-A" tag is logged
                ' once, and 2 if the tag is logged at least twice (first and last index differ).
                ' An endpoint already logged twice is skipped. Example: for neighbour Y with
                ' pDizInter = [X-A, Y-A, Y-A, Z-A], IndexOf gives 1 and LastIndexOf gives 2, so
                ' the count is 2 and Y is skipped.
                indexcoin = pDizInter.IndexOf(muroAltro.GUID & "-A")
                If Not indexcoin < 0 Then
                    nIntersezioni += 1
                End If
                indexcoin2 = pDizInter.LastIndexOf(muroAltro.GUID & "-A")
                If Not indexcoin = indexcoin2 And Not indexcoin2 = -1 Then
                    nIntersezioni += 1
                End If

                If nIntersezioni = 2 Then
                    Continue For
                Else

                    ' pDizInter holds pairs of the form (this wall's end tag, neighbour's end
                    ' tag), so Count-2 is the first tag of the most recent pair. If that pair
                    ' started from this same end of this wall, the join is not logged again, which
                    ' keeps two walls from repeatedly rejoining each other.
                    If pDizInter.Count > 0 Then

                        If pDizInter(pDizInter.Count - 2) = muroDaIntersecare.GUID & "-A" Then
                            'loops!
                            Continue For
                        End If
                    End If

                    ' The pair is logged before any geometry is computed, so later calls see this
                    ' endpoint as used even if the lines then prove parallel and no point is
                    ' added.
                    pDizInter.Add(muroDaIntersecare.GUID & "-A")
                    pDizInter.Add(muroAltro.GUID & "-A")

                    ' When both walls start at the shared point, their axes run in opposite
                    ' directions from it. The neighbour's sides are therefore taken swapped (its
                    ' C-D fills altroMuroA-B) so that each side line of this wall is paired with
                    ' the matching one of the neighbour. Start-to-end joins keep the normal order.
                    TERMOLOG.Archivi.ElementiGrafici.Struttura.GetOppositeSide(muroAltro.Grafica.Punti(0).X, muroAltro.Grafica.Punti(0).Y, muroAltro.Grafica.Punti(1).X, muroAltro.Grafica.Punti(1).Y, muroAltro.Spessore, muroAltro.Allineamento, _
                               altroMuroC, altroMuroD, altroMuroA, altroMuroB)  ' mur corrente su muro studiato, le coppie stanno parallele , necessario escambiare i punti
                    ' Each Line2D is built from a point and a direction (end minus start), so it
                    ' is the infinite line through a side, not the segment. The crossing may lie
                    ' beyond the wall's own corners.
                    Dim retaMurocorrente As New WW.Math.Geometry.Line2D(muroA.X, muroA.Y, muroB.X - muroA.X, muroB.Y - muroA.Y)
                    Dim retaAltroMuro As New WW.Math.Geometry.Line2D(altroMuroA.X, altroMuroA.Y, altroMuroB.X - altroMuroA.X, altroMuroB.Y - altroMuroA.Y)
                    ' An angle below 0.01 between the two directions counts as parallel. This
                    ' neighbour then contributes no points, although its pair is already logged.
                    If Math.Abs(WW.Math.Vector2D.GetAngle(retaMurocorrente.Direction, retaAltroMuro.Direction)) < 0.01 Then
                        ' rette parallele
                        Continue For
                    Else
                        ' rette non parallele
                        ' verifica che intersecano
                        If WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro) Is Nothing Then
                            ' When GetIntersection returns Nothing, corner muroA is recorded
                            ' twice; after de-duplication this leaves a single point.
                            puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                            puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                        Else
                            ' The first point is where the A-B side lines cross and the second is
                            ' where the C-D side lines cross. Together they replace this wall's
                            ' two corners at the joined end.
                            Dim iPt As WW.Math.Point2D = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                            puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))
                            ' adesso controlla il retta opposta
                            retaMurocorrente = New WW.Math.Geometry.Line2D(muroC.X, muroC.Y, muroD.X - muroC.X, muroD.Y - muroC.Y)
                            retaAltroMuro = New WW.Math.Geometry.Line2D(altroMuroC.X, altroMuroC.Y, altroMuroD.X - altroMuroC.X, altroMuroD.Y - altroMuroC.Y)
                            iPt = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                            puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))

                        End If


                    End If

                    ' flagIntersecato records that the start pass produced points, which decides
                    ' below which end of the rectangle the points replace. Only the first pass
                    ' sets it.
                    flagIntersecato = True
                End If

            End If

            If puntiIntersezione.Count = 2 Then Exit For


            ' Same join when the neighbour's end Punti(1) meets this wall's start. The neighbour's
            ' tag is "-B", and its sides keep their order because both axes run the same way
            ' through the shared point.
            If Math.Abs(muroAltro.Grafica.Punti(1).X - xa) < 0.001 AndAlso Math.Abs(muroAltro.Grafica.Punti(1).Y - ya) < 0.001 Then

                ' nLatoB counts logged occurrences of the neighbour's "-B" tag, capped at 2, the
                ' same way nIntersezioni does above.
                nLatoB = 0
                Dim indexcoin As Integer
                Dim indexcoin2 As Integer
                indexcoin = pDizInter.IndexOf(muroAltro.GUID & "-B")
                If Not indexcoin < 0 Then
                    nLatoB += 1
                End If
                indexcoin2 = pDizInter.LastIndexOf(muroAltro.GUID & "-B")
                If Not indexcoin = indexcoin2 And Not indexcoin2 = -1 Then
                    nLatoB += 1
                End If

                If nLatoB = 2 Then
                    Continue For
                Else

                    If pDizInter.Count > 0 Then

                        If pDizInter(pDizInter.Count - 2) = muroDaIntersecare.GUID & "-A" Then
                            'loops!
                            Continue For
                        End If
                    End If

                    pDizInter.Add(muroDaIntersecare.GUID & "-A")
                    pDizInter.Add(muroAltro.GUID & "-B")


                    TERMOLOG.Archivi.ElementiGrafici.Struttura.GetOppositeSide(muroAltro.Grafica.Punti(0).X, muroAltro.Grafica.Punti(0).Y, muroAltro.Grafica.Punti(1).X, muroAltro.Grafica.Punti(1).Y, muroAltro.Spessore, muroAltro.Allineamento, _
                               altroMuroA, altroMuroB, altroMuroC, altroMuroD)
                    Dim retaMurocorrente As New WW.Math.Geometry.Line2D(muroA.X, muroA.Y, muroB.X - muroA.X, muroB.Y - muroA.Y)
                    Dim retaAltroMuro As New WW.Math.Geometry.Line2D(altroMuroA.X, altroMuroA.Y, altroMuroB.X - altroMuroA.X, altroMuroB.Y - altroMuroA.Y)
                    If Math.Abs(WW.Math.Vector2D.GetAngle(retaMurocorrente.Direction, retaAltroMuro.Direction)) < 0.01 Then
                        ' rette parallele
                        Continue For
                    Else
                        ' rette non parallele
                        ' verifica che intersecano
                        If WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro) Is Nothing Then
                            puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                            puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                        Else
                            Dim iPt As WW.Math.Point2D = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                            puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))


                            ' adesso controlla il retta opposta
                            retaMurocorrente = New WW.Math.Geometry.Line2D(muroC.X, muroC.Y, muroD.X - muroC.X, muroD.Y - muroC.Y)
                            retaAltroMuro = New WW.Math.Geometry.Line2D(altroMuroC.X, altroMuroC.Y, altroMuroD.X - altroMuroC.X, altroMuroD.Y - altroMuroC.Y)
                            iPt = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                            puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))

                        End If

                    End If

                    flagIntersecato = True
                End If

            End If

            If puntiIntersezione.Count = 2 Then Exit For


        Next


        ' secondo lato
        For ii = 0 To pDizioPareti.Count - 1

            zz = pDizioPareti(ii)
            Dim muroAltro As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(livello).Strutture(zz)
            '-------------  calcolo punti intersezione con altro muro
            If muroDaIntersecare.GUID = muroAltro.GUID Then Continue For
            If Not muroDaIntersecare.Allineamento = muroAltro.Allineamento Then Continue For

            ' Neighbour start meets this end: both axes run the same way, so the side order is
            ' kept.
            If Math.Abs(muroAltro.Grafica.Punti(0).X - xb) < 0.001 AndAlso Math.Abs(muroAltro.Grafica.Punti(0).Y - yb) < 0.001 Then

                Dim nIntersezioni As Integer = 0
                Dim indexcoin As Integer
                Dim indexcoin2 As Integer
                indexcoin = pDizInter.IndexOf(muroAltro.GUID & "-A")
                If Not indexcoin < 0 Then
                    nIntersezioni += 1
                End If
                indexcoin2 = pDizInter.LastIndexOf(muroAltro.GUID & "-A")
                If Not indexcoin = indexcoin2 And Not indexcoin2 = -1 Then
                    nIntersezioni += 1
                End If

                If nIntersezioni = 2 Then
                    Continue For
                Else

                    If pDizInter.Count > 0 Then

                        If pDizInter(pDizInter.Count - 2) = muroDaIntersecare.GUID & "-B" Then
                            'loops!
                            Continue For
                        End If
                    End If

                    pDizInter.Add(muroDaIntersecare.GUID & "-B")
                    pDizInter.Add(muroAltro.GUID & "-A")


                    TERMOLOG.Archivi.ElementiGrafici.Struttura.GetOppositeSide(muroAltro.Grafica.Punti(0).X, muroAltro.Grafica.Punti(0).Y, muroAltro.Grafica.Punti(1).X, muroAltro.Grafica.Punti(1).Y, muroAltro.Spessore, muroAltro.Allineamento, _
                               altroMuroA, altroMuroB, altroMuroC, altroMuroD)
                    Dim retaMurocorrente As New WW.Math.Geometry.Line2D(muroA.X, muroA.Y, muroB.X - muroA.X, muroB.Y - muroA.Y)
                    Dim retaAltroMuro As New WW.Math.Geometry.Line2D(altroMuroA.X, altroMuroA.Y, altroMuroB.X - altroMuroA.X, altroMuroB.Y - altroMuroA.Y)
                    If Math.Abs(WW.Math.Vector2D.GetAngle(retaMurocorrente.Direction, retaAltroMuro.Direction)) < 0.01 Then
                        ' rette parallele
                        Continue For
                    Else
                        ' rette non parallele
                        ' verifica che intersecano
                        If WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro) Is Nothing Then
                            puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                            puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                        Else
                            Dim iPt As WW.Math.Point2D = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                            puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))

                            retaMurocorrente = New WW.Math.Geometry.Line2D(muroC.X, muroC.Y, muroD.X - muroC.X, muroD.Y - muroC.Y)
                            retaAltroMuro = New WW.Math.Geometry.Line2D(altroMuroC.X, altroMuroC.Y, altroMuroD.X - altroMuroC.X, altroMuroD.Y - altroMuroC.Y)
                            iPt = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                            puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))


                        End If

                    End If

                End If

            End If

            If puntiIntersezione.Count = 4 Then Exit For


            If Math.Abs(muroAltro.Grafica.Punti(1).X - xb) < 0.001 AndAlso Math.Abs(muroAltro.Grafica.Punti(1).Y - yb) < 0.001 Then

                ' nLatoB counts how often the other wall's "-B" tag is already logged.
                nLatoB = 0
                Dim indexcoin As Integer
                Dim indexcoin2 As Integer
                indexcoin = pDizInter.IndexOf(muroAltro.GUID & "-B")
                If Not indexcoin < 0 Then
                    nLatoB += 1
                End If
                indexcoin2 = pDizInter.LastIndexOf(muroAltro.GUID & "-B")
                If Not indexcoin = indexcoin2 And Not indexcoin2 = -1 Then
                    nLatoB += 1
                End If
                If nLatoB = 2 Then Continue For

                If pDizInter.Count > 0 Then

                    If pDizInter(pDizInter.Count - 2) = muroDaIntersecare.GUID & "-B" Then
                        'loops!
                        Continue For
                    End If
                End If

                pDizInter.Add(muroDaIntersecare.GUID & "-B")
                pDizInter.Add(muroAltro.GUID & "-B")


                ' Neighbour end meets this end: the axes are opposed, so the sides are swapped as
                ' in the start-to-start case.
                TERMOLOG.Archivi.ElementiGrafici.Struttura.GetOppositeSide(muroAltro.Grafica.Punti(0).X, muroAltro.Grafica.Punti(0).Y, muroAltro.Grafica.Punti(1).X, muroAltro.Grafica.Punti(1).Y, muroAltro.Spessore, muroAltro.Allineamento, _
                           altroMuroC, altroMuroD, altroMuroA, altroMuroB)  ' mur corrente su muro studiato, le coppie stanno parallele , necessario escambiare i punti
                Dim retaMurocorrente As New WW.Math.Geometry.Line2D(muroA.X, muroA.Y, muroB.X - muroA.X, muroB.Y - muroA.Y)
                Dim retaAltroMuro As New WW.Math.Geometry.Line2D(altroMuroA.X, altroMuroA.Y, altroMuroB.X - altroMuroA.X, altroMuroB.Y - altroMuroA.Y)
                If Math.Abs(WW.Math.Vector2D.GetAngle(retaMurocorrente.Direction, retaAltroMuro.Direction)) < 0.01 Then
                    ' rette parallele
                    Continue For
                Else
                    ' rette non parallele
                    ' verifica che intersecano
                    If WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro) Is Nothing Then
                        puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                        puntiIntersezione.Add(New PointF(muroA.X, muroA.Y))
                    Else
                        Dim iPt As WW.Math.Point2D = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                        puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))

                        retaMurocorrente = New WW.Math.Geometry.Line2D(muroC.X, muroC.Y, muroD.X - muroC.X, muroD.Y - muroC.Y)
                        retaAltroMuro = New WW.Math.Geometry.Line2D(altroMuroC.X, altroMuroC.Y, altroMuroD.X - altroMuroC.X, altroMuroD.Y - altroMuroC.Y)
                        iPt = WW.Math.Geometry.Line2D.GetIntersection(retaMurocorrente, retaAltroMuro)
                        puntiIntersezione.Add(New PointF(iPt.X, iPt.Y))

                    End If

                End If

            End If

            If puntiIntersezione.Count = 4 Then Exit For

        Next


        ' GG keeps the collected points in order, dropping any point within 0.001 on both axes of
        ' one already kept.
        Dim GG As New List(Of PointF)
        For ii = 0 To puntiIntersezione.Count - 1
            Dim exist As Boolean = False
            For iii = 0 To GG.Count - 1
                If Math.Abs(GG.Item(iii).X - puntiIntersezione.Item(ii).X) < 0.001 AndAlso Math.Abs(GG.Item(iii).Y - puntiIntersezione.Item(ii).Y) < 0.001 Then exist = True : Exit For
            Next

            If exist = False Then
                GG.Add(puntiIntersezione(ii))
            End If
        Next

        ' With no join found, the outline is the plain rectangle C, A, B, D.
        If GG.Count = 0 Then
            muroDaIntersecare.Grafica.Polig.Add(muroC)
            muroDaIntersecare.Grafica.Polig.Add(muroA)
            muroDaIntersecare.Grafica.Polig.Add(muroB)
            muroDaIntersecare.Grafica.Polig.Add(muroD)
        Else
            muroDaIntersecare.Grafica.Polig.Clear()
            ' Exactly two distinct points means only one end was joined. If the start pass
            ' produced them, they take the place of corners C and A (as GG1, GG0) while B and D
            ' stay. Otherwise C and A stay and the points replace B and D, giving C, A, GG0, GG1.
            If GG.Count = 2 Then
                If flagIntersecato = True Then
                    muroDaIntersecare.Grafica.Polig.Add(GG.Item(1))
                    muroDaIntersecare.Grafica.Polig.Add(GG.Item(0))
                    muroDaIntersecare.Grafica.Polig.Add(muroB)
                    muroDaIntersecare.Grafica.Polig.Add(muroD)

                Else
                    muroDaIntersecare.Grafica.Polig.Add(muroC)
                    muroDaIntersecare.Grafica.Polig.Add(muroA)
                    muroDaIntersecare.Grafica.Polig.Add(GG.Item(0))
                    muroDaIntersecare.Grafica.Polig.Add(GG.Item(1))

                End If
            Else
                ' Other counts use the raw list in the order 0, 1, 3, 2: start A-side, start
                ' C-side, end C-side, end A-side. This walks around the quadrilateral instead of
                ' across it. If fewer than four raw points exist, the failing Add statements are
                ' skipped, leaving a short polygon that the area check below replaces.
                muroDaIntersecare.Grafica.Polig.Add(puntiIntersezione(0))
                muroDaIntersecare.Grafica.Polig.Add(puntiIntersezione(1))
                muroDaIntersecare.Grafica.Polig.Add(puntiIntersezione(3))
                muroDaIntersecare.Grafica.Polig.Add(puntiIntersezione(2))
            End If
        End If


        Dim Seg As New WW.Math.Geometry.Polygon2D
        For i = 0 To muroDaIntersecare.Grafica.Polig.Count - 1
            Seg.Add(New WW.Math.Point2D(muroDaIntersecare.Grafica.Polig.Item(i).X, muroDaIntersecare.Grafica.Polig.Item(i).Y))
        Next

        ' areapoli is the new outline's absolute area and areag is twice the absolute area of
        ' GetPoligonoMuro. An outline under 0.01 or larger than areag is replaced by the GetVertex
        ' corners. Example: a plain area of 1.2 gives a limit of 2.4, so a joined outline of 1.35
        ' is kept and one of 3.0 is replaced.
        Dim areapoli As Single = Math.Abs(Seg.GetArea)
        Dim areag As Single = Math.Abs(muroDaIntersecare.GetPoligonoMuro().GetArea()) * 2


        If (areapoli < 0.01 OrElse areag < areapoli) Then
            muroDaIntersecare.Grafica.Polig.Clear()
            Dim A, B, C, D As WW.Math.Point2D
            muroDaIntersecare.GetVertex(A, B, C, D)
            muroDaIntersecare.Grafica.Polig.Add(New PointF(A.X, A.Y))
            muroDaIntersecare.Grafica.Polig.Add(New PointF(B.X, B.Y))
            muroDaIntersecare.Grafica.Polig.Add(New PointF(C.X, C.Y))
            muroDaIntersecare.Grafica.Polig.Add(New PointF(D.X, D.Y))

        End If


        ' A four-corner outline is tested for crossing edges. The first point is appended so the
        ' edge list wraps, and each edge is compared with every other edge. On any crossing the
        ' outline resets to C, A, B, D; otherwise the appended closing point is removed again.
        If muroDaIntersecare.Grafica.Polig.Count = 4 Then
            Dim B_sonoSegmentiIntersecanti As Boolean = False
            muroDaIntersecare.Grafica.Polig.Add(muroDaIntersecare.Grafica.Polig(0))
            For i_ As Integer = 0 To muroDaIntersecare.Grafica.Polig.Count - 2
                Dim seg1 As New WW.Math.Geometry.Segment2D(muroDaIntersecare.Grafica.Polig.Item(i_).X, muroDaIntersecare.Grafica.Polig.Item(i_).Y, muroDaIntersecare.Grafica.Polig.Item(i_ + 1).X, muroDaIntersecare.Grafica.Polig.Item(i_ + 1).Y)
                ' Each edge is shortened at both ends so that edges which merely share a vertex
                ' are not reported as crossing.
                seg1 = helper_CalcolaItersezioni_Muro_ContraiSegmento(seg1)

                For k = 0 To muroDaIntersecare.Grafica.Polig.Count - 2
                    If Not i_ = k Then
                        Dim seg2 As New WW.Math.Geometry.Segment2D(muroDaIntersecare.Grafica.Polig.Item(k).X, muroDaIntersecare.Grafica.Polig.Item(k).Y, muroDaIntersecare.Grafica.Polig.Item(k + 1).X, muroDaIntersecare.Grafica.Polig.Item(k + 1).Y)
                        seg2 = helper_CalcolaItersezioni_Muro_ContraiSegmento(seg2)
                        If WW.Math.Geometry.Segment2D.Intersects(seg1, seg2) = True Then
                            B_sonoSegmentiIntersecanti = True
                            Exit For
                        End If
                    End If
                Next

                If B_sonoSegmentiIntersecanti = True Then
                    Exit For
                End If
            Next

            If B_sonoSegmentiIntersecanti = True Then
                muroDaIntersecare.Grafica.Polig.Clear()
                muroDaIntersecare.Grafica.Polig.Add(muroC)
                muroDaIntersecare.Grafica.Polig.Add(muroA)
                muroDaIntersecare.Grafica.Polig.Add(muroB)
                muroDaIntersecare.Grafica.Polig.Add(muroD)
            Else
                muroDaIntersecare.Grafica.Polig.RemoveAt(muroDaIntersecare.Grafica.Polig.Count - 1)
            End If



        End If


    End Sub

    ''' <summary>
    ''' Returns the segment moved inward by 0.001 at each end along its unit direction. Example:
    ''' (0,0)-(1,0) becomes (0.001,0)-(0.999,0).
    ''' </summary>
    Private Shared Function helper_CalcolaItersezioni_Muro_ContraiSegmento(ByVal seg As WW.Math.Geometry.Segment2D) As WW.Math.Geometry.Segment2D
        ' restringe il segmento, applicazione cursoria quindi non fa tutti i controlli !
        On Error Resume Next
        Dim deltaV As WW.Math.Vector2D = seg.GetDelta()
        deltaV.Normalize()
        Dim ContrsforzoCosta As Double : ContrsforzoCosta = 0.001
        seg.Start = New WW.Math.Point2D(seg.Start.X + ContrsforzoCosta * deltaV.X, seg.Start.Y + ContrsforzoCosta * deltaV.Y)

        seg.End = New WW.Math.Point2D(seg.End.X - ContrsforzoCosta * deltaV.X, seg.End.Y - ContrsforzoCosta * deltaV.Y)
        Return seg
    End Function


    ''' <summary>
    ''' Entry point for wall joins on level livello, which defaults to Livelli_LivelloCorrente(). It
    ''' collects the indices of MURO structures into pDizioPareti (only selected ones when
    ''' SuSelezione is True), then processes each wall. The two loops must stay in this order,
    ''' because every per-wall call scans the whole of pDizioPareti for neighbours.
    ''' </summary>
    Public Sub helper_CalcolaIntersezioniFraMuri(ByVal SuSelezione As Boolean, Optional ByVal livello As Integer = -1)
        ' calcola le interesioni per i muri che non sono stati travati scansionando
        ' (1) Livelli_LivelloCorrente
        ' (2) helper_CalcolaItersezioni_Muro

        On Error Resume Next

        ' A fresh pDizInter per run means tags from a previous run cannot block joins. Within a
        ' run, walls processed earlier do affect later ones, so the result depends on the order of
        ' Strutture.
        pDizInter = New List(Of String)
        If livello = -1 Then livello = Livelli_LivelloCorrente()


        pDizioPareti.Clear()
        Dim muroCorrente As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim isimoMuro As Integer

        ' scansiona e cataloga muri
        For isimoMuro = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            muroCorrente = pEdificio.Livelli(livello).Strutture(isimoMuro)
            ' controlla se muro
            If Not muroCorrente.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO Then Continue For
            ' controlla se è selezionato
            If SuSelezione = True Then
                If Not muroCorrente.Grafica.Selezionata = True Then Continue For
            End If
            ' cataloga muro corrente aggiungendo a dizionario indice
            pDizioPareti.Add(isimoMuro)

        Next

        'multiplo partecipazione
        For ixm As Integer = 0 To pDizioPareti.Count - 1

            isimoMuro = pDizioPareti(ixm)
            ' individua muro
            muroCorrente = pEdificio.Livelli(livello).Strutture(isimoMuro)
            ' controlla la tipologia
            If Not muroCorrente.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO Then Continue For

            ' controlla se è selezionato
            If SuSelezione = True Then
                If Not muroCorrente.Grafica.Selezionata = True Then Continue For
            End If

            ' si è trovato un muro, adesso intersecalo con gli altri
            helper_CalcolaItersezioni_Muro(muroCorrente, livello)
        Next
    End Sub

    ''' <summary>
    ''' Undo_Push(True) is called once, before any room is changed. Every structure on the current
    ''' level for which IsLocale() is true is then passed to Locali_GonfiaVersoEsterno in turn.
    ''' </summary>
    Public Function Locali_GonfiaTuttoVersoEsterno()
        Undo_Push(True)

        Dim Strut = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture

        For Each Locale As TERMOLOG.Archivi.ElementiGrafici.Struttura In From ee In Strut Where ee.IsLocale()
            Locali_GonfiaVersoEsterno(Locale)
        Next


    End Function


    ''' <summary>
    ''' Looks for an edge of the room outline lying within 0.01 of (x, y) and inserts that edge's
    ''' closest point to it as two coincident vertices. The outline needs more than two points. The
    ''' function returns True in every case, whether or not anything was inserted.
    ''' </summary>
    Private Function Locali_PossoAggiungere_PuntoDoppio(ByVal x As Single, ByVal y As Single, ByVal Locale As ElementiGrafici.Struttura) As Boolean

        Dim PuntoCorr As New WW.Math.Point2D(x, y)

        If Locale.Grafica.Punti.Count > 2 Then
            For i As Integer = 0 To Locale.Grafica.Punti.Count - 1
                Dim i_1 As Integer
                ' i_1 wraps the last vertex back to 0 so the closing edge is checked too.
                If i = Locale.Grafica.Punti.Count - 1 Then i_1 = 0 Else i_1 = i + 1

                ' If the point lies within 0.01 of either end of the current edge, the whole loop
                ' ends with no insertion, since a vertex already exists there.
                If Math.Abs(Locale.Grafica.Punti(i).X - x) < 0.01F AndAlso _
                  Math.Abs(Locale.Grafica.Punti(i).Y - y) < 0.01F Then Exit For
                If Math.Abs(Locale.Grafica.Punti(i_1).X - x) < 0.01F AndAlso _
                  Math.Abs(Locale.Grafica.Punti(i_1).Y - y) < 0.01F Then Exit For


                Dim PuntiSeg As New WW.Math.Geometry.Segment2D(New WW.Math.Point2D(Locale.Grafica.Punti(i).X, Locale.Grafica.Punti(i).Y), New WW.Math.Point2D(Locale.Grafica.Punti(i_1).X, Locale.Grafica.Punti(i_1).Y))
                ' Example: for the square (0,0), (10,0), (10,10), (0,10) and the point (5, 0.005),
                ' edge 0 is at distance 0.005, so (5,0) is inserted twice at index 1 and the
                ' outline becomes (0,0), (5,0), (5,0), (10,0), and so on.
                If Math.Abs(PuntiSeg.GetDistance(PuntoCorr)) < 0.01F Then
                    PuntoCorr = PuntiSeg.GetClosestPoint(PuntoCorr)
                    ' Inserting the same point twice at i+1 places two coincident vertices between
                    ' i and i_1. The room is also marked Selezionata.
                    Locale.Grafica.Punti.Insert(i + 1, New PointF(PuntoCorr.X, PuntoCorr.Y))
                    Locale.Grafica.Punti.Insert(i + 1, New PointF(PuntoCorr.X, PuntoCorr.Y))
                    Locale.Grafica.Selezionata = True
                    Exit For
                End If
            Next
        End If
        Return True

    End Function

End Class
End Namespace
