' Builds the per-fuel bill panels of the diagnosis form, keeps their summary tree up to date,
' saves the form's state and runs the two-phase as-is calculation. interfaccia_CreaBollette loads
' the fuels the building uses into combuUsati and creates a ctrBollette field for each category
' present. Bollette_AggiornaTab then reads those same fields to rebuild AdvTree1, one node per
' category plus an inventory node. Calcola saves the form through Registra and runs a standard
' pass and then a tailored pass; each pass builds two cl11300_2017 instances in turn. The tailored
' pass ends in SETTA_POST_TAILORED_2013, which writes the form's per-zone dictionaries back to the
' database named by nomeDB.
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Edificio

Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Private"

#End Region

#Region "DESIGNER"

#End Region

#Region "GRAFICI"

#End Region

#Region "BOLLETTE"

    ''' <summary>
    ''' Rebuilds combuUsati from the building and creates bill controls. Electricity always gets
    ''' one; every other category gets one only when a used fuel belongs to it. The controls are
    ''' then placed in a fixed order.
    ''' </summary>
    Private Sub interfaccia_CreaBollette()
        On Error Resume Next

        ' A new collection is built on each call, so the category checks below see only the fuels
        ' the building uses now.
        combuUsati = New Archivi.clCollezioneCombustibili
        'NON Filtro su bollette
        combuUsati.CaricaCombustibiliUsati(Me.pEdificio, True, False, True)

        ' Each used fuel goes through sostituisciParametriCombustibile before any category test or
        ' name lookup reads it, including the node names in Bollette_AggiornaTab.
        For Each c As Archivi.clCombustibile In combuUsati
            sostituisciParametriCombustibile(c)
        Next

        ' No category check guards the electricity control, so CtrBolletteEl gets a new instance
        ' whenever this method runs.
        Me.CtrBolletteEl = New ctrBollette
        Me.CtrBolletteEl.ShowToolbar = False


        ' When a category is absent, its field is not assigned here and keeps whatever it held
        ' before. The Nothing tests below and in Registra rely on that.
        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale) Then
            Me.CtrBolletteGas = New ctrBollette
            Me.CtrBolletteGas.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA) Then
            Me.CtrBolletteBiomassaSol = New ctrBollette
            Me.CtrBolletteBiomassaSol.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.GASOLIO) Then
            Me.CtrBolletteGasolio = New ctrBollette
            Me.CtrBolletteGasolio.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.GPL) Then
            Me.CtrBolletteGPL = New ctrBollette
            Me.CtrBolletteGPL.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE) Then
            Me.CtrBolletteOlio = New ctrBollette
            Me.CtrBolletteOlio.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento) Then
            Me.CtrBolletteTelerisc = New ctrBollette
            Me.CtrBolletteTelerisc.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.CARBONE) Then
            Me.CtrBolletteCarbone = New ctrBollette
            Me.CtrBolletteCarbone.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_LIQUIDA_o_GASSOSA) Then
            Me.CtrBolletteBiomassaLiq = New ctrBollette
            Me.CtrBolletteBiomassaLiq.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani) Then
            Me.CtrBolletteRifiuti = New ctrBollette
            Me.CtrBolletteRifiuti.ShowToolbar = False
        End If

        If combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento) Then
            Me.CtrBolletteTeleraff = New ctrBollette
            Me.CtrBolletteTeleraff.ShowToolbar = False
        End If

        ' The placement order (gas, solid biomass, electricity, gas oil, LPG, oil, district
        ' heating, coal, liquid or gaseous biomass, waste, district cooling) matches indexes 0 to
        ' 10 of the node list in Bollette_AggiornaTab.
        If Not Me.CtrBolletteGas Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteGas)
        If Not Me.CtrBolletteBiomassaSol Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteBiomassaSol)
        If Not Me.CtrBolletteEl Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteEl)
        If Not Me.CtrBolletteGasolio Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteGasolio)
        If Not Me.CtrBolletteGPL Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteGPL)
        If Not Me.CtrBolletteOlio Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteOlio)
        If Not Me.CtrBolletteTelerisc Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteTelerisc)
        If Not Me.CtrBolletteCarbone Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteCarbone)
        If Not Me.CtrBolletteBiomassaLiq Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteBiomassaLiq)
        If Not Me.CtrBolletteRifiuti Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteRifiuti)
        If Not Me.CtrBolletteTeleraff Is Nothing Then interfaccia_CreaBollette_Colloca(Me.CtrBolletteTeleraff)

    End Sub

    ''' <summary>
    ''' Clears and rebuilds AdvTree1 with 12 nodes. Nodes 0 to 10 each carry a bill count and a
    ''' cost, in the same category order used elsewhere, and node 11 opens the energy inventory.
    ''' Nodes for absent categories are hidden, and the previous selection is restored by node name.
    ''' </summary>
    Private Sub Bollette_AggiornaTab()
        On Error Resume Next

        ' Both arrays run from 0 to 11. Slot 11 stays empty because the inventory node gets no
        ' count or cost cells.
        Dim lbl(11) As String
        Dim Costi(11) As String

        Dim SelTab As String = ""
        ' The name is saved before the nodes are disposed. Names are built as "W" plus the index,
        ' so the same category gets the same name after the rebuild.
        If (Not Me.AdvTree1.SelectedNode Is Nothing) Then SelTab = Me.AdvTree1.SelectedNode.Name

        ' Bollette_Conta and Bollette_Costo also receive the fields of categories that have no
        ' control; On Error Resume Next lets the loop carry on if either of them fails.
        lbl(0) = Me.Bollette_Conta(Me.CtrBolletteGas)
        lbl(1) = Me.Bollette_Conta(Me.CtrBolletteBiomassaSol)
        lbl(2) = Me.Bollette_Conta(Me.CtrBolletteEl)
        lbl(3) = Me.Bollette_Conta(Me.CtrBolletteGasolio)
        lbl(4) = Me.Bollette_Conta(Me.CtrBolletteGPL)
        lbl(5) = Me.Bollette_Conta(Me.CtrBolletteOlio)
        lbl(6) = Me.Bollette_Conta(Me.CtrBolletteTelerisc)
        lbl(7) = Me.Bollette_Conta(Me.CtrBolletteCarbone)
        lbl(8) = Me.Bollette_Conta(Me.CtrBolletteBiomassaLiq)
        lbl(9) = Me.Bollette_Conta(Me.CtrBolletteRifiuti)
        lbl(10) = Me.Bollette_Conta(Me.CtrBolletteTeleraff)
        lbl(11) = ""

        Costi(0) = Bollette_Costo(Me.CtrBolletteGas)
        Costi(1) = Bollette_Costo(Me.CtrBolletteBiomassaSol)
        Costi(2) = Bollette_Costo(Me.CtrBolletteEl)
        Costi(3) = Bollette_Costo(Me.CtrBolletteGasolio)
        Costi(4) = Bollette_Costo(Me.CtrBolletteGPL)
        Costi(5) = Bollette_Costo(Me.CtrBolletteOlio)
        Costi(6) = Bollette_Costo(Me.CtrBolletteTelerisc)
        Costi(7) = Bollette_Costo(Me.CtrBolletteCarbone)
        Costi(8) = Bollette_Costo(Me.CtrBolletteBiomassaLiq)
        Costi(9) = Bollette_Costo(Me.CtrBolletteRifiuti)
        Costi(10) = Bollette_Costo(Me.CtrBolletteTeleraff)
        Costi(11) = ""

        Dim celle As Integer = 12

        Me.AdvTree1.BeginUpdate()
        ' All old nodes are disposed, which is why only the selected node's name survives the
        ' rebuild, not the node itself.
        Me.AdvTree1.ClearAndDisposeAllNodes()

        Dim DentroCategoria As Archivi.clCombustibile.E_CATEGORIA

        Dim nome_combustibile As String
        Dim istanzaCombustibile As Archivi.clCombustibile

        For i As Integer = 0 To celle - 1
            Dim NodeX As New DevComponents.AdvTree.Node

            ' The index fixes both the default label and the category. Index 11 maps to the Altro
            ' category for the inventory node.
            Select Case i
                Case 0
                    NodeX.Text = "Gas"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.Gas_naturale
                Case 1
                    NodeX.Text = "Biomassa"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                Case 2
                    NodeX.Text = "Energia elettrica"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica
                Case 3
                    NodeX.Text = "Gasolio"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                Case 4
                    NodeX.Text = "GPL"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.GPL
                Case 5
                    NodeX.Text = "Olio"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                Case 6
                    NodeX.Text = "Teleriscaldamento"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento
                Case 7
                    NodeX.Text = "Carbone"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.CARBONE
                Case 8
                    NodeX.Text = "Biomassa liquida o gassosa"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_LIQUIDA_o_GASSOSA
                Case 9
                    NodeX.Text = "RSU"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                Case 10
                    NodeX.Text = "Teleraffrescamento"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento
                Case 11
                    NodeX.Text = "Inventario energetico"
                    DentroCategoria = Archivi.clCombustibile.E_CATEGORIA.Altro
            End Select

            nome_combustibile = ""

            ' If a used fuel matches the category, its name replaces the default label. For
            ' example, node 3 shows that fuel's NomeCombustibile instead of "Gasolio".
            istanzaCombustibile = combuUsati.FindTramiteCategoria(DentroCategoria)
            If Not istanzaCombustibile Is Nothing Then nome_combustibile = istanzaCombustibile.NomeCombustibile

            If (nome_combustibile <> "") Then NodeX.Text = nome_combustibile

            NodeX.Style = New DevComponents.DotNetBar.ElementStyle

            ' The Tag carries the category and the Name carries the index. For example, node 3
            ' gets the name "W3" and the GASOLIO category.
            NodeX.Tag = DentroCategoria
            NodeX.Name = "W" & i.ToString
            NodeX.Image = Archivi.My.Resources.generica_TV
            NodeX.Selectable = True


            ' Only the inventory node skips the two right-aligned cells, so its row shows the
            ' label alone.
            If i = 11 Then
                NodeX.Tooltip = "Clicca per visualizzare l'inventario energetico"
            Else
                NodeX.Cells.Add(New DevComponents.AdvTree.Cell(lbl(i)))
                NodeX.Cells(NodeX.Cells.Count - 1).StyleNormal = Me.pStileDestra

                NodeX.Cells.Add(New DevComponents.AdvTree.Cell(Costi(i)))
                NodeX.Cells(NodeX.Cells.Count - 1).StyleNormal = Me.pStileDestra

                NodeX.Tooltip = "Clicca per visualizzare le bollette e i grafici di questo combustibile"
            End If


            Me.AdvTree1.Nodes.Add(NodeX)


        Next

        Me.AdvTree1.Columns(1).Width.Absolute = 40
        Me.AdvTree1.Columns(2).Width.Absolute = 80

        ' The first column takes the width left over. For example, a tree 300 wide gives 300 - 40
        ' - 80 - 4 = 176.
        Me.AdvTree1.Columns(0).Width.Absolute = Me.AdvTree1.Width - Me.AdvTree1.Columns(1).Width.Absolute - Me.AdvTree1.Columns(2).Width.Absolute - 4

        ' Node 2 (electricity) and node 11 (inventory) are not in this list, so their Visible
        ' value is left unchanged.
        Me.AdvTree1.Nodes(0).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale)
        Me.AdvTree1.Nodes(1).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA)
        Me.AdvTree1.Nodes(3).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.GASOLIO)
        Me.AdvTree1.Nodes(4).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.GPL)
        Me.AdvTree1.Nodes(5).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE)
        Me.AdvTree1.Nodes(6).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Teleriscaldamento)
        Me.AdvTree1.Nodes(7).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.CARBONE)
        Me.AdvTree1.Nodes(8).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.BIOMASSA_LIQUIDA_o_GASSOSA)
        Me.AdvTree1.Nodes(9).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
        Me.AdvTree1.Nodes(10).Visible = combuUsati.IsCategoriaPresente(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento)

        ' With no earlier selection, the loop stops at Count - 2, so it takes the first visible
        ' fuel node and never picks the inventory node.
        If (SelTab = "") Then
            For i As Integer = 0 To Me.AdvTree1.Nodes.Count - 2
                If Me.AdvTree1.Nodes(i).Visible Then
                    Me.AdvTree1.SelectedNode = Me.AdvTree1.Nodes(i)
                    Exit For
                End If
            Next
        Else
            ' The saved name, for example "W5", is looked up again among the new nodes.
            Me.AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName(SelTab)
        End If

        Me.AdvTree1.EndUpdate()

        ' The bill panel's columns, table height and charts are refreshed only after EndUpdate,
        ' once the tree is complete.
        If Not Me.getOggettoBollette Is Nothing Then
            Me.getOggettoBollette.SistemaLColonne()
            Me.getOggettoBollette.SistemaHTabella()

            Me.getOggettoBollette.AggiornaGrafici()
        End If

    End Sub

#End Region

#Region "Proprieta"

    ''' <summary>
    ''' Does nothing in demo mode. Otherwise it saves the home, zone and scenario controls, then
    ''' stores the normalisation flag and the chosen scenario GUID in pDiagnosi. Next come each bill
    ''' control that exists and the signature control when present, with CtrDiagnosi1 last.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        If pDemo Then Exit Sub

        Me.CtrHome.Registra()

        pDiagnosi.NormalizzaTemperature = btnConfronta_Normalizza.Checked
        pDiagnosi.GUID_UIScenario = Me.CtrConfronta1.GUID_Selezionata

        Me.CtrZone1.Registra()
        Me.CtrConfronta1.SalvaScenari(False, True)

        If Not CtrBolletteGas Is Nothing Then CtrBolletteGas.Registra()
        If Not CtrBolletteBiomassaSol Is Nothing Then CtrBolletteBiomassaSol.Registra()
        If Not CtrBolletteEl Is Nothing Then CtrBolletteEl.Registra()
        If Not CtrBolletteGasolio Is Nothing Then CtrBolletteGasolio.Registra()
        If Not CtrBolletteGPL Is Nothing Then CtrBolletteGPL.Registra()
        If Not CtrBolletteOlio Is Nothing Then CtrBolletteOlio.Registra()
        If Not CtrBolletteTelerisc Is Nothing Then CtrBolletteTelerisc.Registra()
        If Not CtrBolletteCarbone Is Nothing Then CtrBolletteCarbone.Registra()
        If Not CtrBolletteBiomassaLiq Is Nothing Then CtrBolletteBiomassaLiq.Registra()
        If Not CtrBolletteRifiuti Is Nothing Then CtrBolletteRifiuti.Registra()
        If Not CtrBolletteTeleraff Is Nothing Then CtrBolletteTeleraff.Registra()

        If Not (Me.ctrFirma1 Is Nothing) Then ctrFirma1.Registra()

        CtrDiagnosi1.Registra()

    End Sub

#End Region

#Region "CALCOLO"

    ''' <summary>
    ''' Points the calculation's progress bar and status label at ctrStatus1 when it exists, and
    ''' otherwise at the step progress inside CtrDiagnosi1. DoEvents then lets the form repaint
    ''' before the long call that follows.
    ''' </summary>
    Private Sub SETTA_MostraStato(ByRef istanza11300 As cl11300)

        On Error Resume Next

        istanza11300.MostraStato = True
        If Not ctrStatus1 Is Nothing Then
            istanza11300.progressBar = ctrStatus1.Progress
            istanza11300.lblStato = ctrStatus1.LabelStato
        Else
            istanza11300.progressBar = Me.CtrDiagnosi1.StepProgress.Progress
            istanza11300.lblStato = Me.CtrDiagnosi1.StepProgress.LabelStato
        End If

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Runs sanificaBolletta on each of the 11 bill lists of Diagnosi that has at least one entry.
    ''' </summary>
    Private Sub sanificaBollette()
        If Diagnosi.BolletteGAS.Count > 0 Then sanificaBolletta(Diagnosi.BolletteGAS)
        If Diagnosi.BolletteBIOMASSA_solida.Count > 0 Then sanificaBolletta(Diagnosi.BolletteBIOMASSA_solida)
        If Diagnosi.BolletteELETTRICITA.Count > 0 Then sanificaBolletta(Diagnosi.BolletteELETTRICITA)
        If Diagnosi.BolletteGASOLIO.Count > 0 Then sanificaBolletta(Diagnosi.BolletteGASOLIO)
        If Diagnosi.BolletteGPL.Count > 0 Then sanificaBolletta(Diagnosi.BolletteGPL)
        If Diagnosi.BolletteOLIO.Count > 0 Then sanificaBolletta(Diagnosi.BolletteOLIO)
        If Diagnosi.BolletteTELERISCALDAMENTO.Count > 0 Then sanificaBolletta(Diagnosi.BolletteTELERISCALDAMENTO)
        If Diagnosi.BolletteCARBONE.Count > 0 Then sanificaBolletta(Diagnosi.BolletteCARBONE)
        If Diagnosi.BolletteBIOMASSA_liquida_o_gassosa.Count > 0 Then sanificaBolletta(Diagnosi.BolletteBIOMASSA_liquida_o_gassosa)
        If Diagnosi.BolletteRIFIUTI_SOLIDI_URBANI.Count > 0 Then sanificaBolletta(Diagnosi.BolletteRIFIUTI_SOLIDI_URBANI)
        If Diagnosi.BolletteTELERAFFRESCAMENTO.Count > 0 Then sanificaBolletta(Diagnosi.BolletteTELERAFFRESCAMENTO)
    End Sub

    ''' <summary>
    ''' For each bill, sets to 0 the share of every end use for which Diagnosi is flagged as having
    ''' no system. For example, if the building has no cooling system, PercRAFF becomes 0 on every
    ''' bill and the other shares are left alone.
    ''' </summary>
    Private Sub sanificaBolletta(bolletta As clBollette)
        For Each b As clBolletta In bolletta
            If Diagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then b.PercRISC = 0
            If Diagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then b.PercACS = 0
            If Diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then b.PercRAFF = 0
            If Diagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then b.PercILL = 0
            If Diagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then b.PercVENT = 0
            If Diagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then b.PercTRA = 0
        Next
    End Sub

    ''' <summary>
    ''' Runs the full as-is calculation with the project's decree and the normalisation button
    ''' temporarily overridden. Both are put back at the end, so the user's settings survive the
    ''' run.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next

        ' The button is unchecked during the run. That is why SETTA_POST_TAILORED_2013, which
        ' tests the same button, always sees it off when called from here.
        Dim vNormalizzate As Boolean = Me.btnConfronta_Normalizza.Checked
        Me.btnConfronta_Normalizza.Checked = False

        ' The working decree is saved as an Integer. During the run both Decreto and
        ' DecretoUltimoCalcolo are forced to the Legge90 value, which the heating-day calculation
        ' in SETTA_POST_TAILORED_2013 then reads.
        Dim DecretoLavorazione As Integer = Me.ProgettoCorrente.Decreto
        Me.ProgettoCorrente.Decreto = Archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
        Me.ProgettoCorrente.DecretoUltimoCalcolo = Me.ProgettoCorrente.Decreto

        ' In demo mode, saving and both calculation phases are skipped; only the results step and
        ' the save below run.
        If Not pDemo Then
            ' The ribbon stays disabled while the calculation runs, even though DoEvents lets the
            ' form process messages, and is enabled again after the results are saved.
            Me.RibbonControl1.Enabled = False

            ' Registra runs first, so the form's edits are written before either calculation phase
            ' starts.
            Registra()

            ' Progress text and step number are set before each phase, so step 1 is the standard
            ' as-is pass and step 2 the tailored one.
            Me.CtrDiagnosi1.MostraProgress(True)

            Me.CtrDiagnosi1.StepProgress.Progress.Text = My.Resources.STATO_DI_FATTO_Condizioni_STAN
            Me.CtrDiagnosi1.StepProgress.CurrentStep = 1
            Calcolo_2013_STATODIFATTO()

            Me.CtrDiagnosi1.StepProgress.Progress.Text = My.Resources.STATO_DI_FATTO_DIAGNOSI_Condiz
            Me.CtrDiagnosi1.StepProgress.CurrentStep = 2
            Calcolo_2013_STATODIFATTO_TAILORED()
        End If

        ' Results are computed after both phases, and in demo mode as well.
        Calcola_Risultati()

        Diagnosi_Salva()
        Me.CtrZone1.Mostra("")
        Me.CtrDiagnosi1.StepProgress.Visible = False
        Me.RibbonControl1.Enabled = True

        System.Windows.Forms.Application.DoEvents()

        ' Decreto and DecretoUltimoCalcolo both go back to the value saved at the start.
        Me.ProgettoCorrente.Decreto = DecretoLavorazione
        Me.ProgettoCorrente.DecretoUltimoCalcolo = Me.ProgettoCorrente.Decreto

        Me.btnConfronta_Normalizza.Checked = vNormalizzate

    End Sub

    Private Sub Calcolo_2013_STATODIFATTO()
        Calcolo_2013_STATODIFATTO_90()
    End Sub

    ''' <summary>
    ''' Builds two calculation instances on the same building and project. The first uses the
    ''' DIAGNOSI mode and only loads data and computes the system. The second uses the
    ''' Legge90_STATO_DI_FATTO mode, and only its results feed the consumption step for the
    ''' STATO_DI_FATTO phase.
    ''' </summary>
    Private Sub Calcolo_2013_STATODIFATTO_90()

        On Error Resume Next

        Dim istanza11300 As cl11300_2017 = New cl11300_2017(Me.pGUID_CERTIFICAZIONE, Me.pEdificio, Me.pProgettoCorrente, pFolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI, "STATODIFATTO", "STATODIFATTO", True)

        SETTA_MostraStato(istanza11300)
        istanza11300.CaricamentoDati_CalcoloIMPIANTO()

        istanza11300 = New cl11300_2017(Me.pGUID_CERTIFICAZIONE, Me.pEdificio, Me.pProgettoCorrente, pFolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, "STATODIFATTO", "STATODIFATTO", True)

        SETTA_MostraStato(istanza11300)
        istanza11300.CaricamentoDati_CalcoloIMPIANTO()
        Calcolo_2013_CalcolaConsumi(frmDiagnosi.E_FASE.STATO_DI_FATTO, istanza11300)

        ' The instance reference is dropped before the phase's result file is created.
        istanza11300 = Nothing
        Calcola_CreaFileRisultati(frmDiagnosi.E_FASE.STATO_DI_FATTO)

        If CtrDiagnosi1.MostraRisultati Then
        End If

    End Sub

    Private Sub Calcolo_2013_STATODIFATTO_TAILORED()

        Calcolo_2013_STATODIFATTO_TAILORED_90()

    End Sub

    ''' <summary>
    ''' Same two-instance pattern as the standard pass, but SETTA_PRE_TAILORED_2013 runs first. Each
    ''' instance also receives the five tailoring flags through SETTA_DIAGNOSI_TAILORED_2013 before
    ''' it loads data.
    ''' </summary>
    Private Sub Calcolo_2013_STATODIFATTO_TAILORED_90()

        On Error Resume Next

        SETTA_PRE_TAILORED_2013()

        Dim istanza11300 As cl11300_2017 = New cl11300_2017(Me.pGUID_CERTIFICAZIONE, Me.pEdificio, Me.pProgettoCorrente, pFolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.DIAGNOSI, "STATODIFATTO", "STATODIFATTO", True)

        SETTA_MostraStato(istanza11300)
        SETTA_DIAGNOSI_TAILORED_2013(istanza11300, DIAGNOSI_Ventilazione_2013, DIAGNOSI_Qint_2013, DIAGNOSI_Qhw_2013, DIAGNOSI_ILL_2013, DIAGNOSI_Impianto)
        istanza11300.CaricamentoDati_CalcoloIMPIANTO()

        istanza11300 = New cl11300_2017(Me.pGUID_CERTIFICAZIONE, Me.pEdificio, Me.pProgettoCorrente, pFolderTemp, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, "STATODIFATTO", "STATODIFATTO", True)

        SETTA_MostraStato(istanza11300)
        SETTA_DIAGNOSI_TAILORED_2013(istanza11300, DIAGNOSI_Ventilazione_2013, DIAGNOSI_Qint_2013, DIAGNOSI_Qhw_2013, DIAGNOSI_ILL_2013, DIAGNOSI_Impianto)
        istanza11300.CaricamentoDati_CalcoloIMPIANTO()
        ' The envelope of the second instance is handed to CtrDiagnosi1 before the reference is
        ' dropped.
        Me.CtrDiagnosi1.istanzaINVOLUCRO_SDF_TAILORED = istanza11300.istanzaINVOLUCRO
        Calcolo_2013_CalcolaConsumi(frmDiagnosi.E_FASE.STATO_DI_FATTO_TAILORED, istanza11300)

        istanza11300 = Nothing
        Calcola_CreaFileRisultati(frmDiagnosi.E_FASE.STATO_DI_FATTO_TAILORED)

        ' SETTA_POST_TAILORED_2013 runs only after the tailored result file has been written, and
        ' the calibration reset follows it.
        SETTA_POST_TAILORED_2013()

        Me.CtrDiagnosi1.resettacalibrazione()

        If CtrDiagnosi1.MostraRisultati Then
        End If

    End Sub

    ''' <summary>
    ''' Writes the per-zone values held in the form's dictionaries to the database nomeDB, one
    ''' clZona call per entry. Climate data, lighting and month-day counts change only under their
    ''' own conditions.
    ''' </summary>
    Private Sub SETTA_POST_TAILORED_2013()

        On Error Resume Next

        For Each a As KeyValuePair(Of String, Double) In Me.diziozoneTemp
            Archivi.DIAGNOSI.clZona.SettaTRiscaldamento(a.Key, a.Value, Me.nomeDB)
        Next

        For Each a As KeyValuePair(Of String, Double) In Me.diziozoneTempRaff
            Archivi.DIAGNOSI.clZona.SettaTRaffrescamento(a.Key, a.Value, Me.nomeDB)
        Next

        For Each a As KeyValuePair(Of String, List(Of Double)) In Me.diziozoneRicambi_2013
            ' Each key must also exist in diziozoneRicambi3_2013. If it is missing, Item raises an
            ' error and On Error Resume Next skips that zone's call.
            Archivi.DIAGNOSI.clZona.SettaNeffRiscaldamento2104(a.Key, a.Value, Me.diziozoneRicambi3_2013.Item(a.Key), Me.nomeDB)
        Next

        ' Temperatures are written only when the diagnosis allows changes to climate data and
        ' normalisation is off. From Calcola the button is always off at this point.
        If Me.pDiagnosi.ModificaDatiClimatici AndAlso Not btnConfronta_Normalizza.Checked Then

            For Each a As KeyValuePair(Of String, Double) In Me.dizioTempo
                ' Keys are converted with CInt, so the key "3" is passed as 3.
                clDiagnosi.SettaTesternaComune(Me.pProgettoCorrente.istanzaComune.ID, a.Value, Me.nomeDB, CInt(a.Key), True)
            Next
            ' After the external temperatures are written, the project's climate data for the
            ' current municipality is refreshed.
            Archivi.clDati.Aggiorna_ProgettoCorrente_Comune_DatiClimaticiCalcolo(Me.ProgettoCorrente.Comune, Nothing, Me.ProgettoCorrente)

        End If

        For Each a As KeyValuePair(Of String, Double) In Me.diziozoneQint
            Archivi.DIAGNOSI.clZona.SettaQintRiscaldamento(a.Key, a.Value, Me.nomeDB)
        Next

        For Each a As KeyValuePair(Of String, Double) In Me.diziozoneQHW
            Archivi.DIAGNOSI.clZona.SettaQHWACS(a.Key, a.Value, Me.nomeDB)
        Next

        If Me.DIAGNOSI_ILL_2013 Then
            Archivi.DIAGNOSI.clZona.ReSettaILL(Me.nomeDB)
        End If

        ' Months 1 to 12 go to slots 0 to 11. Heating days come from the project's decree and the
        ' municipality's start and end dates. Cooling days are the full length of each month in
        ' 2010, a non-leap year, so February always gets 28.
        If Me.DIAGNOSI_Impianto Then
            Dim i As Short
            For i = 0 To 11
                Me.ProgettoCorrente.ggMeseRiscaldamento(i) = Archivi.clDati.Calcolo_Giorni_RISCALDAMENTO_2013(Me.ProgettoCorrente.Decreto,
                                                                                                               Me.ProgettoCorrente.istanzaComune.MeseINIZIALE_RISC, Me.ProgettoCorrente.istanzaComune.GiornoINIZIALE_RISC,
                                                                                                               Me.ProgettoCorrente.istanzaComune.MeseFINALE_RISC, Me.ProgettoCorrente.istanzaComune.GiornoFINALE_RISC,
                                                                                                               i + 1)
                Me.ProgettoCorrente.ggMeseRaffrescamento(i) = DateTime.DaysInMonth(2010, i + 1)
            Next
        End If

        ' This call runs whatever the flags are, with 0 and False.
        Archivi.DIAGNOSI.clZona.SettaRiduzioneQHR(0, False, Me.nomeDB)


    End Sub

#End Region

End Class
