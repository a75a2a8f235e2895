' Handles dropping a structure node from the structures tree onto the dispersions grid. The node
' name is decoded into a structure type and id, and the structure's project data is fetched. The
' target row is then adjusted so the new entry joins a group of deduction rows, and the dispersion
' direction is checked against the project's non-heated zones. Finally frmInserisciStruttura opens
' prefilled, and its result is written through TabellaDispersioni_AggiungiModificaRiga. A
' BackgroundWorker builds the tree into pNodiGen, its completion handler moves the nodes into
' trvStruR and prunes empty folders, and shared helpers convert and rotate compass directions.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    'DISPERSIONi------------------------------------------------------------------------
    Private Const tbFINESTRA As String = "KF"
    ''' <summary>
    ''' Two-letter prefixes of tree node names, tbFINESTRA included; DragDrop_gestione matches the
    ''' first two characters of the dropped node's Name against them to choose the structure type.
    ''' </summary>
    Private Const tbSTRUVSTERRENO As String = "KP"
    Private Const tbPONTE As String = "KT"
    Private Const tbPRECALCOLATA As String = "KZ"
    Private Const tbOPACA As String = "KS"
    Private Const tbOPACA_APERTURA As String = "KA"

    ''' <summary>
    ''' Name of the one top-level tree node whose childless second-level folders survive the pruning
    ''' in RunWorkerCompleted.
    ''' </summary>
    Private Const chiaveVETRO As String = "&&&SV"

    Private Const fld_idStruttura As Integer = 10 'è variabile, cambia da stl a pdf
    ''' <summary>
    ''' Grid column read in DragDrop_gestione for the row's boolSonda value, which is passed to the
    ''' insertion form and kept in pidz_Partenza on OK.
    ''' </summary>
    Private Const fld_boolSonda As Integer = 31 'è variabile, cambia da stl a pdf
    '--------------------------------------------------------------------------------

    Private Sub DragDrop_gestione(ByVal DropNode As TreeNode, ByVal r As Integer)
        ' r is the grid row the node was dropped on; the steps below may move it to another row of
        ' the same group, and the moved row is the one later read for flags and name.
        Dim tipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA

        Dim testoComposto As String
        Dim areaDetrazione As Double

        Dim boolSonda As Integer
        Dim boolPonte As Integer

        ' With errors resumed, a failing step is skipped and the sub continues; for example, a
        ' CInt that fails leaves id at 0.
        On Error Resume Next

        ' Drops the two-letter prefix; for example "KS12" gives "12", while "KS12x" gives "12x",
        ' which is not numeric, so its last character is cut to leave "12".
        Dim strID As String = Mid(DropNode.Name, 3)
        If Not (IsNumeric(strID)) Then
            strID = Strings.Left(strID, Len(strID) - 1)
        End If
        Dim id As Integer = CInt(strID)

        ' A prefix matching none of the constants leaves tipoStruttura at its enum default of 0.
        Select Case DropNode.Name.Substring(0, 2)
            Case tbOPACA
                tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
            Case tbOPACA_APERTURA
                tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
            Case tbFINESTRA
                tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
            Case tbPONTE
                tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
            Case tbSTRUVSTERRENO
                tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
            Case tbPRECALCOLATA
                tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                'Verifico che Capacità sia diverso da 0, altrimenti do un avviso! Perchè di default viene messa la trasmittanza con capacità a 0
                Dim rgPrecalcolata As New Precalcolata
                ' Loads the precalculated record by id only to warn on zero capacity; the drop
                ' carries on either way.
                rgPrecalcolata.RetrieveFromId(File_DB, id, Nothing)
                If rgPrecalcolata.Capacita = 0 Then
                    MsgBox(My.Resources.Attenzione_Il_valore_della_cap & vbCrLf & _
                           My.Resources.Nel_calcolo_della_capacità_ter, MsgBoxStyle.Information, "TERMOLOG")
                End If
        End Select

        Dim infos_struttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        infos_struttura = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipoStruttura, id, False)
        ' When column 16 of the drop row holds the text -1600, the drop ends here and no form is
        ' shown.
        If GridDispersioni.Item(r, 16).Text = "-1600" Then Exit Sub

        ' 201802 aggiunto per cercare di totalizzare la detrazione escapolnte
        If Not GridDispersioni.Item(r, 15).Text = "" Then
            ' If the drop row has column 15 set, the loop walks up to the nearest row where it is
            ' not set and makes that row current; for example, with rows 5 to 7 flagged and row 4
            ' not, a drop on row 7 moves r to 4. The current cell must move because the deduction
            ' label below is read from the current row.
            If GridDispersioni.Item(r, 15).CellValue Then
                For i = r - 1 To 1 Step -1
                    If Not GridDispersioni.Item(i, 15).CellValue Then
                        r = i
                        GridDispersioni.CurrentCell.SetCurrentCellNoActivate(r, 1)
                        Exit For
                    End If
                Next
            End If
        End If

        '------------ settaggio delle variabili in base alla selezione precedente (effettuata con il tasto destro del mouse)
        testoComposto = ""
        areaDetrazione = 0
        ' When the row chosen earlier with the right mouse button allows deduction, its columns 1
        ' and 2 joined by " - " form the deduction label, and its column 9 the area to deduct
        ' from.
        If possoDetrarreDallaRigaSuCuiHoDroppato(infos_struttura) Then
            testoComposto = GridDispersioni.Item(GridDispersioni.CurrentCell.RowIndex, 1).Text & " - " & _
                            GridDispersioni.Item(GridDispersioni.CurrentCell.RowIndex, 2).Text
            areaDetrazione = GridDispersioni.Item(GridDispersioni.CurrentCell.RowIndex, 9).CellValue
        End If

        'CASO IN CUI STO DROPPANDO IN BASE A UNA STRUTTURA IN DETRAZIONE PRECEDENTEMENTE UTILIZZATA
        If Not infos_struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
            ' For anything but a window dropped on a row that is not a main structure, r advances
            ' over the following rows whose column 16 is filled and column 15 is true. It stops at
            ' the first filled row with column 15 false, and rows with an empty column 16 are
            ' passed without stopping.
            If Not (rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE Or rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE) Then
                For k As Short = r + 1 To GridDispersioni.RowCount
                    If Not System.Convert.ToString(GridDispersioni.Item(k, 16).CellValue) = "" Then
                        If System.Convert.ToBoolean(GridDispersioni.Item(k, 15).CellValue) Then
                            r = k
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
        Else
            ' A window dropped on any deduction row of a group, whether first, middle or last,
            ' takes the label and area from the group's start row, but only if the right-click
            ' selection gave none.
            If rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_INMEZZO Or rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA Or rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_ULTIMA Then
                If testoComposto = "" Then 'non era già stato selezionato le precedenze all'inserimento all'interno.
                    testoComposto = GridDispersioni.Item(rigaTab(r).gruppo.rigaStart, 1).Text & " - " & _
                                    GridDispersioni.Item(rigaTab(r).gruppo.rigaStart, 2).Text
                    areaDetrazione = GridDispersioni.Item(rigaTab(r).gruppo.rigaStart, 9).CellValue ' questa è l'area sulla quale effettuerò la detrazione
                End If
            End If

        End If 'FINESTRE IN DETRAZIONE

        ' boolSonda and boolPonte stay 0 when the cells are empty; a non-zero boolSonda later
        ' blocks heated adjacent buildings under the analytic method and ticks chkAssociaPonte for
        ' bridges.
        If Not GridDispersioni.Item(r, fld_boolSonda).Text = "" Then
            boolSonda = GridDispersioni.Item(r, fld_boolSonda).CellValue
        End If
        If Not GridDispersioni.Item(r, 32).Text = "" Then
            boolPonte = GridDispersioni.Item(r, 32).CellValue
        End If

        'Arriva l'identificativo e da esso devo valutare di quale struttura sto inserendo l'orientamento,
        'perchè il processo è differente, in genere: solo l'orientamento in S N E W, per quelle senza radiazione è ovvio
        'ovvio perchè non ci sono verso e orientamento ma solo verso, questi sarebbero quelli con verso di dispersione

        'dalla tabella prendo i dati dal record relativo

        'nota: RICORDARSI CHE PER ADESSO NON DEVO POTER AGGIUNGERE UNA STRUTTURA AI 7 VERSI 
        'IN QUANTO QUESTI VENGONO ESTRATTI DAL CALCOLO (coperta)
        'l'unico assurdo sarebbe inserire una porta sul pavimento, il tetto lo faccio diventare coperta
        'quindi nella sub VerifichE controllo se la struttura inserita è in un verso idoneo.
        Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(infos_struttura.verso)
            ' The structure's direction decides which project zones must exist; if none fits, a
            ' message is shown and the sub exits before the form opens. This case needs at least
            ' one non-heated zone with TipoZNR 0 or 1.
            Case Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                Dim zoneAccettate_A_NUOVALINEA As Boolean = False
                ' Zones are 1-based up to gb_numZoneNon; with zero zones the loop does not run,
                ' the flag stays False and the message appears.
                For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                        If .TipoZNR = 0 Or .TipoZNR = 1 Then
                            zoneAccettate_A_NUOVALINEA = True
                            Exit For
                        End If
                    End With
                Next
                If Not zoneAccettate_A_NUOVALINEA Then
                    MsgBox(My.Resources.Per_la_struttura_selezionata_i & vbCrLf & _
                           My.Resources.L_inserimento_di_questo_elemen & vbCrLf & _
                           My.Resources.Puoi_modificare_il_verso_di_di, MsgBoxStyle.Information, "TERMOLOG")
                    Exit Sub
                End If
            ' A solar greenhouse direction needs at least one zone with TipoZNR 2.
            Case Archivi.ClGlobal.E_VERSO.SERRA_SOLARE
                Dim zoneAccettate_A_NUOVALINEA_NO As Boolean = False
                For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                        If .TipoZNR = 2 Then
                            zoneAccettate_A_NUOVALINEA_NO = True
                            Exit For
                        End If
                    End With
                Next
                If Not zoneAccettate_A_NUOVALINEA_NO Then
                    MsgBox(My.Resources.Per_la_struttura_selezionata_i0 & vbCrLf & _
                           My.Resources.L_inserimento_di_questo_elemen0 & vbCrLf & _
                           My.Resources.Puoi_modificare_il_verso_di_di0, MsgBoxStyle.Information, "TERMOLOG")
                    Exit Sub
                End If
            ' Under the analytic adjacent-zones method, a non-zero boolSonda is refused first, and
            ' then a zone with TipoZNR 0 or 1 is required. Without that method, the drop is
            ' refused only when there are no solar greenhouses and SuperBonus is off.
            Case Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                'Zone confinanti: NON abbiamo strutture verticali/orizzontali
                If progettoCorrente.boolAnalitico_ZoneConfinanti Then
                    If boolSonda > 0 Then
                        MsgBox(My.Resources.Il_verso_di_dispersione_selezi & vbCrLf & _
                               My.Resources.Questo_tipo_di_struttura_può_e, MsgBoxStyle.Information, "TERMOLOG")
                        Exit Sub
                    End If
                    Dim zoneAccettate_A_NUOVALINEA_NO As Boolean = False
                    For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                            If .TipoZNR = 0 Or .TipoZNR = 1 Then
                                zoneAccettate_A_NUOVALINEA_NO = True
                                Exit For
                            End If
                        End With
                    Next

                    If Not zoneAccettate_A_NUOVALINEA_NO Then
                        MsgBox(My.Resources.Il_verso_di_dispersione_selezi & vbCrLf & _
                               My.Resources.L_inserimento_di_questo_elemen, MsgBoxStyle.Information, "TERMOLOG")
                        Exit Sub
                    End If
                Else
                    If progettoCorrente.IstanzaProprieta.Conta_SerreSolari = 0 AndAlso Not progettoCorrente.SuperBonus Then
                        MsgBox(My.Resources.Il_verso_di_dispersione_selezi & vbCrLf & _
                               My.Resources.L_inserimento_di_questo_elemen1, MsgBoxStyle.Information, "TERMOLOG")
                        Exit Sub
                    End If
                End If
            ' Toward the outside, only opaque and precalculated structures are checked, and they
            ' are refused while the analytic adjacent-zones method is on.
            Case Archivi.ClGlobal.E_VERSO.ESTERNO
                If infos_struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or infos_struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    If progettoCorrente.boolAnalitico_ZoneConfinanti Then
                        MsgBox(My.Resources.Hai_selezionato_il_metodo_anal & vbCr & My.Resources.E_necessario_tornare_al_menù_S, MsgBoxStyle.Information, "TERMOLOG")
                        Exit Sub
                    End If
                End If
        End Select
        ' Read after all adjustments of r, so the name comes from the row the new entry attaches
        ' to.
        Dim nomeStruttura = GridDispersioni.Item(r, 4).Text

        '--------------------------------------------
        'creo una nuova istanza del form di immissione delle strutture
        '--------------------------------------------
        Using m1 As New frmInserisciStruttura(progettoCorrente, infos_struttura, testoComposto, areaDetrazione, boolSonda, boolPonte, _
                                              folderTemp, nomeStruttura)
            m1.FormMain = CType(Me.ParentForm, frmTermolog)
            m1.LoIG = Ig1
            ' The new code is generated from the current grid contents before the form is shown,
            ' so it reflects the rows already present.
            m1.lblCodice.Text = TabellaDispersioni_CreaNuovoCodice(GridDispersioni, infos_struttura, False)
            '-----------------------------------------
            ' SE SONO UNA STRUTTURA PONTE
            '-----------------------------------------
            If infos_struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                ' For thermal bridges, the form's combo is filled with the opaque structures
                ' already in the grid, as returned by EstraiListaOpache.
                Dim Lista As New List(Of clElementoComboOpaca)
                ' PRENDO TUTTE LE STRUTTURE OPACHE CHE HO INSERITO PRIMA
                ' RESTITUISCE LE STRUTTURE OPACHE PER I PONTI TERMICI
                Lista = EstraiListaOpache()
                '-----------------------------------------
                ' CHIAMO LA ROUTINE UNO NELLA QUALE INSERIRE 
                ' I PARAMETRI DEL PONTE (ANCHE RISCONTRO I CONTROLLI CHE ADESSO SONO ALL'INGRESSO)
                '-----------------------------------------
                m1.EunPonteTermico(Lista)
                ' RICERCA LA STRUTTURA OPACA CHE HO INSERITO PRIMA , CONFRONTANDO L'INDICE DI RIGA
                ' CON LA RIGA A CUI FA RIFERIMENTO LA SPECIFICA STRUTTURA OPACA E NE EFFETTUA LA SELEZIONE DALLA COMBO
                If IsNumeric(GridDispersioni.Item(r, 16).Text) AndAlso System.Convert.ToInt32(GridDispersioni.Item(r, 16).CellValue) = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                    ' Runs only when the drop row's column 16 equals the opaque structure type.
                    ' The list item whose riga equals r is preselected in the combo and added to
                    ' ListaStrutAssociate, and the association box is ticked when boolSonda is
                    ' non-zero.
                    For i = 0 To Lista.Count - 1
                        If Lista(i).riga = r Then
                            m1.chkAssociaPonte.Checked = If(boolSonda > 0, True, False)
                            ' SETTO LA COMBO DELLE OPACHE CON I VALORI RICERCATI PRIMA
                            m1.cmbStrutturaOpaca.SelectedItem = Lista(i)
                            m1.ListaStrutAssociate.Add(Lista(i))
                            ' ESCO
                            Exit For
                        End If
                    Next
                End If
                ' FINE DI INSERIMENTO DI STRUTTURA PONTE
            End If

            ' Opaque and precalculated structures of the TERRENO_ESCLUSO kind open the form with
            ' RadioEscludi already checked.
            Select Case infos_struttura.Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    If infos_struttura.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.TERRENO_ESCLUSO Or _
                       infos_struttura.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.TERRENO_ESCLUSO Then
                        m1.RadioEscludi.Checked = True
                    End If
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    If infos_struttura.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.TERRENO_ESCLUSO Or _
                       infos_struttura.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.TERRENO_ESCLUSO Then
                        m1.RadioEscludi.Checked = True
                    End If
            End Select

            ' Only an OK result changes the grid. The two starting flags are stored before the row
            ' is written, and the Using block disposes the form on every path.
            If m1.ShowDialog = Windows.Forms.DialogResult.OK Then
                pidz_Partenza = boolSonda
                pidl_Partenza = boolPonte

                'se è quella selezionata devo aggiungerla uguale
                TabellaDispersioni_AggiungiModificaRiga(m1, 0, True)

            End If
        End Using
    End Sub

#Region "Strutture - Drag&Drop"
    ''' <summary>
    ''' Runs on the worker thread and only builds a detached root node, using the search text
    ''' captured in StruttureDD_Aggiorna; trvStruR itself is changed in RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        '' qui ho l'impressione che stia creando il treeview con i dati anche per l'aggiornamento
        pNodiGen = New TreeNode()
        MostraStrutture(pNodiGen, pCercaTesto)

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' Errors are skipped so a failure part way leaves whatever tree state was reached, and
        ' EndUpdate still runs.
        On Error Resume Next

        ' Redraw stays suspended until EndUpdate near the end, so the clear, refill and pruning
        ' appear as one change.
        trvStruR.BeginUpdate() 'non la finisce di aggiornare

        Dim aEspansioneNodi(7) As Boolean
        Dim nodoSelezionato As String = ""
        If Not IsNothing(trvStruR.SelectedNode) Then nodoSelezionato = trvStruR.SelectedNode.Name
        ' The ReDim without Preserve replaces the array with one slot per current top-level node,
        ' plus one.
        ReDim aEspansioneNodi(trvStruR.Nodes.Count)

        ' Expansion states of the old top-level nodes are recorded before the clear.
        For i = 0 To trvStruR.Nodes.Count - 1
            aEspansioneNodi(i) = trvStruR.Nodes(i).IsExpanded
        Next i
        trvStruR.Nodes.Clear()
        '----------- al termine della creazione dell'alberatura degli elementi da inserire 
        ' mostro gli elementi espandendo le cartelle
        If Not pNodiGen Is Nothing Then
            For i As Integer = 0 To pNodiGen.Nodes.Count - 1
                ' Moves the freshly built top-level nodes from the worker's root into the visible
                ' tree.
                trvStruR.Nodes.Add(pNodiGen.Nodes(i))
            Next
        End If

        ' For each top-level node, second-level children without children of their own are
        ' removed, except under the chiaveVETRO node. After each removal j restarts at 0; for
        ' example, children A with no items and B with two give A removed, then j 0 on B, B kept,
        ' and j 1 ends the loop. The inner check keeps a node with no children from being indexed.
        For i = 0 To trvStruR.Nodes.Count - 1
            Dim j As Integer = 0
            Do
                If trvStruR.Nodes(i).Nodes.Count > 0 Then
                    If trvStruR.Nodes(i).Nodes(j).Nodes.Count = 0 And Not trvStruR.Nodes(i).Name = chiaveVETRO Then
                        trvStruR.Nodes(i).Nodes(j).Remove()
                        j = 0
                    Else
                        j = j + 1
                    End If
                Else
                    j = j + 1
                End If
            Loop While j < trvStruR.Nodes(i).Nodes.Count
        Next i

        Dim bEseguireSomma As Boolean
        bEseguireSomma = False
        '---------------------
        Dim nodoVuoto As New List(Of TreeNode)
        For i = 0 To trvStruR.Nodes.Count - 1
            If trvStruR.Nodes(i).Nodes.Count = 0 Then
                nodoVuoto.Add(trvStruR.Nodes(i))
            End If
        Next
        For i = 0 To nodoVuoto.Count - 1
            trvStruR.Nodes.Remove(nodoVuoto(i))
        Next
        '---------------------
        If bEseguireSomma Then
            For i = 0 To 7
                If aEspansioneNodi(i) Then trvStruR.Nodes(i).Expand()
            Next i

            If nodoSelezionato <> "" Then
                If Not (trvStruR.Nodes.Find(nodoSelezionato, True).Length() > 0) Then
                Else
                    trvStruR.SelectedNode = trvStruR.Nodes.Find(nodoSelezionato, True)(0)
                End If
            End If

        Else
            ' With a search text, the whole tree is expanded and the first third-level node found
            ' is selected and scrolled into view; the outer loop stops as soon as a selection
            ' exists.
            If Not pCercaTesto = "" Then
                trvStruR.ExpandAll()
                trvStruR.SelectedNode = Nothing
                For zciclo1 = 0 To trvStruR.Nodes.Count - 1
                    For zciclo2 = 0 To trvStruR.Nodes.Item(zciclo1).Nodes.Count - 1
                        If trvStruR.Nodes(zciclo1).Nodes(zciclo2).Nodes.Count > 0 Then
                            trvStruR.SelectedNode = trvStruR.Nodes(zciclo1).Nodes(zciclo2).Nodes(0)

                            trvStruR.SelectedNode.EnsureVisible()
                            Exit For
                        End If
                    Next
                    If Not trvStruR.SelectedNode Is Nothing Then
                        Exit For
                    End If
                Next
            Else
                ' Without a search text, the tree is expanded; a selected node is kept visible,
                ' and otherwise the first top-level node, if any, is selected.
                trvStruR.ExpandAll()
                If Not trvStruR.SelectedNode Is Nothing Then
                    If trvStruR.SelectedNode.Nodes.Count > 0 Then
                        trvStruR.SelectedNode.Expand()
                    End If
                    trvStruR.SelectedNode.EnsureVisible()

                Else
                    If trvStruR.Nodes.Count > 0 Then
                        trvStruR.SelectedNode = trvStruR.Nodes(0)
                    End If
                End If

                If Not trvStruR.SelectedNode Is Nothing Then
                    trvStruR.SelectedNode.EnsureVisible()
                End If


            End If
        End If

        trvStruR.EndUpdate()
        ' A refresh requested while the worker was busy runs now, after EndUpdate, and picks up
        ' the search text current at this moment.
        If pAggiornaInSospeso Then
            pAggiornaInSospeso = False
            StruttureDD_Aggiorna()
        End If
    End Sub

    ''' <summary>
    ''' Set when StruttureDD_Aggiorna is called during a build; any number of such calls results in
    ''' a single rerun.
    ''' </summary>
    Private pAggiornaInSospeso As Boolean

    Public Sub StruttureDD_Aggiorna()
        ' While the worker is busy the request is remembered and run again when it completes.
        If Not Me.BackgroundWorker1.IsBusy Then
            ' The search box is read here, before the worker starts, so DoWork works on a snapshot
            ' and never touches the control.
            pCercaTesto = txtCercaGenerale.Text
            Me.BackgroundWorker1.RunWorkerAsync()
        Else
            pAggiornaInSospeso = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Maps the eight compass strings to unit vectors, with x pointing east and y pointing north;
    ''' 0.707 is the diagonal component. Any other string leaves vx and vy as the caller passed
    ''' them.
    ''' </summary>
    Public Shared Function Tools_RicavaVersore(ByVal direzione As String, ByRef vx As Single, ByRef vy As Single)

        On Error Resume Next

        Select Case direzione
            Case "N"
                vx = 0
                vy = 1
            Case "NE"
                vx = 0.707
                vy = 0.707
            Case "E"
                vx = 1
                vy = 0
            Case "SE"
                vx = 0.707
                vy = -0.707
            Case "S"
                vx = 0
                vy = -1
            Case "SW"
                vx = -0.707
                vy = -0.707
            Case "W"
                vx = -1
                vy = 0
            Case "NW"
                vx = -0.707
                vy = 0.707
        End Select

    End Function

    'CHIAMATA QUANDO SI DROPPA UNA STRUTTUTURA SU UN'ALTRA
    Public Shared Function Tools_Orientamento(ByVal Da As String, ByVal A As String, ByRef Direzione As String) As String
        ' Rotates Direzione by the signed angle that turns Da into A. Here det is the cross
        ' product and the dot product gives the cosine, so Atan2 yields a
        ' counterclockwise-positive angle. For example, Da "N" (0,1) to A "E" (1,0) gives det -1
        ' and dot 0, so the angle is -pi/2. Direzione "S" (0,-1) then becomes (-1,0), which is
        ' "W". Locals start at 0, so an unknown string counts as the zero vector.
        Dim vx_a, vy_a, vx_da, vy_da As Single

        On Error Resume Next
        'determina il versore delle due stringhe (N,NE,...)
        Tools_RicavaVersore(Da, vx_da, vy_da)
        Tools_RicavaVersore(A, vx_a, vy_a)
        Dim det As Single = vx_da * vy_a - vx_a * vy_da
        Dim angolo As Single = Math.Atan2(det, vx_da * vx_a + vy_da * vy_a)
        ' Atan2 gives 0 only for equal directions; opposite ones give a half turn. The dot
        ' product check below keeps a zero result with a negative dot as a half turn of -pi.
        If angolo = 0 Then
            If vx_da * vx_a + vy_da * vy_a < 0 Then
                angolo = -Math.PI
            Else
                angolo = 0.0!
            End If
        End If
        Dim vx_d, vy_d, vx, vy As Single
        Tools_RicavaVersore(Direzione, vx_d, vy_d)
        ' Standard 2D rotation of the Direzione vector by angolo; the result goes back to a
        ' compass string, and the ByRef Direzione is left unchanged.
        vx = (vx_d * (Math.Cos(angolo))) - vy_d * (Math.Sin(angolo))
        vy = (vx_d * (Math.Sin(angolo))) + vy_d * (Math.Cos(angolo))
        Return Tools_DaVersoreADirezione(vx, vy)
    End Function

    ''' <summary>
    ''' Components under 0.0001 are snapped to zero to absorb rounding from the 0.707 values and the
    ''' trigonometry. A purely vertical vector gives "N" when pointing up, and "S" otherwise,
    ''' including the zero vector.
    ''' </summary>
    Public Shared Function Tools_DaVersoreADirezione(ByVal vx As Single, ByVal vy As Single) As String
        Dim angolo As Single

        If Math.Abs(vx) < 0.0001 Then vx = 0
        If Math.Abs(vy) < 0.0001 Then vy = 0
        If vx = 0 Then
            If vy > 0 Then
                Return "N"
            Else
                Return "S"
            End If
        Else
            ' Angle from the x axis in degrees, folded into 0 to 90 by the absolute ratio; the
            ' sign tests below pick the quadrant.
            angolo = CSng(Math.Atan(Math.Abs(vy / vx)) * 180 / Math.PI)
        End If

        ' In each quadrant, under 22.5 degrees gives east or west, over 67.5 gives north or south,
        ' and anything between, 22.5 and 67.5 included, gives the diagonal. For example,
        ' (0.707,-0.707) gives 45 degrees in the fourth quadrant, so "SE". A vector along the
        ' negative x axis falls into the second test with angle 0 and gives "W".
        If vx >= 0 And vy >= 0 Then
            If angolo < 22.5 Then
                Return "E"
            ElseIf angolo > 67.5 Then
                Return "N"
            Else
                Return "NE"
            End If
        ElseIf vx <= 0 And vy >= 0 Then
            If angolo < 22.5 Then
                Return "W"
            ElseIf angolo > 67.5 Then
                Return "N"
            Else
                Return "NW"
            End If
        ElseIf vx <= 0 And vy <= 0 Then
            If angolo < 22.5 Then
                Return "W"
            ElseIf angolo > 67.5 Then
                Return "S"
            Else
                Return "SW"
            End If
        ElseIf vx >= 0 And vy <= 0 Then
            If angolo < 22.5 Then
                Return "E"
            ElseIf angolo > 67.5 Then
                Return "S"
            Else
                Return "SE"
            End If
        End If

        Return "N"
    End Function

End Class
