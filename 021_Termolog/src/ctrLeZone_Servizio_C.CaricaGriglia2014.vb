' Builds the cooling-service tree in AdvTree1: one root per building unit, then each active
' current-state cooling plant system that has at least one cooled zone in that unit, then those
' zones, and under each zone its emission, regulation and distribution leaves. Carica_Griglia_2014
' decides whether the existing roots can be kept, builds fresh unit subtrees and swaps them in
' while keeping expansion state, then restores a selection and refreshes the selection info.
' Albero_CreaNodoZona is called once per zone and system pair to add the zone subtree. Node names
' are pipe-separated keys whose first token gives the node kind, and each name is also stored in
' the matching pLista...1 list, which is reset at the start of every rebuild. DizioZone caches the
' loaded zone objects by id for the length of one rebuild.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports VB = Microsoft.VisualBasic

Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl

#Region " GESTIONE maxCapacita' = 49 usando Nodi,NodeConnection,ElementStyle,ElementStyleDisplay "

    ''' <summary>
    ''' MantieniSelezione True tries to reselect, after the rebuild, the node with the same Name as
    ''' the one selected now.
    ''' </summary>
    Public Sub Carica_Griglia_2014(Optional ByVal MantieniSelezione As Boolean = False)
        ' With On Error Resume Next a failing statement is skipped and execution goes on, so later
        ' steps can run on partly built nodes.
        On Error Resume Next
        If IsNothing(ClGlobal.edificio) Then Exit Sub

        ' New lists on each call, so names from a previous build do not remain; they are filled
        ' here and in Albero_CreaNodoZona as nodes are created.
        pListaEmissioni1 = New List(Of String)
        pListaRegolazione1 = New List(Of String)
        pListaDistribuzionePrimaria1 = New List(Of String)
        pListaDistribuzioneSecondaria1 = New List(Of String)
        pListaDistribuzioneTerziaria1 = New List(Of String)
        pListaSI1 = New List(Of String)
        pListaZone1 = New List(Of String)

        ' Emptied so that zone objects and their branches are loaded again from the current
        ' project data on each rebuild.
        DizioZone.Clear()

        If IsNothing(CtrZONA_Emissione1) Then
            VerificaEsistenza("CtrZONA_Emissione1")
        End If
        'per evitare il ciclo infinito tra AdvTree1_AfterNodeSelect e CtrZONA_Emissione1_PS_ModificataValore_da_tastiera
        pEsci = True

        Dim listaGUID_UI_Mancanti As New List(Of String)
        Dim nomeSelected As String = ""
        ' The Name is taken before any node is disposed, because the selected node object itself
        ' may be replaced below.
        If MantieniSelezione And Not IsNothing(AdvTree1.SelectedNode) Then
            nomeSelected = AdvTree1.SelectedNode.Name
        End If
        ' Paired with EndUpdate near the end, so the tree is not repainted during the many node
        ' edits.
        Me.AdvTree1.BeginUpdate()

        Dim eliminanodi As Boolean = False
        ' First check: each top-level node's Name must contain the GUID of some current building
        ' unit; a root left over from a removed unit sets eliminanodi.
        For indice = 0 To Me.AdvTree1.Nodes.Count - 1
            Dim esiste As Boolean = False
            For k = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If Me.AdvTree1.Nodes(indice).Name.Contains(ClGlobal.edificio.UnitàImmobiliari(k).GUID) Then
                    esiste = True
                    Exit For
                End If
            Next
            If Not esiste Then
                eliminanodi = True
                Exit For
            End If
        Next
        ' Second check, run only if the first passed: each unit must have a node named
        ' "EI|<GUID>|<Edificio>|" somewhere in the tree, so a newly added unit also forces a full
        ' clear.
        If Not eliminanodi Then
            For k = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                Dim esiste As Boolean = False
                Dim ui As UnitàImmobiliare = ClGlobal.edificio.UnitàImmobiliari.Item(k)
                If Not IsNothing(Me.AdvTree1.FindNodeByName("EI|" & ui.GUID & "|" & ui.Edificio & "|")) Then
                    esiste = True
                End If
                ui = Nothing
                If Not esiste Then
                    eliminanodi = True
                    Exit For
                End If
            Next
        End If
        ' After the clear Nodes.Count is 0, so the rebuilt roots are added all at once further
        ' down instead of being swapped in one by one.
        If eliminanodi Then
            Me.AdvTree1.ClearAndDisposeAllNodes()
        End If

        Dim listaNodiUImmobiliari As New List(Of DevComponents.AdvTree.Node)

        ' Opened before the build loop and closed right after it.
        Dim sqlConnection As SqlServerCe.SqlCeConnection = ClGlobal.ApriConnessioneDB(False)
        Dim dizioSI_UI As New Dictionary(Of String, List(Of String))

        ' In compressed mode, map each unit GUID to the GUIDs of the systems used by its zones.
        ' Example: zones 1 and 2 of unit A use S1 and zone 3 of unit B uses S2, giving A:[S1,S1]
        ' and B:[S2]; repeats are harmless because the list is only checked with Contains.
        If ClGlobal.prog.SistemiC_Compressi() Then
            ' gb_Zone is indexed from 1 to gb_numZone.
            For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                Dim laZone As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                laZone.Id = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id
                laZone.Recupera_Ramificazioni_2013()

                ' Zones loaded here go into the cache, so the build loop below reuses them instead
                ' of loading them again.
                DizioZone.Add(laZone.Id, laZone)

                For Each si_C As cl_SistemaImpiantistico_C In ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")
                    If laZone.Get_Utilizza_Un_SI_C(si_C.GUID, "STATODIFATTO") Then
                        If Not dizioSI_UI.ContainsKey(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR) Then
                            dizioSI_UI.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR, New List(Of String))
                        End If
                        dizioSI_UI.Item(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR).Add(si_C.GUID)
                    End If
                Next
            Next
        End If

        Dim listaNodiUnitàImmobiliariInserire As New List(Of DevComponents.AdvTree.Node)
        Dim listaNodiUnitàImmobiliariRifare As New List(Of DevComponents.AdvTree.Node)

        For indice = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1

            ' The second argument is True only for the first unit. The root goes into the rebuild
            ' list at once, and its children are attached to the same object afterwards.
            Dim nodoUI As DevComponents.AdvTree.Node = Carica_Griglia_2014_UI(ClGlobal.edificio.UnitàImmobiliari(indice), indice = 0)
            listaNodiUnitàImmobiliariRifare.Add(nodoUI)
            Dim nodoSI As DevComponents.AdvTree.Node
            Dim numNodiZonaFiglio As Int32

            For Each si_C As cl_SistemaImpiantistico_C In ClGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")
                ' A system is skipped for a unit only when the unit has a map entry that lacks it;
                ' a unit with no entry, because none of its zones uses any system, still lists
                ' every active system.
                If ClGlobal.prog.SistemiC_Compressi() Then
                    If dizioSI_UI.ContainsKey(ClGlobal.edificio.UnitàImmobiliari(indice).GUID) Then
                        If Not dizioSI_UI.Item(ClGlobal.edificio.UnitàImmobiliari(indice).GUID).Contains(si_C.GUID) Then
                            Continue For
                        End If
                    End If
                End If

                nodoSI = New DevComponents.AdvTree.Node
                nodoSI.Text = si_C.Codice & " - " & si_C.Nome
                nodoSI.Tooltip = My.Resources.Sistema_impiantistico_Raffresc & vbCrLf & nodoSI.Text & vbCrLf & si_C.Tipologia.ToString
                ' Layout "SI|unit GUID|system GUID|system GUID|Edificio"; the unit GUID keeps the
                ' same system distinct under different units.
                nodoSI.Name = "SI|" & ClGlobal.edificio.UnitàImmobiliari(indice).GUID & "|" & si_C.GUID & "|" & si_C.GUID & "|" & ClGlobal.edificio.UnitàImmobiliari(indice).Edificio
                nodoSI.Cells.Add(New DevComponents.AdvTree.Cell(cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_C.Tipologia)))
                nodoSI.Cells(1).StyleNormal = pStileNormale
                ' Gray bold by default; Albero_CreaNodoZona switches it to pStileBold as soon as
                ' one zone is served by the system.
                nodoSI.Style = pStileBoldGray

                Select Case si_C.Tipologia
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO
                        nodoSI.Cells(1).Images.Image = My.Resources.aeraulico_freddo_16
                        ' Appends the supply air temperature with one decimal, e.g. 14 gives " T:
                        ' 14.0°C". The decimal separator follows the current culture.
                        nodoSI.Cells(1).Text += String.Format(" T: {0}°C", si_C.Aeraulico_TemperaturaImmissioneAria.ToString("N1"))
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.DIRETTO

                        nodoSI.Cells(1).Images.Image = My.Resources.diretto_freddo_16
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO
                        nodoSI.Cells(1).Images.Image = My.Resources.idronico_freddo_16
                        ' Only hydronic systems are checked for storage, and the icon goes into
                        ' the first cell next to the node text.
                        If ClGlobal.edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.C, si_C.GUID) Then

                            nodoSI.Cells(0).Images.Image = My.Resources.accumulo_16
                            nodoSI.Cells(0).ImageAlignment = DevComponents.AdvTree.eCellPartAlignment.NearCenter


                        End If
                End Select

                ' Added before the zones are counted so Albero_CreaNodoZona can attach to it; it
                ' is removed again below if no zone qualifies.
                nodoUI.Nodes.Add(nodoSI)
                pListaSI1.Add(nodoSI.Name)
                numNodiZonaFiglio = 0

                ' Only zones of this unit that have cooling become children, and each appears
                ' under every system of the unit whether served or not; the icon shows which.
                For j As Int32 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR <> ClGlobal.edificio.UnitàImmobiliari(indice).GUID Then Continue For
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(j).RAFFassente Then Continue For

                    Dim laZone As clZonaRiscaldata_11300

                    ' Reuses a zone loaded in the compressed pass or in an earlier system
                    ' iteration, so Recupera_Ramificazioni_2013 runs at most once per zone per
                    ' rebuild.
                    If DizioZone.ContainsKey(ClGlobal.prog.IstanzaProprieta.gb_Zone(j).id) Then
                        laZone = DizioZone.Item(ClGlobal.prog.IstanzaProprieta.gb_Zone(j).id)
                    Else
                        laZone = New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                        laZone.Id = ClGlobal.prog.IstanzaProprieta.gb_Zone(j).id
                        laZone.Recupera_Ramificazioni_2013()

                        DizioZone.Add(laZone.Id, laZone)
                    End If

                    Albero_CreaNodoZona(j, si_C, laZone, nodoSI)
                    numNodiZonaFiglio += 1
                Next j

                If numNodiZonaFiglio = 0 Then
                    nodoUI.Nodes.Remove(nodoSI)
                Else
                    ' The distribution node is added after the zone nodes, so it is the last child
                    ' of the system node; direct systems get none.
                    Select Case si_C.Tipologia
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO
                            Dim nodoSd As New DevComponents.AdvTree.Node
                            nodoSd.Text = My.Resources.Distribuzione0 & si_C.Codice
                            nodoSd.Tag = ""
                            ' Only the system GUID is in the name, so the same system under two
                            ' units yields two nodes with equal names.
                            nodoSd.Name = "DIS_SI_C_IDRO|" & si_C.GUID
                            nodoSd.Image = My.Resources.RelationshipsHS1
                            nodoSd.Style = nodoSI.Style

                            ' Solo_Dettagliata shows the Tabellare0 text and Solo_Tabellare the
                            ' Analitica text; any other result adds no second cell.
                            Select Case si_C.DistribuzioneIdronica.QualeDistribuzione(ClGlobal.E_SERVIZIO.C, ClGlobal.prog)
                                Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                                    nodoSd.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.Tabellare0))
                                Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                                    nodoSd.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.Analitica))
                            End Select
                            nodoSd.Tooltip = My.Resources.Sistema_di_distribuzione & " " & si_C.Codice & vbCrLf & nodoSd.Cells(1).Text
                            nodoSI.Nodes.Add(nodoSd)
                            pListaDistribuzionePrimaria1.Add(nodoSd.Name)
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO
                            Dim nodoSd As New DevComponents.AdvTree.Node
                            nodoSd.Text = My.Resources.Distribuzione0 & si_C.Codice
                            nodoSd.Tag = ""
                            nodoSd.Name = "DIS_SI_C_ARIA|" & si_C.GUID
                            nodoSd.Image = My.Resources.RelationshipsHS1
                            nodoSd.Style = nodoSI.Style

                            ' The label comes only from the simplified flag of the air
                            ' distribution.
                            If si_C.DistribuzioneAeraulica.boolSemplificatoAeraulico Then
                                nodoSd.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.Semplificata))
                            Else
                                nodoSd.Cells.Add(New DevComponents.AdvTree.Cell(My.Resources.Analitica))
                            End If

                            nodoSd.Tooltip = My.Resources.Sistema_di_distribuzione & " " & si_C.Codice & vbCrLf & nodoSd.Cells(1).Text
                            nodoSI.Nodes.Add(nodoSd)
                            pListaDistribuzionePrimaria1.Add(nodoSd.Name)

                    End Select
                End If
            Next si_C

            ' A unit left with no system node gets a suffix on its text, an explanatory tooltip
            ' and the gray style.
            If nodoUI.Nodes.Count = 0 Then
                nodoUI.Text &= My.Resources._nessuna_zona_con_raffrescamen
                nodoUI.Tooltip = My.Resources.In_questa_unità_immobiliare_ne
                nodoUI.Style = pStileBoldGray
            End If

        Next indice
        ClHelperDBSqlCE.ChiudiDB(sqlConnection)

        ' Keyed by parent Text plus child Text, e.g. "Unit A" & "C01 - Split" gives "Unit AC01 -
        ' Split"; holds the Expanded state of second-level nodes.
        Dim dizioStatoNodi As New Dictionary(Of String, Boolean)

        ' An empty tree, on first load or after the clear above, takes all rebuilt roots at once.
        If Me.AdvTree1.Nodes.Count = 0 Then
            Me.AdvTree1.Nodes.AddRange(listaNodiUnitàImmobiliariRifare.ToArray)
        Else
            ' For each existing root: save its children's expansion, replace it with the rebuilt
            ' root of the same Name while keeping its own Expanded, then reapply the saved states.
            ' Rebuilt roots whose Name matches no existing root are not added in this branch.
            For idiati = 0 To Me.AdvTree1.Nodes.Count - 1
                For idiati1 = 0 To Me.AdvTree1.Nodes(idiati).Nodes.Count - 1
                    If Not dizioStatoNodi.ContainsKey(Me.AdvTree1.Nodes(idiati).Text & Me.AdvTree1.Nodes(idiati).Nodes(idiati1).Text) Then
                        dizioStatoNodi.Add(Me.AdvTree1.Nodes(idiati).Text & Me.AdvTree1.Nodes(idiati).Nodes(idiati1).Text, Me.AdvTree1.Nodes(idiati).Nodes(idiati1).Expanded)
                    End If
                Next
                For idiati1 = 0 To listaNodiUnitàImmobiliariRifare.Count - 1
                    If Me.AdvTree1.Nodes(idiati).Name = listaNodiUnitàImmobiliariRifare(idiati1).Name Then
                        Dim stato As Boolean = Me.AdvTree1.Nodes(idiati).Expanded
                        ' The old node is disposed before its slot is overwritten with the rebuilt
                        ' one.
                        Me.AdvTree1.Nodes(idiati).Dispose()
                        Me.AdvTree1.Nodes(idiati) = listaNodiUnitàImmobiliariRifare(idiati1)
                        Me.AdvTree1.Nodes(idiati).Expanded = stato
                    End If
                Next
                ' The lookup uses the new root's Text; if the rebuild changed it, e.g. by adding
                ' the no-zone suffix, the keys no longer match and the children keep their default
                ' state.
                For idiati1 = 0 To Me.AdvTree1.Nodes(idiati).Nodes.Count - 1
                    If dizioStatoNodi.ContainsKey(Me.AdvTree1.Nodes(idiati).Text & Me.AdvTree1.Nodes(idiati).Nodes(idiati1).Text) Then
                        Me.AdvTree1.Nodes(idiati).Nodes(idiati1).Expanded = dizioStatoNodi.Item(Me.AdvTree1.Nodes(idiati).Text & Me.AdvTree1.Nodes(idiati).Nodes(idiati1).Text)
                    End If
                Next
            Next
        End If

        ' Order of choice: the saved Name, then pUltimoNodoSelezionato, then
        ' pNodoDopoCancellazione, then the default descent. FindNodeByName returns no node when
        ' the name is gone, which falls through to the default.
        If MantieniSelezione And (nomeSelected <> "") Then
            Me.AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName(nomeSelected)
        Else
            If (pUltimoNodoSelezionato IsNot Nothing) And pUltimoNodoSelezionato <> "" Then
                Me.AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pUltimoNodoSelezionato)
            End If
        End If

        If Me.AdvTree1.SelectedNode Is Nothing Then

            'assegno come nodo Selected il nodo root
            If Not IsNothing(pNodoDopoCancellazione) Then
                Me.AdvTree1.SelectedNode = pNodoDopoCancellazione
            Else
                Me.AdvTree1.SelectedNode = Me.AdvTree1.Nodes.Item(0)
                ' Descends from the first root through the first system and first zone to that
                ' zone's first leaf, the emission node. If a level is missing the error is skipped
                ' and the root stays selected; on an empty tree nothing is selected.
                If Me.AdvTree1.SelectedNode.Nodes.Count > 0 Then Me.AdvTree1.SelectedNode = Me.AdvTree1.Nodes.Item(0).Nodes.Item(0).Nodes.Item(0).Nodes.Item(0)
            End If
        End If

        ' Guarded because the steps above can leave no selection.
        If Not IsNothing(Me.AdvTree1.SelectedNode) Then Me.AdvTree1.SelectedNode.EnsureVisible()
        Me.AdvTree1.EndUpdate()

        Me.AdvTree1.Refresh()

        'per evitare il ciclo infinito tra AdvTree1_AfterNodeSelect e CtrZONA_Emissione1_PS_ModificataValore_da_tastiera
        pEsci = False

        'cosa ho selezionato
        Dim coho_s As E_COSA_HO_SELEZIONATO
        ' Runs after pEsci is set back to False, so the selection chosen above is reported with
        ' the guard lifted.
        Refresh_cosa_ho_selezionato(coho_s)

    End Sub

    ''' <summary>
    ''' nzr is the 1-based index into gb_Zone. Adds one zone node under nodoSI, with emission,
    ''' optional regulation and type-dependent distribution leaves below it.
    ''' </summary>
    Sub Albero_CreaNodoZona(ByVal nzr As Int32, ByVal SI_C As cl_SistemaImpiantistico_C, ByVal laZonaR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal nodoSI As DevComponents.AdvTree.Node)
        On Error Resume Next
        ' Repeats the caller's check, so a zone without cooling never gets a node even when called
        ' from elsewhere.
        If ClGlobal.prog.IstanzaProprieta.gb_Zone(nzr).RAFFassente Then Exit Sub

        Dim lazona As ClProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_Zone(nzr)
        Dim nodoZona As New DevComponents.AdvTree.Node
        Dim servito As Boolean
        nodoZona.Text = lazona.Nome
        nodoZona.Tooltip = My.Resources.Zona & " " & lazona.Nome
        ' The zone index is kept as text, e.g. "3" for gb_Zone(3); every leaf below carries the
        ' same Tag.
        nodoZona.Tag = nzr.ToString
        ' Layout "ZO|unit|unit|zone|system|"; the leaves use the same layout with prefixes 1 to 5,
        ' so a zone and its leaves differ only in the first token.
        nodoZona.Name = "ZO|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDZona & "|" & SI_C.GUID & "|"
        nodoZona.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        nodoZona.Style = New DevComponents.DotNetBar.ElementStyle

        ' A served zone gets the on icon, expands itself and the system node and makes both bold,
        ' so one served zone is enough to highlight the system.
        If laZonaR.Get_Utilizza_Un_SI_C(SI_C.GUID, "STATODIFATTO") Then
            nodoZona.Tooltip &= vbCrLf & "Servita dal sistema " & SI_C.Nome
            nodoZona.Cells(1).Images.Image = My.Resources.on_24
            servito = True
            nodoZona.Expanded = True
            nodoSI.Expanded = True
            nodoZona.Style = pStileBold
            nodoSI.Style = pStileBold
        Else
            nodoZona.Tooltip &= "" & vbCrLf & "Non servita dal sistema " & SI_C.Nome
            nodoZona.Cells(1).Images.Image = My.Resources.off_24
            servito = False
            nodoZona.Style = pStileBoldGray
            ' An unserved zone hides its expand arrow, although its leaves are still added below.
            nodoZona.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Hidden
        End If
        nodoZona.Selectable = True
        nodoZona.Image = My.Resources.raffrescamento16
        nodoSI.Nodes.Add(nodoZona)
        pListaZone1.Add(nodoZona.Name)

        Dim Nodo_TIE As New DevComponents.AdvTree.Node
        Nodo_TIE.Text = My.Resources.Emissione
        Nodo_TIE.Tooltip = "Sistema di emissione"
        Nodo_TIE.Tag = nzr.ToString
        Nodo_TIE.Name = "1|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDZona & "|" & SI_C.GUID & "|"
        ' GetRam_di_SI_C_corrente is queried only for served zones; unserved ones show "-".
        If servito Then

            Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell(cl_Ramificazione_C.TerminaleDiErogazione_DaEnumAString(GetRam_di_SI_C_corrente(SI_C.GUID, laZonaR, True, False).cmbTerminaleErogazione)))

            Nodo_TIE.Tooltip += vbCrLf & Nodo_TIE.Cells(1).Text
        Else
            Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell("-"))
        End If
        Nodo_TIE.Image = My.Resources.generica_TV
        nodoZona.Nodes.Add(Nodo_TIE)
        pListaEmissioni1.Add(Nodo_TIE.Name)

        ' Mixed air-water aeraulic systems get no regulation leaf.
        If Not SI_C.IsAeraulicoMistoAriaAcqua Then
            Nodo_TIE = New DevComponents.AdvTree.Node
            Nodo_TIE.Text = My.Resources.Regolazione
            Nodo_TIE.Tooltip = "Sistema di regolazione"
            Nodo_TIE.Tag = nzr.ToString
            Nodo_TIE.Name = "2|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDZona & "|" & SI_C.GUID & "|"
            Nodo_TIE.Image = My.Resources.generica_TV
            If servito Then
                Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell(GetRam_di_SI_C_corrente(SI_C.GUID, laZonaR, True, False).Stampa_Regolazione_Tipo))
                Nodo_TIE.Tooltip += vbCrLf & Nodo_TIE.Cells(1).Text
            Else
                Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            End If
            nodoZona.Nodes.Add(Nodo_TIE)
            pListaRegolazione1.Add(Nodo_TIE.Name)
        End If

        ' Hydronic systems get two leaves, prefix 4 tertiary and prefix 3 user, only when the
        ' distribution is not tabular; aeraulic systems get one with prefix 5; direct systems get
        ' none. All of them go into pListaDistribuzioneTerziaria1.
        Select Case SI_C.Tipologia

            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO

                If Not SI_C.DistribuzioneIdronica.boolTabellareIdronico Then
                    Nodo_TIE = New DevComponents.AdvTree.Node
                    Nodo_TIE.Text = "Distr. terziaria"
                    Nodo_TIE.Tooltip = My.Resources.Distribuzione_terziaria0
                    Nodo_TIE.Tag = nzr.ToString
                    Nodo_TIE.Name = "4|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDZona & "|" & SI_C.GUID & "|"
                    Nodo_TIE.Image = My.Resources.generica_TV
                    Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell("Analitica"))
                    Nodo_TIE.Tooltip += vbCrLf & Nodo_TIE.Cells(1).Text
                    nodoZona.Nodes.Add(Nodo_TIE)
                    pListaDistribuzioneTerziaria1.Add(Nodo_TIE.Name)
                    Nodo_TIE = New DevComponents.AdvTree.Node
                    Nodo_TIE.Text = "Distr. utenza"
                    Nodo_TIE.Tooltip = My.Resources.Distribuzione_utenza
                    Nodo_TIE.Tag = nzr.ToString
                    Nodo_TIE.Name = "3|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDZona & "|" & SI_C.GUID & "|"
                    Nodo_TIE.Image = My.Resources.generica_TV
                    Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell("Analitica"))
                    Nodo_TIE.Tooltip += vbCrLf & Nodo_TIE.Cells(1).Text
                    nodoZona.Nodes.Add(Nodo_TIE)
                    pListaDistribuzioneTerziaria1.Add(Nodo_TIE.Name)
                End If
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO
                Nodo_TIE = New DevComponents.AdvTree.Node
                Nodo_TIE.Text = "Distr. utenza"
                Nodo_TIE.Tooltip = My.Resources.Distribuzione_utenza
                Nodo_TIE.Tag = nzr.ToString
                Nodo_TIE.Name = "5|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDUI_ZR & "|" & lazona.GUIDZona & "|" & SI_C.GUID & "|"
                Nodo_TIE.Image = My.Resources.generica_TV
                If SI_C.DistribuzioneAeraulica.boolSemplificatoAeraulico Then
                    Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell("Semplificata"))
                Else
                    Nodo_TIE.Cells.Add(New DevComponents.AdvTree.Cell("Analitica"))
                End If
                Nodo_TIE.Tooltip += vbCrLf & Nodo_TIE.Cells(1).Text
                nodoZona.Nodes.Add(Nodo_TIE)
                pListaDistribuzioneTerziaria1.Add(Nodo_TIE.Name)

        End Select

        laZonaR = Nothing
        lazona = Nothing
    End Sub

#End Region

End Class
