' Edits the plan geometry of building elements in the IG control. It can swap the side on which
' selected walls are aligned, add a polygon vertex at a clicked point, or delete the vertex
' nearest a click. Each edit walks the Strutture of pEdificio and calls Undo_Push before its first
' change, so the edit can be undone. It finishes with Aggiorna(False) to refresh. The vertex edits
' work on both the 3D point list Punti3D and the 2D list Punti, clear the click markers in
' pListaCLIC, and return whether anything matched, showing a message when nothing did. All three
' run under On Error Resume Next, so a failing statement is skipped and the edit carries on.
Imports TERMOLOG.Strumenti.Utility
Imports TERMOLOG.Archivi
Imports WW.Math
Imports WW.Math.Geometry

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl




    ''' <summary>
    ''' Moves each selected wall or box across its own thickness and flips its alignment between
    ''' AllineatoInterno and AllineatoEsterno. The wall line then sits on the other face while the
    ''' body stays where it was.
    ''' </summary>
    Public Sub Modifica_SwapFiloParetiSelezionate()

        'FUNZIONE CHE CONSENTE DI CAMBIARE IL FILO DELLE PARETI SELEZIONATE
        On Error Resume Next

        ' x,y hold the wall vector from Punti(0) to Punti(1), m1,m2 its unit direction, and mx,my
        ' the thickness-long perpendicular offset that is subtracted from both endpoints.
        Dim x, y, m1, m2, mx, my As Single
        ' True means no undo snapshot has been taken yet, so a single Undo_Push covers every wall
        ' swapped in this call.
        Dim pUndoFatto As Boolean = True

        ' Scans every level, not only the current one, so selected walls on any level are swapped.
        For p_i_livello As Integer = 0 To pEdificio.Livelli.Count - 1

            For p_k_struttura As Integer = 0 To pEdificio.Livelli(p_i_livello).Strutture.Count - 1

                ' Only walls and boxes have an alignment to swap; other structure types are
                ' skipped.
                If pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro _
                    Or pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Box Then

                    'MURI SELEZIONATI
                    If pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Selezionata Then

                        Select Case pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Allineamento
                            ' A centred wall has no side to swap, so it is left unchanged and does
                            ' not trigger an undo snapshot.
                            Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Centrato

                            Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.AllineatoInterno

                                If pUndoFatto = True Then
                                    Undo_Push(True) 'Se prima non avevo il case giusto non faccio niente, quindi la variabile pUndoFatto va gestita lì
                                    pUndoFatto = False
                                End If

                                pUndoFatto = False

                                ' The alignment is changed before the points move; both steps run
                                ' in the same pass, so they stay consistent.
                                pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Allineamento = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.AllineatoEsterno

                                'la mia proposta per fare lo swap senza fare matematica calcolando vettori

                                '' salvo il vettore del muro
                                x = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).X - pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).X
                                y = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).Y - pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).Y
                                ' d is the wall length, and dividing by it turns (x,y) into the
                                ' unit direction (m1,m2).
                                Dim d As Single = Math.Sqrt(x ^ 2 + y ^ 2)
                                m1 = x / d : m2 = y / d

                                'calcolo versore ortogonale
                                mx = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Spessore * m2
                                ' Example: a wall from (0,0) to (4,0) with Spessore 0.3 gives
                                ' m1=1, m2=0, so mx=0 and my=-0.3. Subtracting moves the endpoints
                                ' to (0,0.3) and (4,0.3).
                                my = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Spessore * -m1

                                'SWAP
                                pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0) = New Drawing.PointF(pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).X - mx, pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).Y - my)
                                ' Both endpoints get the same shift, so the wall keeps its length
                                ' and direction and only moves sideways.
                                pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1) = New Drawing.PointF(pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).X - mx, pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).Y - my)

                            ' Mirror of the case above: the offset has the opposite sign, so
                            ' Esterno to Interno moves the wall back. Two swaps in a row return
                            ' the original points.
                            Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.AllineatoEsterno

                                If pUndoFatto = True Then
                                    Undo_Push(True) 'Se prima non avevo il case giusto non faccio niente, quindi la variabile pUndoFatto va gestita lì
                                    pUndoFatto = False
                                End If

                                'salvo il vettore del muro
                                x = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).X - pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).X
                                y = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).Y - pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).Y
                                Dim d As Single = Math.Sqrt(x ^ 2 + y ^ 2)
                                m1 = x / d : m2 = y / d
                                'calcolo versore ortogonale
                                mx = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Spessore * -m2
                                ' With the same 0.3 wall along +X, mx=0 and my=0.3, so the
                                ' endpoints drop from y=0.3 back to y=0.
                                my = pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Spessore * m1
                                'SWAP
                                pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Allineamento = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.AllineatoInterno

                                pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0) = New Drawing.PointF(pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).X - mx, pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(0).Y - my)
                                pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1) = New Drawing.PointF(pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).X - mx, pEdificio.Livelli(p_i_livello).Strutture(p_k_struttura).Grafica.Punti(1).Y - my)

                        End Select

                    End If

                End If


            Next

        Next

        'aggiorna gli allineamenti verificando elementi in contatto
        helper_CalcolaIntersezioniFraMuri(False, -1)

        ' Runs after the intersection update, so the redraw shows the walls' final positions.
        Aggiorna(False)

    End Sub

    ''' <summary>
    ''' Inserts a vertex where the click (x,y) lies on an edge of a polygon on the current level.
    ''' When guidStruttura is given, only the structure with that GUID is considered and no undo is
    ''' pushed. Returns True if a vertex was inserted.
    ''' </summary>
    Public Function Modifica_Poligono_AggiungiPunto(ByVal x As Single, ByVal y As Single, ByVal suSelezione As Boolean, Optional ByVal guidStruttura As String = "") As Boolean

        'FUNZIONE PER AGGIUNGERE UN PUNTO AL POLIGONO DI UNA DISPERSIONE IN CONTATTO CON ALTRO EDIFICIO E ALTRO
        On Error Resume Next

        ' pTrovato stays False until an insertion happens. It drives the early exit, the single
        ' undo and the final message.
        Dim punto As New Point2D(x, y), pTrovato As Boolean

        ' Only the current level is searched, and the search stops at the first structure that
        ' takes the point.
        For i_s As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1

            With pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i_s)

                ' With suSelezione set, only selected structures can receive the point.
                If Not suSelezione OrElse .Grafica.Selezionata Then
                    'controllo che il click non avvenga su un parete block, mentre la modifica è comunque permessa se è in trasparenza ma al click il processo è interrotto prima di trovare il muro sottostante
                    If guidStruttura = "" OrElse .GUID = guidStruttura Then

                        ' Requires a real polygon of at least three points in either list; lines
                        ' and single points are skipped.
                        If .Grafica.Punti.Count > 2 OrElse .Grafica.Punti3D.Count > 2 Then

                            '*********************************
                            '** determina se aggiungere punto
                            '*********************************

                            If .Grafica.Punti3D.Count > 2 Then

                                'istanzio il poligono dell'elemento nel piano utile
                                Dim pPoli As Polygon3D = .Grafica.GetPoligono3D(0, 0)
                                ' Appending the first vertex makes the last-to-first edge
                                ' testable. For that edge, index p_i_p+1 equals the vertex count,
                                ' so the insert appends, which still lies between the last and
                                ' first vertex.
                                pPoli.Add(pPoli(0))   'chiudo il poligono
                                'ATTENZIONE piano utile non considerato

                                'determino quale segmento contenga il nuovo punto
                                For p_i_p = 0 To pPoli.Count - 2


                                    ' The segment is built from X and Y only, so the click is
                                    ' matched against the edge as seen in plan, whatever its
                                    ' height.
                                    Dim seg As New WW.Math.Geometry.Segment2D(pPoli(p_i_p).X, pPoli(p_i_p).Y, pPoli(p_i_p + 1).X, pPoli(p_i_p + 1).Y)

                                    'se il punto non coincide con un estremo del segmento continua
                                    If Not ((Math.Abs(pPoli(p_i_p).X - x) < 0.01 AndAlso Math.Abs(pPoli(p_i_p).Y - y) < 0.01) _
                                        OrElse (Math.Abs(pPoli(p_i_p + 1).X - x) < 0.01 AndAlso Math.Abs(pPoli(p_i_p + 1).Y - y) < 0.01)) Then

                                        'se il punto si trova su un segmento
                                        If Math.Abs(seg.GetDistance(punto)) < 0.01 Then

                                            ' When a GUID is passed, no undo is pushed here;
                                            ' otherwise the snapshot is taken before the lists
                                            ' change.
                                            If guidStruttura = "" Then Undo_Push(True)

                                            ' Snaps the click onto the edge; the 2D point stored
                                            ' below uses this snapped position.
                                            punto = seg.GetClosestPoint(punto)

                                            'calcolo l'ascissa del punto ascissaPunto
                                            Dim d1 As Single = (Math.Sqrt(((x - pPoli(p_i_p).X) ^ 2) + ((y - pPoli(p_i_p).Y) ^ 2))), d2 As Single = (Math.Sqrt(((pPoli(p_i_p + 1).X - pPoli(p_i_p).X) ^ 2) + ((pPoli(p_i_p + 1).Y - pPoli(p_i_p).Y) ^ 2)))
                                            ' Z is interpolated linearly along the edge from the
                                            ' click's distance to the edge start. Example: an edge
                                            ' from (0,0,0) to (10,0,5) clicked at (4,0) gives
                                            ' d1=4, d2=10, Z=0+5*4/10=2.
                                            .Grafica.Punti3D.Insert(p_i_p + 1, New Punto3D(x, y, pPoli(p_i_p).Z + (((pPoli(p_i_p + 1).Z - pPoli(p_i_p).Z) * d1) / d2)))

                                            ' The 2D point goes in at the same index as the 3D
                                            ' point, so both lists get the vertex between the same
                                            ' pair of neighbours.
                                            .Grafica.Punti.Insert(p_i_p + 1, New Drawing.PointF(punto.X, punto.Y))

                                            .Grafica.Selezionata = True

                                            pTrovato = True

                                            Exit For

                                        End If
                                    End If
                                Next

                                '**ELIMINA L'ULTIMO PUNTO AGGIUNTO PER PERMETTERE IL CALCOLO DEL POLIGONO DI COPERTURA
                                pPoli.RemoveAt(pPoli.Count - 1)

                            End If


                            ' The 2D list is checked separately, for structures whose outline is
                            ' held in Punti.
                            If .Grafica.Punti.Count > 2 Then
                                'istanzio il poligono dell'elemento
                                'legenda: tutti i "Poligono" ottenuti da struttura.Geometria rappresentano poligoni 2D
                                Dim pPoli As WW.Math.Geometry.Polygon2D = .Grafica.GetPoligono(0, 0, Nothing, False, True)
                                pPoli.Add(pPoli(0))

                                For p_i_p As Integer = 0 To pPoli.Count - 2

                                    Dim seg As New WW.Math.Geometry.Segment2D(pPoli(p_i_p), pPoli(p_i_p + 1))

                                    If Not ((Math.Abs(pPoli(p_i_p).X - x) < 0.01 AndAlso Math.Abs(pPoli(p_i_p).Y - y) < 0.01) OrElse (Math.Abs(pPoli(p_i_p + 1).X - x) < 0.01 AndAlso Math.Abs(pPoli(p_i_p + 1).Y - y) < 0.01)) Then
                                        If Math.Abs(seg.GetDistance(punto)) < 0.01 Then

                                            ' If the 3D pass already pushed an undo, this insert
                                            ' shares that snapshot.
                                            If pTrovato = False AndAlso guidStruttura = "" Then
                                                Undo_Push(True)
                                            End If

                                            punto = seg.GetClosestPoint(punto)
                                            ' Inserting at p_i_p+1 places the vertex between the
                                            ' edge's two endpoints, keeping the outline order.
                                            .Grafica.Punti.Insert(p_i_p + 1, New Drawing.PointF(punto.X, punto.Y))
                                            .Grafica.Selezionata = True
                                            pTrovato = True
                                            Exit For

                                        End If
                                    End If
                                Next

                                ' Drops the closing vertex added before the loop.
                                pPoli.RemoveAt(pPoli.Count - 1)
                            End If
                        End If



                        ' Leaves the structure loop once a vertex has been added, so one click
                        ' never edits two structures.
                        If pTrovato Then Exit For
                    End If
                End If

            End With
        Next

        'toglie il segnalino
        Me.pListaCLIC.Clear()

        If Not pTrovato Then
            ' Nothing matched: the user is asked to click on the point to add, and no redraw is
            ' done.
            MsgBox(My.Resources.Clicca_il_punto_da_aggiungere_, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Aggiorna(False)
        End If

        ' The caller gets False when the click hit no edge, or only an existing vertex within
        ' 0.01.
        Return pTrovato

    End Function

    ''' <summary>
    ''' Deletes the vertex within 0.05 of the click from Punti3D and from Punti of structures on the
    ''' current level. The other vertices stay where they are.
    ''' </summary>
    Public Function Modifica_Poligono_EliminaPunto(ByVal x As Single, ByVal y As Single, ByVal suSelezione As Boolean) As Boolean

        'ELIMINA IL PUNTO PIU' VICINO E NON SPOSTA GLI ALTRI
        On Error Resume Next

        Dim punto As New Point2D(x, y), pTrovato As Boolean

        ' Wider than the 0.01 used when adding, so a click that is only near a vertex still
        ' selects it.
        Dim tolleranzaCollaudo As Single = 0.05

        ' The loop does not stop on a match, so every structure with a vertex near the click loses
        ' that vertex.
        For i_s As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1

            With pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i_s)

                If Not suSelezione OrElse .Grafica.Selezionata Then

                    If .Grafica.Punti.Count > 2 OrElse .Grafica.Punti3D.Count > 2 Then

                        '***************
                        '** 3D
                        '***************

                        If .Grafica.Punti3D.Count > 0 Then

                            Dim alfa_s As Geometry.Segment2D
                            ' Only the first vertex within tolerance, by index, is removed from
                            ' each list. Distance is measured in plan, ignoring Z.
                            For p_i_p As Integer = 0 To .Grafica.Punti3D.Count - 1

                                alfa_s = New Geometry.Segment2D(.Grafica.Punti3D(p_i_p).X, .Grafica.Punti3D(p_i_p).Y, punto.X, punto.Y)

                                If alfa_s.GetLength < tolleranzaCollaudo Then
                                    ' Pushed before each 3D removal.
                                    Undo_Push(True)
                                    ' The index here can differ from the one removed from Punti
                                    ' below; each list is searched on its own.
                                    .Grafica.Punti3D.RemoveAt(p_i_p)
                                    .Grafica.Selezionata = True
                                    pTrovato = True
                                    Exit For
                                End If

                            Next

                        End If


                        '***************
                        '** 2D
                        '***************

                        If .Grafica.Punti.Count > 0 Then

                            Dim alfa_s As Geometry.Segment2D

                            For p_i_p As Integer = 0 To .Grafica.Punti.Count - 1

                                alfa_s = New Geometry.Segment2D(New Point2D(.Grafica.Punti(p_i_p).X, .Grafica.Punti(p_i_p).Y), punto)

                                If alfa_s.GetLength < tolleranzaCollaudo Then
                                    ' If the 3D list already pushed an undo for this structure,
                                    ' the 2D removal shares it.
                                    If Not pTrovato Then Undo_Push(True)

                                    .Grafica.Punti.RemoveAt(p_i_p)
                                    .Grafica.Selezionata = True
                                    pTrovato = True
                                    Exit For
                                End If

                            Next


                        End If
                    End If
                End If
            End With
        Next


        'toglie il segnalino
        Me.pListaCLIC.Clear()

        If Not pTrovato Then
            MsgBox(My.Resources.Clicca_il_vertice_da_eliminare, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else

            ' A vertex was removed, so the dependent transmittance and H1/H2 thickness values are
            ' refreshed before the redraw.
            Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()

            Aggiorna(False)
        End If

        ' True when any structure lost a vertex.
        Return pTrovato


    End Function




End Class
End Namespace
