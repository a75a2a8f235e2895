' Reshapes and splits walls on the levels held in pEdificio. Modifica_Pareti_Raccorda_DuePareti
' joins two walls by moving one end of each onto the crossing of the lines through their Punti,
' and can split a wall there when the other wall only meets its interior.
' Modifica_Pareti_Spezza_Tutte runs Modifica_Pareti_Spezza_Livello on every level. That method
' keeps calling Modifica_Pareti_Spezza_ParetiAtXY with each wall's two end points until a pass
' adds no structures, and each such call splits at most one other wall and snaps the splitting
' wall's end. The shared flag pUNDOFatto limits batch joins to a single Undo_Push, and the join,
' split-all and split-from-selection entry points finish by calling
' helper_CalcolaIntersezioniFraMuri.
Imports WW.Math.Geometry
Imports WW.Math
Imports System.Math
Imports TERMOLOG.Archivi.Edificio
Imports System.Collections.Generic
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports BRALEREX_DATABASE_SVILUPPO.Strutture
Imports TERMOLOG.Archivi.Edificio.Zona
Imports BRALEREX_DATABASE_SVILUPPO.ClassiCategorieGenerali
Imports BRALEREX_DATABASE_SVILUPPO.UnitàTecnologiche
Imports TERMOLOG.Archivi.ElementiGrafici.GraficaStrutture

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


#Region "FUNZIONI PER la MODIFICA DELLE STRUTTURE"



    ''' <summary>
    ''' Returns True once both walls are reshaped, and False when the lines are parallel or a
    ''' distance rule rejects the join. A distanzaMassima at or below zero disables every distance
    ''' check and the SoloEstremità check. With undoON False, only the first call after pUNDOFatto
    ''' is cleared pushes a snapshot, so a batch of joins undoes as one step. On Error Resume Next
    ''' makes a failing line continue with the next one.
    ''' </summary>
    Public Function Modifica_Pareti_Raccorda_DuePareti(muro1 As ElementiGrafici.Struttura,
                                                       muro2 As ElementiGrafici.Struttura,
                                                       segnala As Boolean,
                                                       distanzaMassima As Single,
                                                       undoON As Boolean,
                                                       SoloEstremità As Boolean,
                                                       livello As Integer) As Boolean

        'muro1 deve essere più lungo o uguale?
        On Error Resume Next
        Dim retta1 As Line2D
        Dim retta2 As Line2D
        retta1 = New Line2D(muro1.Grafica.Punti(0).X, muro1.Grafica.Punti(0).Y, muro1.Grafica.Punti(1).X - muro1.Grafica.Punti(0).X, muro1.Grafica.Punti(1).Y - muro1.Grafica.Punti(0).Y)
        retta2 = New Line2D(muro2.Grafica.Punti(0).X, muro2.Grafica.Punti(0).Y, muro2.Grafica.Punti(1).X - muro2.Grafica.Punti(0).X, muro2.Grafica.Punti(1).Y - muro2.Grafica.Punti(0).Y)
        Dim punto As Point2D
        ' GetIntersection works on the unbounded lines, so it has no value only for parallel
        ' walls; the wall ends themselves need not touch.
        If Line2D.GetIntersection(retta1, retta2).HasValue Then
            If undoON Then
                Undo_Push(True)
            Else
                If Not pUNDOFatto Then
                    Undo_Push(True)
                    pUNDOFatto = True
                End If
            End If

            punto = Line2D.GetIntersection(retta1, retta2).Value

            Dim lu As Single = muro1.Grafica.Lunghezza
            Dim dist1 As Single = Sqrt((muro1.Grafica.Punti(0).X - punto.X) ^ 2 + (muro1.Grafica.Punti(0).Y - punto.Y) ^ 2)
            Dim dist2 As Single = Sqrt((muro1.Grafica.Punti(1).X - punto.X) ^ 2 + (muro1.Grafica.Punti(1).Y - punto.Y) ^ 2)
            Dim solop1Muro1 As Boolean = False
            Dim solop2Muro1 As Boolean = False
            ' The point is inside muro1 only when it is closer than the wall length to both ends;
            ' otherwise the nearer end moves. For example, muro1 from (0,0) to (10,0) and a point
            ' at (12,0) give dist1 12 and dist2 2, so solop1Muro1 is set and Punti(1) later
            ' becomes (12,0), an extension of 2.
            If (Not ((dist1 < lu) And (dist2 < lu))) Then
                If dist1 > dist2 Then
                    solop1Muro1 = True
                Else
                    solop2Muro1 = True
                End If

                ' With distanzaMassima 1, the example above is rejected because its gap of 2
                ' exceeds the limit.
                If distanzaMassima > 0 Then
                    If Min(dist1, dist2) > distanzaMassima Then
                        Return False
                    End If
                End If
            End If
            lu = muro2.Grafica.Lunghezza
            dist1 = Sqrt((muro2.Grafica.Punti(0).X - punto.X) ^ 2 + (muro2.Grafica.Punti(0).Y - punto.Y) ^ 2)
            dist2 = Sqrt((muro2.Grafica.Punti(1).X - punto.X) ^ 2 + (muro2.Grafica.Punti(1).Y - punto.Y) ^ 2)
            Dim solop1Muro2 As Boolean = False
            Dim solop2Muro2 As Boolean = False
            Dim spezza As Boolean = False
            ' Same test for muro2, setting the flags that decide which of its ends moves.
            If (Not ((dist1 < lu) And (dist2 < lu))) Then

                If dist1 > dist2 Then
                    solop1Muro2 = True
                Else
                    solop2Muro2 = True
                End If

                If distanzaMassima > 0 Then
                    If Min(dist1, dist2) > distanzaMassima Then
                        Return False
                    End If
                End If
            End If

            ' The point lies within muro1, so the join is a T. dmin is the gap from the point to
            ' the muro2 end that will move, and it stays 0 when muro2 also contains the point,
            ' which always passes. Passing sets spezza so both walls are split at the point
            ' afterwards.
            If distanzaMassima > 0 Then
                If solop1Muro1 = False And solop2Muro1 = False Then
                    If SoloEstremità Then
                        Return False
                    End If
                    Dim dmin As Single
                    If solop2Muro2 Then dmin = Sqrt((punto.X - muro2.Grafica.Punti(0).X) ^ 2 + (punto.Y - muro2.Grafica.Punti(0).Y) ^ 2)
                    If solop1Muro2 Then dmin = Sqrt((punto.X - muro2.Grafica.Punti(1).X) ^ 2 + (punto.Y - muro2.Grafica.Punti(1).Y) ^ 2)

                    If dmin > distanzaMassima Then
                        Return False
                    End If
                    spezza = True

                End If
            End If
            ' Mirror case: the point lies within muro2, and muro1's moving end must be within
            ' distanzaMassima of it.
            If distanzaMassima > 0 Then
                If solop1Muro2 = False And solop2Muro2 = False Then
                    If SoloEstremità Then
                        Return False
                    End If
                    Dim dmin As Single
                    If solop2Muro1 Then dmin = Sqrt((punto.X - muro1.Grafica.Punti(0).X) ^ 2 + (punto.Y - muro1.Grafica.Punti(0).Y) ^ 2)
                    If solop1Muro1 Then dmin = Sqrt((punto.X - muro1.Grafica.Punti(1).X) ^ 2 + (punto.Y - muro1.Grafica.Punti(1).Y) ^ 2)

                    If dmin > distanzaMassima Then
                        Return False
                    End If
                    spezza = True

                End If
            End If

            ' Moving Punti(1) changes only the far end, and no window adjustment follows it.
            If solop1Muro1 Then
                muro1.Grafica.Punti(1) = New PointF(punto.X, punto.Y)
            End If
            ' l is the old length minus the new one, so -l is the growth; going from 10 to 12
            ' passes 2, and a shortening passes a negative value. Only moves of the start point
            ' are followed by Modifica_SistemaFinestreFuoriMuro.
            If solop2Muro1 Then
                Dim l As Single = muro1.Grafica.Lunghezza
                muro1.Grafica.Punti(0) = New PointF(punto.X, punto.Y)
                l = l - muro1.Grafica.Lunghezza
                Modifica_SistemaFinestreFuoriMuro(livello, muro1, -l)
            End If
            If solop1Muro2 Then
                muro2.Grafica.Punti(1) = New PointF(punto.X, punto.Y)
            End If
            If solop2Muro2 Then
                Dim l As Single = muro2.Grafica.Lunghezza
                muro2.Grafica.Punti(0) = New PointF(punto.X, punto.Y)
                l = l - muro2.Grafica.Lunghezza
                Modifica_SistemaFinestreFuoriMuro(livello, muro2, -l)
            End If
            ' The split runs after both walls have their new ends, so it uses the final crossing
            ' point.
            If spezza Then
                Modifica_Pareti_Spezza_PareteAtP(CSng(punto.X), CSng(punto.Y), muro1, False, False)
                Modifica_Pareti_Spezza_PareteAtP(CSng(punto.X), CSng(punto.Y), muro2, False, False)
            End If

            ' The selection is narrowed to just the two walls while intersections are recomputed,
            ' then it is cleared again before the redraw.
            Selezione_SelezionaTutto(False)

            muro1.Grafica.Selezionata = True
            muro2.Grafica.Selezionata = True

            helper_CalcolaIntersezioniFraMuri(True, -1)
            muro1.Grafica.Selezionata = False
            muro2.Grafica.Selezionata = False
            Aggiorna(False)

            Return True
        Else
            If segnala Then MsgBox(My.Resources.Pareti_non_raccordabili, vbInformation, My.Resources.Attenzione)
            Return False
        End If
    End Function


    ''' <summary>
    ''' Splits walls on every level as one undoable step, with the progress bar advancing once per
    ''' level. pUNDOFatto is cleared so that the next call relying on it pushes a fresh snapshot. No
    ''' return value is assigned, so the function returns False.
    ''' </summary>
    Public Function Modifica_Pareti_Spezza_Tutte(undoON As Boolean) As Boolean
        On Error Resume Next
        pUNDOFatto = False
        PanelTAB2.Visible = True
        ProgressBarAnalisi.Value = 0
        ProgressBarAnalisi.Maximum = pEdificio.Livelli.Count
        ProgressBarAnalisi.Visible = True
        Application.DoEvents()
        ' count and count2 total the structures over all levels before and after splitting.
        Dim count As Integer = 0
        Dim count2 As Integer = 0
        For i = 0 To pEdificio.Livelli.Count - 1
            count = count + pEdificio.Livelli(i).Strutture.Count
        Next
        Undo_Push(True)
        For i = 0 To pEdificio.Livelli.Count - 1
            Modifica_Pareti_Spezza_Livello(i, undoON)
            ProgressBarAnalisi.Value += 1
            Application.DoEvents()
        Next

        For i = 0 To pEdificio.Livelli.Count - 1
            count2 = count2 + pEdificio.Livelli(i).Strutture.Count()
        Next
        ' An unchanged total is taken to mean nothing was split, so the snapshot pushed before the
        ' loop is discarded.
        If count = count2 Then
            Undo_KillLast()
        End If
        ' Intersections are recomputed once after every level has been processed, not once per
        ' level.
        helper_CalcolaIntersezioniFraMuri(False, -1)
        PanelTAB2.Visible = False
        ProgressBarAnalisi.Visible = False

        Application.DoEvents()
    End Function


    ''' <summary>
    ''' Repeats passes over the level until a pass leaves the structure count unchanged, or until
    ''' lim has counted down 1000 passes that changed it. The first wall whose end splits another
    ''' ends the pass with Exit For, because the For bound was evaluated once and the collection has
    ''' since grown; the next pass restarts from index 0. No return value is assigned, so the
    ''' function returns False.
    ''' </summary>
    Public Function Modifica_Pareti_Spezza_Livello(livello As Integer, undoON As Boolean) As Boolean
        On Error Resume Next
        Dim lim As Integer = 1000
        Dim count As Integer = pEdificio.Livelli(livello).Strutture.Count()
        While 1

            For i = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
                Dim s As Struttura = pEdificio.Livelli(livello).Strutture(i)

                ' Only structures of Tipo 2 act as splitters here, and
                ' Modifica_Pareti_Spezza_ParetiAtXY likewise splits only Tipo 2 structures.
                If s.Tipo = 2 Then
                    Dim lu As Single = s.Grafica.Punti(0).X
                    Dim phi As Single = s.Grafica.Punti(0).Y
                    Dim xf As Single = s.Grafica.Punti(1).X
                    Dim yf As Single = s.Grafica.Punti(1).Y
                    ' genera is the line through the wall's ends as they were before the calls
                    ' below, which may snap those ends.
                    Dim genera As New Line2D(lu, phi, xf - lu, yf - phi)

                    Dim count1 As Integer = pEdificio.Livelli(livello).Strutture.Count()

                    'spezza questo muro con gli altri muri sul primo punto
                    Modifica_Pareti_Spezza_ParetiAtXY(livello, lu, phi, genera, True, s)
                    ' The second end is tried only when the first end produced no change in the
                    ' count.
                    If count1 = pEdificio.Livelli(livello).Strutture.Count Then

                        'spezza questo muro con gli altri muri sul secondo punto
                        Modifica_Pareti_Spezza_ParetiAtXY(livello, xf, yf, genera, False, s)
                        If count1 = pEdificio.Livelli(livello).Strutture.Count Then
                            'nessuno spezzamento quindi posso andare al muro successivo
                        Else
                            Exit For

                        End If

                    Else
                        Exit For
                    End If
                End If

            Next
            ' A pass that added nothing means no end point splits any wall, so the loop stops;
            ' otherwise the new count becomes the baseline for the next pass.
            If count = pEdificio.Livelli(livello).Strutture.Count() Then
                Exit While
            Else
                count = pEdificio.Livelli(livello).Strutture.Count()
                lim = lim - 1
                If lim <= 0 Then
                    Exit While
                End If
            End If

        End While

    End Function


    ''' <summary>
    ''' Tests each other wall against the point (x, y), an end of muroCheSpezza on genMuroCheSpezza,
    ''' and exits after at most one split. Each wall is tried against up to three lines from
    ''' GetVertex: p1 to p2, p3 to p4, and the line through the midpoints of p4-p1 and p3-p2. x and
    ''' y are reassigned when snapped and never reset, so later lines and later walls are tested
    ''' against the snapped point.
    ''' </summary>
    Public Sub Modifica_Pareti_Spezza_ParetiAtXY(livello As Integer, ByVal x As Single, ByVal y As Single,
                                                 genMuroCheSpezza As Line2D, puntoZero As Boolean, muroCheSpezza As Struttura)
        On Error Resume Next

        For i As Integer = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            Dim muro As Struttura = pEdificio.Livelli(livello).Strutture(i)

            If muro.GUID = muroCheSpezza.GUID Then Continue For
            If muro.Tipo <> 2 Then Continue For
            Dim spessore1 As Single = muro.Grafica.Lunghezza() ' SENZA .Spessore
            Dim genMuro As New Line2D(muro.Grafica.Punti(0).X, muro.Grafica.Punti(0).Y, muro.Grafica.Punti(1).X - muro.Grafica.Punti(0).X,
                                      muro.Grafica.Punti(1).Y - muro.Grafica.Punti(0).Y)
            Dim intersect As Point2D
            ' Walls whose line is parallel to the splitting line are skipped entirely.
            If Not Line2D.GetIntersection(genMuro, genMuroCheSpezza).HasValue Then Continue For
            intersect = Line2D.GetIntersection(genMuro, genMuroCheSpezza).Value

            'il punto appartiene al muro?
            Dim x1 As Single
            Dim y1 As Single
            Dim x2 As Single
            Dim y2 As Single
            Dim p1 As Point2D
            Dim p2 As Point2D
            Dim p3 As Point2D
            Dim p4 As Point2D
            muro.GetVertex(p1, p2, p3, p4)
            x1 = p1.X
            y1 = p1.Y
            x2 = p2.X
            y2 = p2.Y
            ' A point within 0.01 of either end of this line, on both axes, skips the whole wall
            ' and not only this line.
            If Abs(x1 - x) < 0.01 And Abs(y1 - y) < 0.01 Then
                Continue For
            End If
            If Abs(x2 - x) < 0.01 And Abs(y2 - y) < 0.01 Then
                Continue For
            End If
            ' The point must lie strictly between the line's end coordinates on both axes, or on
            ' one axis when the line is horizontal or vertical within 0.0001. It must then also be
            ' within 0.05 of the line.
            If ((x - x1) * (x - x2) < 0) And ((y - y1) * (y - y2) < 0) Or
            ((x - x1) * (x - x2) < 0) And Abs(y2 - y1) < 0.0001 Or
            ((y - y1) * (y - y2) < 0) And Abs(x2 - x1) <= 0.0001 Then
                'il punto appartiene alla parete (asse hmin)
                Dim gen As New Line2D(x1, y1, x2 - x1, y2 - y1)
                Dim d As Single = gen.GetDistance(New Point2D(x, y))
                ' Lines the helper judges parallel are skipped even after the bounding test has
                ' passed.
                If Modifica_Pareti_SpezzaPareti_SegmentiParalleli(gen.Direction, genMuroCheSpezza.Direction) Then Continue For
                If d <= 0.05 Then
                    ' x and y snap to the exact crossing with this line, while the split itself
                    ' uses intersect, the crossing with the line through the wall's Punti.
                    Dim intersezione As Point2D = Line2D.GetIntersection(gen, genMuroCheSpezza).Value
                    x = intersezione.X
                    y = intersezione.Y

                    Dim muro2 As Struttura = muro.Duplica()

                    ' No split happens when Punti(1) is already at the crossing or Punti(0) is
                    ' within 0.01 of the snapped point, since either case would leave a piece of
                    ' zero length.
                    If Abs(muro.Grafica.Punti(1).X - intersect.X) > 0.01 Or Abs(muro.Grafica.Punti(1).Y - intersect.Y) > 0.01 Then

                        Dim dd As Single = Sqrt((muro.Grafica.Punti(0).X - x) ^ 2 + (muro.Grafica.Punti(0).Y - y) ^ 2)
                        If dd < 0.01 Then
                            Continue For
                        End If
                        ' muro now ends at the crossing, and its duplicate muro2 is given the
                        ' crossing as its start.
                        muro.Grafica.Punti(1) = New PointF(intersect.X, intersect.Y)
                        muro2.Grafica.Punti(0) = New PointF(intersect.X, intersect.Y)

                        Modifica_Pareti_SpezzaMuro_PoligonoIFC(intersect.X, intersect.Y, muro, muro2)

                        pEdificio.Livelli(livello).Strutture.EliminaFinestreInutili(muro.GUID, muro2.GUID, intersect.X, intersect.Y)
                        pEdificio.Livelli(livello).Strutture.Add(muro2)
                        pEdificio.Livelli(livello).Strutture.GeneraCodice()
                        muro2.CalcolaGamma()
                        muro2.CalcolaBeta(True)

                        ' The splitting wall's matching end is moved to the snapped point so that
                        ' the two walls meet exactly.
                        If puntoZero Then
                            muroCheSpezza.Grafica.Punti(0) = New PointF(x, y)
                        Else
                            muroCheSpezza.Grafica.Punti(1) = New PointF(x, y)
                        End If

                        ' A piece no longer than the wall thickness, or within 0.01 of it, is
                        ' removed. With Spessore 0.3, splitting (0,0)-(10,0) at (9.8,0) leaves
                        ' muro2 at 0.2, so muro2 is dropped and the structure count ends where it
                        ' started.
                        If muro.Grafica.Lunghezza < muro.Spessore Or Abs(muro.Grafica.Lunghezza - muro.Spessore) < 0.01 Then
                            pEdificio.Livelli(livello).Strutture.Remove(muro)
                        End If
                        If muro2.Grafica.Lunghezza < muro2.Spessore Or Abs(muro2.Grafica.Lunghezza - muro2.Spessore) < 0.01 Then
                            pEdificio.Livelli(livello).Strutture.Remove(muro2)
                        End If
                        ' At most one split per call; callers detect it only through the structure
                        ' count.
                        Exit For
                    End If
                End If
            End If

            ' The outer line p3-p4 is reached only when the first line gave no split. Its crossing
            ' is shifted along the normal by an amount set by Allineamento before it is used as
            ' the split point.
            spessore1 = muro.Spessore
            'punti esterni
            x1 = p3.X
            y1 = p3.Y
            x2 = p4.X
            y2 = p4.Y

            If Abs(x1 - x) < 0.01 And Abs(y1 - y) < 0.01 Then
                Continue For
            End If
            If Abs(x2 - x) < 0.01 And Abs(y2 - y) < 0.01 Then
                Continue For
            End If
            If ((x - x1) * (x - x2) < 0) And ((y - y1) * (y - y2) < 0) Or
            ((x - x1) * (x - x2) < 0) And Abs(y2 - y1) < 0.0001 Or
            ((y - y1) * (y - y2) < 0) And Abs(x2 - x1) <= 0.0001 Then
                'il punto appartiene alla parete (asse hmin)
                Dim gen As New Line2D(x1, y1, x2 - x1, y2 - y1)
                Dim d As Single = gen.GetDistance(New Point2D(x, y))
                If Modifica_Pareti_SpezzaPareti_SegmentiParalleli(gen.Direction, genMuroCheSpezza.Direction) Then Continue For
                If d <= 0.05 Then
                    intersect = Line2D.GetIntersection(gen, genMuroCheSpezza).Value
                    x = intersect.X
                    y = intersect.Y
                    ' Here the splitting wall's end is snapped before the split checks, so it
                    ' moves even when this wall is not split.
                    If puntoZero Then
                        muroCheSpezza.Grafica.Punti(0) = New PointF(x, y)
                    Else
                        muroCheSpezza.Grafica.Punti(1) = New PointF(x, y)
                    End If

                    Dim muro2 As Struttura = muro.Duplica()
                    Dim p As Single
                    Dim q As Single
                    ' (p, q) comes from Input_GetVersoreNormale for this line, with its first
                    ' component negated.
                    Input_GetVersoreNormale(x1, y1, x2, y2, p, q)
                    p = p * -1

                    ' Allineamento 2 keeps the point, 0 moves it by the full thickness, and any
                    ' other value moves it by half. With Spessore 0.3 and (p, q) = (0, 1), value 0
                    ' lowers y by 0.3 and value 1 lowers it by 0.15.
                    If muro.Allineamento = 2 Then
                        'puntocentrale è già corretto(è già all'asse)
                    ElseIf muro.Allineamento = 0 Then
                        'lo sposto
                        x = x - p * spessore1
                        y = y - q * spessore1
                    Else
                        x = x - (p * spessore1) / 2
                        y = y - (q * spessore1) / 2
                    End If


                    ' The first line's zero-length guards, split, window cleanup and short-piece
                    ' removal apply, using the shifted point for both pieces.
                    If Abs(muro.Grafica.Punti(1).X - x) > 0.01 Or Abs(muro.Grafica.Punti(1).Y - y) > 0.01 Then

                        Dim dd As Single = Sqrt((muro.Grafica.Punti(0).X - x) ^ 2 + (muro.Grafica.Punti(0).Y - y) ^ 2)
                        If dd < 0.01 Then
                            Continue For
                        End If
                        muro.Grafica.Punti(1) = New PointF(x, y)
                        muro2.Grafica.Punti(0) = New PointF(x, y)

                        Modifica_Pareti_SpezzaMuro_PoligonoIFC(x, y, muro, muro2)

                        pEdificio.Livelli(livello).Strutture.EliminaFinestreInutili(muro.GUID, muro2.GUID, x, y)
                        pEdificio.Livelli(livello).Strutture.Add(muro2)
                        pEdificio.Livelli(livello).Strutture.GeneraCodice()
                        muro2.CalcolaBeta(True)
                        muro2.CalcolaGamma()

                        If muro.Grafica.Lunghezza < muro.Spessore Or Abs(muro.Grafica.Lunghezza - muro.Spessore) < 0.01 Then
                            pEdificio.Livelli(livello).Strutture.Remove(muro)
                        End If
                        If muro2.Grafica.Lunghezza < muro2.Spessore Or Abs(muro2.Grafica.Lunghezza - muro2.Spessore) < 0.01 Then
                            pEdificio.Livelli(livello).Strutture.Remove(muro2)
                        End If

                        Exit For
                    End If
                End If
            End If

            'punti interni
            x1 = (p4.X + p1.X) / 2
            y1 = (p4.Y + p1.Y) / 2
            x2 = (p3.X + p2.X) / 2
            y2 = (p3.Y + p2.Y) / 2
            ' The third line runs through the midpoints of p4-p1 and p3-p2 and is tried only when
            ' neither earlier line split the wall.
            If Abs(x1 - x) < 0.01 And Abs(y1 - y) < 0.01 Then
                Continue For
            End If
            If Abs(x2 - x) < 0.01 And Abs(y2 - y) < 0.01 Then
                Continue For
            End If
            If ((x - x1) * (x - x2) < 0) And ((y - y1) * (y - y2) < 0) Or
            ((x - x1) * (x - x2) < 0) And Abs(y2 - y1) < 0.0001 Or
            ((y - y1) * (y - y2) < 0) And Abs(x2 - x1) <= 0.0001 Then
                'il punto appartiene all'asse
                Dim gen As New Line2D(x1, y1, x2 - x1, y2 - y1)
                Dim d As Single = gen.GetDistance(New Point2D(x, y))
                If Modifica_Pareti_SpezzaPareti_SegmentiParalleli(gen.Direction, genMuroCheSpezza.Direction) Then Continue For
                If d <= 0.05 Then
                    intersect = Line2D.GetIntersection(gen, genMuroCheSpezza).Value
                    x = intersect.X
                    y = intersect.Y
                    If puntoZero Then
                        muroCheSpezza.Grafica.Punti(0) = New PointF(x, y)
                    Else
                        muroCheSpezza.Grafica.Punti(1) = New PointF(x, y)
                    End If

                    Dim muro2 As Struttura = muro.Duplica()
                    Dim p As Single
                    Dim q As Single
                    Input_GetVersoreNormale(x1, y1, x2, y2, p, q)
                    p = p * -1

                    ' From this line, Allineamento 2 subtracts half the thickness along (p, q), 0
                    ' adds half, and any other value keeps the point; with Spessore 0.3 the shift
                    ' is 0.15 either way.
                    If muro.Allineamento = 2 Then
                        x = x - (p * spessore1) / 2
                        y = y - (q * spessore1) / 2
                    ElseIf muro.Allineamento = 0 Then
                        x = x + (p * spessore1) / 2
                        y = y + (q * spessore1) / 2
                    Else
                        'puntocentrale è già corretto
                    End If


                    If Abs(muro.Grafica.Punti(1).X - x) > 0.01 Or Abs(muro.Grafica.Punti(1).Y - y) > 0.01 Then

                        Dim dd As Single = Sqrt((muro.Grafica.Punti(0).X - x) ^ 2 + (muro.Grafica.Punti(0).Y - y) ^ 2)
                        If dd < 0.01 Then
                            Continue For
                        End If
                        muro.Grafica.Punti(1) = New PointF(x, y)
                        muro2.Grafica.Punti(0) = New PointF(x, y)

                        Modifica_Pareti_SpezzaMuro_PoligonoIFC(x, y, muro, muro2)

                        pEdificio.Livelli(livello).Strutture.EliminaFinestreInutili(muro.GUID, muro2.GUID, x, y)
                        pEdificio.Livelli(livello).Strutture.Add(muro2)
                        pEdificio.Livelli(livello).Strutture.GeneraCodice()
                        muro2.CalcolaBeta(True)
                        muro2.CalcolaGamma()

                        If muro.Grafica.Lunghezza < muro.Spessore Or Abs(muro.Grafica.Lunghezza - muro.Spessore) < 0.01 Then
                            pEdificio.Livelli(livello).Strutture.Remove(muro)
                        End If
                        If muro2.Grafica.Lunghezza < muro2.Spessore Or Abs(muro2.Grafica.Lunghezza - muro2.Spessore) < 0.01 Then
                            pEdificio.Livelli(livello).Strutture.Remove(muro2)
                        End If
                        Exit For
                    End If
                End If
            End If

        Next
    End Sub


    ''' <summary>
    ''' Switches the control to E_SPEZZA_TUBO mode and does nothing else.
    ''' </summary>
    Public Sub Modifica_Impianti_SpezzaTubo()
        Modo_Cambia(E_MODO.E_SPEZZA_TUBO)
    End Sub


    ''' <summary>
    ''' With two walls selected, splits the first against the second and, if the current level's
    ''' count is unchanged, tries the reverse, then recomputes intersections. Without two selected
    ''' walls it switches to E_SPEZZA_MURO mode instead.
    ''' </summary>
    Public Sub Modifica_Pareti_SpezzaMuroFromSelezione()
        On Error Resume Next
        Dim Primo As Struttura = Nothing
        Dim Secondo As Struttura = Nothing
        Selezione_GetParetiSelezionati(Primo, Secondo)

        If Not Primo Is Nothing And Not Secondo Is Nothing Then
            Dim c As Integer = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count
            Modifica_Pareti_SpezzaMuroFromMuroSuAltroMuro(Primo, Secondo)
            ' The count on the current level is the only sign that the first attempt split
            ' anything.
            If c = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count Then
                Modifica_Pareti_SpezzaMuroFromMuroSuAltroMuro(Secondo, Primo)
            End If
            helper_CalcolaIntersezioniFraMuri(True, -1)
        Else
            Modo_Cambia(E_MODO.E_SPEZZA_MURO)
        End If

    End Sub


#End Region

End Class
End Namespace
