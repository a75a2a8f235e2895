' Adds roof windows, doors, probes and plain polylines to the current level of the drawn building,
' keeps a file-based undo/redo history, and prepares IFC-derived data such as names, layer
' materials, wall outlines and point lists. Each insertion first hit-tests the click against
' existing structures. It then calls Undo_Push so the state before the change is saved, builds the
' new Struttura, adds it to the current level and raises an event unless Silenzia is set. Undo and
' redo are two stacks of temporary file paths, each holding a full snapshot written by
' IO_SalvaFast and read back by IO_CaricaFast. Pushing a new change empties the redo stack.
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "VARIABILI PUBBLICHE"

#End Region

#Region "AGGIUNGI OGGETTI GRAFICI"
    ''' <summary>
    ''' Places a roof window on the surface structure found under (x, y). GUIDMuro is passed ByRef
    ''' to the hit test and then used as the host's GUID. Nothing is added when the point is not on
    ''' such a surface.
    ''' </summary>
    Public Sub Aggiungi_Involucro_Velux(x As Single, y As Single, ByRef GUIDMuro As String, LunghezzaFinestra As Single)
        ' With On Error Resume Next, a failing statement is skipped and the remaining assignments
        ' still run, so a partly filled structure can still be added.
        On Error Resume Next
        Dim TipoDispersione As Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI
        ' The hit test receives TipoDispersione, but the window is always typed Finestre_Velux
        ' below, whatever surface type was hit.
        If hitTest_SonoSuUnaOpacaSuperficialeAtXY(x, y, GUIDMuro, TipoDispersione, -1) Then

            'inserisce nel undor redo
            Undo_Push()

            'aggiunge la struttura
            Dim S As New Archivi.ElementiGrafici.Struttura
            ' The outline is a polygon copied point by point from the clicks collected in
            ' pListaCLIC, not derived from x, y or LunghezzaFinestra.
            S.Grafica = New Archivi.ElementiGrafici.Primitiva(Archivi.ElementiGrafici.Primitiva.ETIPO.POLY, False, False)
            Interfaccia_LeggiImpostazioniGrafiche(S.Grafica)
            For i = 0 To pListaCLIC.Count - 1
                Dim P = New PointF(pListaCLIC(i).X, pListaCLIC(i).Y)
                S.Grafica.Punti.Add(P)
            Next
            S.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestre_Velux
            S.U = pInputTrasmittanza
            S.Verso = Me.InputVersoStruttura
            S.idDb = pInputIDStruttura
            S.TabellaDB = pInputTabellaDB
            S.Proprietà.Schermo = Me.pColoreStruttura
            S.Rivestimento_Colore = CType(pEdificio.default_parete_coloreInterno, Archivi.ElementiGrafici.Struttura.E_COLORE_INTERNO)
            S.U = pInputTrasmittanza
            S.Grafica.Layer = "Finestre"
            S.GUIDMadre = GUIDMuro

            ' A roof window sits at the start of its host with no height offset. Size comes only
            ' from LunghezzaFinestra and the current input height.
            S.DistanzadaP1 = 0
            S.HDaTerra = 0
            S.Lunghezza = LunghezzaFinestra
            S.H = Me.pInputHfinestra
            S.AreaFinestra = pInputAreaFinestra
            S.FinestraNonRettangolare = pInputFinestraNonRettangolare
            ' The tilt values Beta and Gamma are copied from the host structure, so the window
            ' takes the host's orientation.
            S.Beta = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDMuro).Beta
            S.Gamma = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDMuro).Gamma
            S.Grafica.Livello = Me.pEdificio.Livelli(Livelli_LivelloCorrente).Nome()
            ' StrutturaCorrente must point at the new object before Add and GeneraCodice, so later
            ' code working on the current structure sees this window.
            StrutturaCorrente = S
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(S)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            ' chkformins.Checked is passed along with the event, so the handler knows the state of
            ' that checkbox at insertion time.
            If Not Silenzia Then RaiseEvent Add_Finestra(S.GUID, S.idDb, chkformins.Checked)
        End If
    End Sub


    ''' <summary>
    ''' Places a door on a wall. With vaiSenzaTest the hit test is skipped and the caller's GUIDMuro
    ''' and DistanzaDaP1 are used as given. Otherwise both are passed ByRef to the hit test for the
    ''' wall at (x, y).
    ''' </summary>
    Public Sub Aggiungi_Involucro_Porta(x As Single, y As Single, ByRef GUIDMuro As String, ByRef DistanzaDaP1 As Single, _
                                        AltezzaDaTerra As Single, LunghezzaPorta As Single, AltezzaPorta As Single, _
                                        idDb As Long, Optional FaiClicDestro As Boolean = False, _
                                        Optional skipevento As Boolean = False, Optional vaiSenzaTest As Boolean = False)
        On Error Resume Next

        'dato il punto, mi ritorna il nome del Muro e la distanza dall'origine di questo dalla colonnina selezionata
        If vaiSenzaTest OrElse hitTest_SonoSuUnaOpacaAtXY(x, y, GUIDMuro, DistanzaDaP1, FaiClicDestro, False, False) Then

            'inserisce nel undo redo
            Undo_Push()

            'aggiunge la struttura
            Dim S As New Archivi.ElementiGrafici.Struttura(Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Porte)
            Interfaccia_LeggiImpostazioniGrafiche(S.Grafica)
            ' The idDb argument is used only on the untested path. An interactive insertion takes
            ' the identifier from the current input, pInputIDStruttura.
            If vaiSenzaTest Then
                S.idDb = idDb
            Else
                S.idDb = pInputIDStruttura
            End If
            S.TabellaDB = pInputTabellaDB
            S.Proprietà.Schermo = Me.pColoreStruttura
            S.Rivestimento_Colore = CType(pEdificio.default_parete_coloreInterno, Archivi.ElementiGrafici.Struttura.E_COLORE_INTERNO)
            S.Grafica.Layer = "Porte"
            S.GUIDMadre = GUIDMuro
            ' DistanzaDaP1 and AltezzaDaTerra locate the door along and up the wall. Example: 1.5
            ' and 0 give a door starting 1.5 units from the wall's first point, at floor level.
            S.DistanzadaP1 = DistanzaDaP1
            S.HDaTerra = AltezzaDaTerra
            S.Lunghezza = LunghezzaPorta
            S.H = AltezzaPorta
            S.Beta = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDMuro).Beta
            S.Gamma = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDMuro).Gamma
            S.Grafica.Livello = Me.pEdificio.Livelli(Livelli_LivelloCorrente).Nome()

            StrutturaCorrente = S
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(S)
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            ' The event is raised only when both Silenzia and skipevento are False, so batch
            ' callers can add doors without notifying listeners.
            If Not Silenzia And Not skipevento Then RaiseEvent Add_Porta(S.GUID, S.idDb, chkformins.Checked)
        End If
    End Sub


    ''' <summary>
    ''' Marks an existing structure as carrying a probe at (x, y). No new structure is created, and
    ''' nothing happens unless a window, wall or opaque surface lies under the point.
    ''' </summary>
    Public Sub Aggiungi_Sonda(ByVal x As Single, ByVal y As Single)
        On Error Resume Next

        'mi ritiro su se esiste un involucro  quel punto
        'se non esiste sinutile aggiungere una sonda

        Dim GUID As String = ""
        ' The initial Sonda value is a placeholder. Only the third hit test can replace it, so
        ' after a window or wall match it stays Sonda.
        Dim TipoOggettoDispersione As Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Sonda 'dummy

        ' The hit tests run in the fixed order window, wall, opaque surface, and the first match
        ' wins. The matched GUID is then used to look up the structure.
        If hitTest_SonoSuUnaFinestraAtXY(x, y, GUID, 0) OrElse _
            hitTest_SonoSuUnMuroAtXY(x, y, GUID, 0, -1) OrElse _
                hitTest_SonoSuUnaOpacaSuperficialeAtXY(x, y, GUID, TipoOggettoDispersione, -1) Then

            'verifica, in presenza di solaio, che non siano sopra a zone diverse!

            Dim s = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUID)
            ' This range check depends on the enum's declaration order. Every type from Nessuna up
            ' to SolaioIntermeioConTerrenoConInterrato counts, plus SolaioIntermedioDaVuoto.
            If (TipoOggettoDispersione >= Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Nessuna AndAlso _
                TipoOggettoDispersione <= Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SolaioIntermeioConTerrenoConInterrato) OrElse _
            TipoOggettoDispersione = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SolaioIntermedioDaVuoto Then

                ' GUIDLocale holds semicolon-separated GUIDs of linked structures. A single entry
                ' cannot span two zones, so it is not checked.
                If s.GUIDLocale <> "" Then
                    Dim ListaGUID = s.GUIDLocale.Split(";"c)
                    If ListaGUID.Length > 1 Then
                        ' This collects distinct zone ids greater than zero from linked structures
                        ' that still exist. Example: "a;b;c" with zones 3, 3 and 5 gives {3, 5}.
                        Dim ListaZone As New List(Of Integer)
                        For id As Integer = 0 To ListaGUID.Length - 1
                            'Cerca se la struttura legata alla sonda esiste ancora
                            Dim sLocal = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(ListaGUID(id))
                            If sLocal IsNot Nothing Then
                                'se esiste verifica se ha una zona legata
                                If sLocal.idZona > 0 Then
                                    'se esiste la struttura e ha una zona legata, aggiungo la zona alla lista
                                    'solo se è una zona che non è presente gi nella lista
                                    If Not ListaZone.Contains(CInt(sLocal.idZona)) Then ListaZone.Add(CInt(sLocal.idZona))
                                End If
                            End If
                        Next
                        'se le zone sono diverse da 1 significa che sto inserendo una sonda per misurare il delta tra aree contigue
                        If ListaZone.Count > 1 Then
                            ' The message is informational only. Execution falls through and the
                            ' probe is placed anyway.
                            MsgBox(My.Resources.Probe_Warn, MsgBoxStyle.Information, My.Resources.Attenzione)
                        End If
                    End If
                End If
            End If

            ' The snapshot is taken before the flags change, so undo removes the probe.
            ' Deselecting first leaves the probed structure as the only selected one.
            Undo_Push()
            Edificio_DeselezionaDisegno()
            With s
                .Sonda = True
                .Sonda_Pos = New PointF(x, y)
                .Grafica.Selezionata = True
            End With

        End If


    End Sub

    ''' <summary>
    ''' Crea una linea
    ''' </summary>
    ''' <param name="lPunti"></param>
    ''' <remarks></remarks>
    Public Sub Aggiungi_ElementoGrafico_Polilinea(lPunti As List(Of PointF))

        ' Unlike the other insertions, this one has no hit test, so a polyline is always added,
        ' even with an empty point list.
        On Error Resume Next

        'inserisce nel undo redo
        Undo_Push()

        'aggiunge la struttura
        Dim S As New Archivi.ElementiGrafici.Struttura(Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Nessuna)
        Interfaccia_LeggiImpostazioniGrafiche(S.Grafica)
        S.Grafica.Layer = "Linee"
        S.Grafica.Livello = Me.pEdificio.Livelli(Livelli_LivelloCorrente).Nome()
        ' ToArray copies the points out, so later changes to lPunti do not touch the stored
        ' geometry.
        S.Grafica.Punti.AddRange(lPunti.ToArray())
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(S)
        StrutturaCorrente = S
        If Not Silenzia Then RaiseEvent Add_Linee(S.GUID)


    End Sub
#End Region

#Region "REDO-UNDO"
    ''' <summary>
    ''' Azzera tutta la lista del undo redo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Undo_Clear()
        ' Undo_KillAll already empties both stacks while deleting their files. The Clear calls
        ' after it only matter if a deletion error left entries behind.
        On Error Resume Next
        Undo_KillAll()
        If undoRedo.Count > 0 Then undoRedo.Clear()
        If undoRedoShadow.Count > 0 Then undoRedoShadow.Clear()
    End Sub
    ''' <summary>
    ''' The path is pushed before the snapshot is written. GetTempFileName has already created the
    ''' empty file, so the stack entry points to a real file even if saving fails.
    ''' </summary>
    Public Sub Undo_Push(Optional ByVal AncheGriglia As Boolean = True)
        On Error Resume Next
        Modificato = True
        Dim temp = My.Computer.FileSystem.GetTempFileName()
        undoRedo.Push(temp)
        IO_SalvaFast(temp)
        ' A new edit makes the redo history invalid, so the shadow stack is emptied. Its entries
        ' are dropped without deleting their files.
        undoRedoShadow.Clear()
    End Sub
    Public Sub Undo_KillLast()
        On Error Resume Next
        ' This discards the newest snapshot and its file, so the last pushed state can no longer
        ' be restored.
        Dim file As String = undoRedo.Pop
        If System.IO.File.Exists(file) Then
            System.IO.File.Delete(file)
        End If
    End Sub
    ''' <summary>
    ''' Restores the last snapshot. The current state is saved first to the redo stack, so Redo can
    ''' return to it. The popped file is loaded and then deleted.
    ''' </summary>
    Public Sub Undo()
        On Error Resume Next
        If undoRedo.Count = 0 Then Exit Sub
        Dim file As String = undoRedo.Pop
        Dim temp = My.Computer.FileSystem.GetTempFileName
        undoRedoShadow.Push(temp)
        IO_SalvaFast(temp)
        Me.Cursor = Cursors.Arrow
        ' If the snapshot file is missing, the current state has still been pushed to redo, but
        ' nothing is loaded and the drawing stays as it is.
        If System.IO.File.Exists(file) Then

            IO_CaricaFast(file)
            System.IO.File.Delete(file)

            'ridisegna tutto
            Edificio_Mostra()
            'aggiorna le checbox sui layer
            If ctrLayersNew1 IsNot Nothing Then ctrLayersNew1.Aggiorna()
            'aggiorno il treeview:

            Aggiorna(True)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of Undo. The current state goes onto the undo stack before the redo snapshot is
    ''' loaded. This push skips Undo_Push, so the rest of the redo stack survives.
    ''' </summary>
    Public Sub Redo()
        On Error Resume Next
        If undoRedoShadow.Count = 0 Then Exit Sub
        Dim file As String = undoRedoShadow.Pop
        If System.IO.File.Exists(file) Then
            Me.Cursor = Cursors.WaitCursor

            ' The push happens only after the file's existence is checked, so a missing redo file
            ' leaves the undo stack unchanged.
            Dim temp = My.Computer.FileSystem.GetTempFileName()
            undoRedo.Push(temp)
            IO_SalvaFast(temp)

            IO_CaricaFast(file)
            System.IO.File.Delete(file)
            Aggiorna(True)
            Me.Cursor = Cursors.Arrow

        End If
    End Sub
    ''' <summary>
    ''' This and Undo_CanRedo only count stack entries. They do not check that the snapshot files
    ''' still exist.
    ''' </summary>
    Public Function Undo_CanUndo() As Boolean
        Return (undoRedo.Count > 0)
    End Function
    Public Function Undo_CanRedo() As Boolean
        Return (undoRedoShadow.Count > 0)
    End Function
    Public Function Undo_KillAll()
        On Error Resume Next
        ' VB evaluates the loop bound once at entry, so the loop pops exactly the starting count
        ' and empties the stack while deleting each existing file.
        For i As Int32 = 0 To undoRedo.Count - 1
            Dim file = undoRedo.Pop
            If System.IO.File.Exists(file) Then
                System.IO.File.Delete(file)
            End If
        Next
        For i As Int32 = 0 To undoRedoShadow.Count - 1
            Dim file = undoRedoShadow.Pop
            If System.IO.File.Exists(file) Then
                System.IO.File.Delete(file)
            End If
        Next
    End Function
#End Region


#Region "IFC Reader from SPECKLE"

    ''' <summary>
    ''' Normalizes an IFC name: trailing spaces removed, one trailing comma dropped, colons turned
    ''' into spaces, then passed to the shared string check. Example: "Wall:Type," becomes "Wall
    ''' Type" before that check.
    ''' </summary>
    Private Function IFC_TrattaNome(nome As String) As String
        On Error Resume Next
        nome = nome.TrimEnd()
        If nome.EndsWith(",") Then nome = nome.Substring(0, nome.Length - 1)
        If nome.Contains(":") Then nome = nome.Replace(":", " ")
        nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(nome, False)
        Return nome
    End Function

    ''' <summary>
    ''' Builds a Materiale from one JSON layer. idmat is returned ByRef from the association lookup
    ''' on the layer's material name, and the material itself is the function's return value.
    ''' </summary>
    Private Function IFC_CreaMaterialeDaStrato(strato As cl_jsonStrato, autore As String, scalaifc As Double, guidEl As String, ByRef idmat As Integer, usaDizionario As Boolean)
        On Error Resume Next
        idmat = Archivi.ctrAssociaMateriali.GetMateriale(strato.materiale)
        Dim mat As New Archivi.Elementi.Materiale
        mat.Normalizza(autore)
        mat.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(strato.materiale, False)
        ' Thickness is scaled by the IFC scale and multiplied by 1000. Example: a layer of 0.3
        ' with scale 1 gives 300.
        mat.Spessore = CSng(1000 * strato.spessore * scalaifc)
        mat.Autore = autore
        ' The layer kind sets the type, fill, line and symbol. Only the solid branch uses symbol
        ' 1, the other three use 3. A kind not listed leaves these fields at their Normalizza
        ' values.
        Select Case strato.tipo
            Case cl_jsonStrato.e_tipo.e_aria
                mat.Tipo = 29
                mat.Categoria = "Intercapedine non ventilata"
                mat.TipoFill = 1
                mat.ColoreFill = -1
                mat.ColoreLinea = -16777216
                mat.Simbolo = 3
            Case cl_jsonStrato.e_tipo.e_aria_ventilato
                mat.Tipo = 28
                mat.Categoria = "Intercapedine debolmente ventilata (aperture < 500 mm²)"
                mat.TipoFill = 1
                mat.ColoreFill = -1
                mat.ColoreLinea = -16777216
                mat.Simbolo = 3
            Case cl_jsonStrato.e_tipo.e_ignoto
                mat.Tipo = 8
                mat.Categoria = "Calcestruzzo"
                mat.TipoFill = 1
                mat.ColoreFill = -1
                mat.ColoreLinea = -16777216
                mat.Simbolo = 3
            Case cl_jsonStrato.e_tipo.e_solido
                mat.TipoFill = 1
                mat.ColoreFill = -1
                mat.ColoreLinea = -16777216
                mat.Simbolo = 1
                mat.Tipo = 8
                mat.Categoria = "Calcestruzzo"
        End Select
        ' Every material built for an element gets that element's GUID, so layers of one element
        ' share it.
        mat.GUID = guidEl
        mat.Lambda = CSng(strato.lambda)
        mat.LambdaM = CSng(strato.lambda)
        mat.Capacita = CSng(strato.Cp)
        mat.Ro = CSng(strato.Dens)
        mat.Norma = "IFC"
        ' This assignment sets the final category for every layer, whatever branch ran above.
        mat.Categoria = "Varie"

        'densità di default in base al nome del materiale
        If mat.Ro = 0 Then
            If IFC_MatIsAria(mat.Nome) Then mat.Ro = 1.2F
            If IFC_MatIsCLS(mat.Nome) Then mat.Ro = 2500
            If IFC_MatIsIntonaco(mat.Nome) Then mat.Ro = 1800
            If IFC_MatIsMalta(mat.Nome) Then mat.Ro = 1200
            If IFC_MatIsLegno(mat.Nome) Then mat.Ro = 500
            If mat.Ro = 0 Then mat.Ro = 1000
        End If

        'conducibilità di default in base al nome del materiale
        If mat.Lambda = 0 Then
            If IFC_MatIsAria(mat.Nome) Then mat.Lambda = 0.15F
            If IFC_MatIsCLS(mat.Nome) Then mat.Lambda = 0.5F
            If IFC_MatIsIntonaco(mat.Nome) Then mat.Lambda = 1
            If IFC_MatIsMalta(mat.Nome) Then mat.Lambda = 1.5F
            If IFC_MatIsLegno(mat.Nome) Then mat.Lambda = 0.2F
            If mat.Lambda = 0 Then mat.Lambda = 1
        End If

        ' A zero heat capacity is replaced by 1, so the returned material never has zero capacity.
        If mat.Capacita = 0 Then mat.Capacita = 1
        Return mat
    End Function

    ''' <summary>
    ''' Each IFC_MatIs* test lowercases the name and looks for any of its fragments as a substring.
    ''' "assito" belongs to both the plaster and the wood tests.
    ''' </summary>
    Private Function IFC_MatIsCLS(nome As String) As Boolean
        nome = nome.ToLower()
        Dim b As Boolean
        b = b Or nome.Contains("cls")
        b = b Or nome.Contains("calcestr")
        b = b Or nome.Contains("struttural")
        b = b Or nome.Contains("cemento")
        Return b
    End Function

    Private Function IFC_MatIsAria(nome As String) As Boolean
        nome = nome.ToLower()
        Dim b As Boolean
        b = b Or nome.Contains("aria")
        b = b Or nome.Contains("intercapedin")
        b = b Or nome.Contains("cavit")
        Return b
    End Function

    Private Function IFC_MatIsIntonaco(nome As String) As Boolean
        nome = nome.ToLower()
        Dim b As Boolean
        b = b Or nome.Contains("intonaco")
        b = b Or nome.Contains("assito")
        Return b
    End Function

    Private Function IFC_MatIsMalta(nome As String) As Boolean
        nome = nome.ToLower()
        Dim b As Boolean
        b = b Or nome.Contains("malta")
        Return b
    End Function

    Private Function IFC_MatIsLegno(nome As String) As Boolean
        nome = nome.ToLower()
        Dim b As Boolean
        b = b Or nome.Contains("legno")
        b = b Or nome.Contains("assito")
        Return b
    End Function

    ''' <summary>
    ''' Rebuilds the wall's outline in Polig from its first two axis points, thickness and
    ''' alignment. Any previous outline is discarded.
    ''' </summary>
    Public Sub IFC_CostruisciMuro(muroDaIntersecare As Archivi.ElementiGrafici.Struttura)
        On Error Resume Next
        muroDaIntersecare.Grafica.Polig.Clear()
        Dim pA, pB, pC, pD As PointF
        Archivi.ElementiGrafici.Struttura.GetOppositeSide(muroDaIntersecare.Grafica.Punti(0).X, muroDaIntersecare.Grafica.Punti(0).Y, _
                                                          muroDaIntersecare.Grafica.Punti(1).X, muroDaIntersecare.Grafica.Punti(1).Y, _
                                                          muroDaIntersecare.Spessore, muroDaIntersecare.Allineamento, pA, pB, pC, pD)
        ' GetOppositeSide fills the four corners ByRef. They are added in the fixed order C, A, B,
        ' D, and changing it changes how the outline is traversed.
        muroDaIntersecare.Grafica.Polig.Add(pC)
        muroDaIntersecare.Grafica.Polig.Add(pA)
        muroDaIntersecare.Grafica.Polig.Add(pB)
        muroDaIntersecare.Grafica.Polig.Add(pD)
    End Sub

    ''' <summary>
    ''' Cleans a 3D point ring in three passes: consecutive near-duplicates removed, a closing point
    ''' equal to the first dropped, and collinear points removed.
    ''' </summary>
    Private Shared Function IFC_PulisciListaPunti(lista As List(Of pvettore3D), coeff As Double) As List(Of pvettore3D)
        On Error Resume Next
        Dim listaPulita As New List(Of pvettore3D)
        Dim tolleranza As Double = 0.01
        Dim duplicato As Boolean
        Dim v1, v2 As WW.Math.Vector3D
        Dim precedente As Integer
        Dim daRimuovere As List(Of Integer)

        'elimina i punti consecutivi coincidenti
        For i As Integer = 0 To lista.Count - 1
            duplicato = False
            If listaPulita.Count > 0 Then
                ' Coordinate differences are scaled by coeff before comparing with 0.01. Example:
                ' with coeff 1000, points 0.005 apart give 5 and are kept.
                If Math.Abs(lista(i).x - listaPulita(listaPulita.Count - 1).x) * coeff < tolleranza Then
                    If Math.Abs(lista(i).y - listaPulita(listaPulita.Count - 1).y) * coeff < tolleranza Then
                        If Math.Abs(lista(i).z - listaPulita(listaPulita.Count - 1).z) * coeff < tolleranza Then
                            duplicato = True
                        End If
                    End If
                End If
            End If
            If Not duplicato Then listaPulita.Add(New pvettore3D(lista(i).x, lista(i).y, lista(i).z))
        Next

        'elimina l'ultimo punto se coincide con il primo
        If Math.Abs(lista(0).x - listaPulita(listaPulita.Count - 1).x) * coeff < tolleranza Then
            If Math.Abs(lista(0).y - listaPulita(listaPulita.Count - 1).y) * coeff < tolleranza Then
                If Math.Abs(lista(0).z - listaPulita(listaPulita.Count - 1).z) * coeff < tolleranza Then
                    listaPulita.RemoveAt(listaPulita.Count - 1)
                End If
            End If
        End If

        'individua i punti allineati
        precedente = listaPulita.Count - 1
        daRimuovere = New List(Of Integer)
        Dim area As Double
        For i As Integer = 0 To listaPulita.Count - 1
            If i = listaPulita.Count - 1 Then
                v1 = New WW.Math.Vector3D(listaPulita(i).x - listaPulita(precedente).x, listaPulita(i).y - listaPulita(precedente).y, listaPulita(i).z - listaPulita(precedente).z)
                v2 = New WW.Math.Vector3D(listaPulita(i).x - listaPulita(0).x, listaPulita(i).y - listaPulita(0).y, listaPulita(i).z - listaPulita(0).z)
            Else
                v1 = New WW.Math.Vector3D(listaPulita(i).x - listaPulita(precedente).x, listaPulita(i).y - listaPulita(precedente).y, listaPulita(i).z - listaPulita(precedente).z)
                v2 = New WW.Math.Vector3D(listaPulita(i).x - listaPulita(i + 1).x, listaPulita(i).y - listaPulita(i + 1).y, listaPulita(i).z - listaPulita(i + 1).z)
            End If
            ' The cross product length is zero when both neighbours lie on one line through the
            ' point. Example: (0,0,0),(1,0,0),(2,0,0) gives v1=(1,0,0), v2=(-1,0,0), length 0, so
            ' the middle point is marked.
            area = WW.Math.Vector3D.CrossProduct(v1, v2).GetLength()
            ' This threshold is not scaled by coeff, unlike the duplicate check. Every point is
            ' also tested against its original neighbours, not against the list after removals.
            If area < 0.01 Then daRimuovere.Add(i)
            precedente = i
        Next

        ' The result is a new list holding every point not marked for removal, in its original
        ' order.
        IFC_PulisciListaPunti = New List(Of pvettore3D)
        For i As Integer = 0 To listaPulita.Count - 1
            If Not daRimuovere.Contains(i) Then IFC_PulisciListaPunti.Add(listaPulita(i))
        Next
    End Function

#End Region

End Class
End Namespace
