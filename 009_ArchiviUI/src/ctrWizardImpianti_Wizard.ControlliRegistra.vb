' Implements the internal logic and setup of a multi-step wizard control that collects a
' building's plant generators. The shared `impianto` model is created in the constructor. The
' checks here read it. `hoSceltoQualcosa` recomputes the step total `pStepTot` from the generator
' types chosen, and `hoTuttiIGeneratori` requires every chosen type to have at least one
' generator. `ServiziCoperti` checks that heating, hot water and cooling are each served unless
' the project exempts them. `Registra` asks each generator sub-control that exists to register its
' data. The constructor builds the tab strip of generator pages and sizes it from their images.
Imports System.Resources
Imports TERMOLOG.Archivi

Partial Public Class ctrWizardImpianti_Wizard
    Inherits UserControl

    ''' <summary>
    ''' Tooltip descriptions, kept parallel to `listaTitoliTooltip` so the same index gives a title
    ''' and its text.
    ''' </summary>
    Dim listaTooltip As New List(Of String)
    Dim listaTitoliTooltip As New List(Of String)
    ''' <summary>
    ''' Current wizard step, starting at 1; `pStepTot` starts at the 3 fixed steps and is recomputed
    ''' by `hoSceltoQualcosa`.
    ''' </summary>
    Dim pStep As Integer = 1
    Dim pStepTot As Integer = 3

    Dim pPrimoPassaggio As Boolean = True
    ''' <summary>
    ''' Handler signatures for change and finish notifications; the spot delegates take no
    ''' arguments.
    ''' </summary>
    Public Delegate Sub CambiatoEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub FinitoEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub mostraSpotEventHandler()
    Public Delegate Sub nascondiSpotEventHandler()

#Region "Funzioni Interne"
    ''' <summary>
    ''' Returns True without any check unless `perAPESmart` is set. Otherwise it counts, per
    ''' service, the generators that declare they serve heating (`ServeH`), hot water (`ServeW`) or
    ''' cooling (`ServeC`). Then it fails on the first uncovered service in the order heating, hot
    ''' water, cooling. Example: one `Caldaia` with only `ServeH` and one `Split` with `ServeC`
    ''' gives heating 1, hot water 0, cooling 1. So the hot-water warning is shown and False
    ''' returned, unless the project marks the building as having no hot-water plant.
    ''' </summary>
    Private Function ServiziCoperti() As Boolean
        ' Any runtime error is swallowed and execution continues with the next statement, so a
        ' failing collection simply contributes nothing to the counts.
        On Error Resume Next

        Dim riscCovered As Integer = 0
        Dim acscCOvered As Integer = 0
        Dim raffCOvered As Integer = 0

        If perAPESmart Then
            ' Each category only tests the flags listed for it; for example boilers count only
            ' toward hot water and chillers only toward cooling.
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_AriaCalda
                If gen.ServeH Then riscCovered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_AriaPrimaria
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
                If gen.ServeC Then raffCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_Biomassa
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_Boiler
                If gen.ServeW Then acscCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_Caldaie
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_CaminoStufa
                If gen.ServeH Then riscCovered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_Cogeneratori
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_MacchineFrigo
                If gen.ServeC Then raffCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_PDC
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
                If gen.ServeC Then raffCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_PDCGEO
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
                If gen.ServeC Then raffCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_radiatioriEl
                If gen.ServeH Then riscCovered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_ScaldaAcqua_GasGasolio
                If gen.ServeW Then acscCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_ScaldaAcqua_pdc
                If gen.ServeW Then acscCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_Split
                If gen.ServeH Then riscCovered += 1
                If gen.ServeC Then raffCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_Teleriscaldamenti
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_termoconvettori
                If gen.ServeH Then riscCovered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_TuttaAria
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
                If gen.ServeC Then raffCOvered += 1
            Next
            For Each gen As clWizardImpianti_Generatore In impianto.generatori_VRFVRV
                If gen.ServeH Then riscCovered += 1
                If gen.ServeW Then acscCOvered += 1
                If gen.ServeC Then raffCOvered += 1
            Next

            ' Each project-level exemption flag disables the check for that service, so a building
            ' declared without a cooling plant passes with zero cooling generators.
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                If riscCovered = 0 Then
                    clWizardImpianti_Helper.Avverti("Manca l'impianto di riscaldamento")
                    Return False
                End If
            End If
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                If acscCOvered = 0 Then
                    clWizardImpianti_Helper.Avverti("Manca l'impianto di produzione dell'acqua calda sanitaria")
                    Return False
                End If

            End If
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                If raffCOvered = 0 Then
                    clWizardImpianti_Helper.Avverti("Manca l'impianto di raffrescamento")
                    Return False
                End If

            End If

        End If
        Return True

    End Function

    ''' <summary>
    ''' Fills the two parallel lists with 24 entries each: circuits, creation options, one entry per
    ''' generator type, then the closing step. The generator entries follow the same order in which
    ''' the constructor adds the tab pages. Clearing first keeps repeated calls from duplicating
    ''' entries.
    ''' </summary>
    Private Sub PreparaTooltips()
        On Error Resume Next
        listaTooltip.Clear()
        listaTitoliTooltip.Clear()

        listaTitoliTooltip.Add("CIRCUITI")
        listaTitoliTooltip.Add("OPZIONI DI CREAZIONE")
        listaTitoliTooltip.Add("CALDAIE")
        listaTitoliTooltip.Add("CAMINETTO - STUFA")
        listaTitoliTooltip.Add("TERMOCONVETTORE-STUFA A GAS")
        listaTitoliTooltip.Add("CALDAIE A BIOMASSA")
        listaTitoliTooltip.Add("TERMOCONVETTORE ELETTRICO")
        listaTitoliTooltip.Add("GENERATORE DI ARIA CALDA")
        listaTitoliTooltip.Add("POMPE DI CALORE")
        listaTitoliTooltip.Add("IBRIDI")
        listaTitoliTooltip.Add("SPLIT")
        listaTitoliTooltip.Add("POMPE DI CALORE GEOTERMICHE")
        listaTitoliTooltip.Add("VRF")
        listaTitoliTooltip.Add("MACCHINE FRIGORIFERE")
        listaTitoliTooltip.Add("BOILER")
        listaTitoliTooltip.Add("SCALDA ACQUA GAS/GASOLIO")
        listaTitoliTooltip.Add("SCALDA ACQUA PDC")
        listaTitoliTooltip.Add("ARIA PRIMARIA")
        listaTitoliTooltip.Add("IMPIANTI A TUTT'ARIA")
        listaTitoliTooltip.Add("TELERISCALDAMENTO")
        listaTitoliTooltip.Add("MICROCOGENERAZIONE")
        listaTitoliTooltip.Add("SOLARE TERMICO")
        listaTitoliTooltip.Add("SOLARE FOTOVOLTAICO")
        listaTitoliTooltip.Add("TERMINA")

        listaTooltip.Add("tipologie di impianti")
        listaTooltip.Add("opzioni di creazione degli impianti")
        listaTooltip.Add("definizione delle caldaie")
        listaTooltip.Add("definizione dei camini/stufe")
        listaTooltip.Add("definizione dei termoconvettori/stufe a gas")
        listaTooltip.Add("definizione delle caldaia a biomassa")
        listaTooltip.Add("definizione dei termoconvettori elettrici")
        listaTooltip.Add("definizione dei generatori di aria calda")
        listaTooltip.Add("definizione delle PDC")
        listaTooltip.Add("definizione degli impianti ibridi")
        listaTooltip.Add("definizione degli split")
        listaTooltip.Add("definizione delle PDC geotermiche")
        listaTooltip.Add("definizione dei vrf")
        listaTooltip.Add("definizione delle macchine frigorifere")
        listaTooltip.Add("definizione dei boiler")
        listaTooltip.Add("definizione degli scalda acqua a gas o gasolio")
        listaTooltip.Add("definizione degli scalda acqua a pdc")
        listaTooltip.Add("definizione della aria primaria")
        listaTooltip.Add("definizione degli impianti a tutt'aria")
        listaTooltip.Add("definizione del teleriscaldamento")
        listaTooltip.Add("definizione della microcogenerazione")
        listaTooltip.Add("definizione del solare termico")
        listaTooltip.Add("definizione del solare fotovoltaico")
        listaTooltip.Add("Chiude questo wizard e crea tutti gli impianti")

    End Sub

    ''' <summary>
    ''' Recomputes `pStepTot` as the 3 fixed steps plus one per chosen generator type. It returns
    ''' True only if at least one type was chosen. Example: `Caldaia` and `Split` chosen gives 3 + 2
    ''' = 5 and True; nothing chosen gives 3 and False. With all 21 types the total is 24, matching
    ''' the tooltip list length. `Contains` makes a type listed twice count once. `pStepTot` is
    ''' overwritten as a side effect even when the result is False.
    ''' </summary>
    Private Function hoSceltoQualcosa() As Boolean
        pStepTot = 3

        '                                                               'CIRCUITO
        CtrWizardImpianti_TipoCircuito1.Registra()
        '                                                               'SCELTA 

        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Caldaia)) Then pStepTot += 1 'Caldaie
        ' The circuit-type control's `Registra` runs before this point, and only then are the
        ' choices in `generatori_Scelte` read.
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Tuttaria)) Then pStepTot += 1 'TuttaAria
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.PDC)) Then pStepTot += 1 'PDC
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Geotermia)) Then pStepTot += 1 'PDC_Geo
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa)) Then pStepTot += 1 'Camini
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas)) Then pStepTot += 1 'Stufe
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico)) Then pStepTot += 1 'RadiatoriElettrici
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaCalda)) Then pStepTot += 1 'AriaCalda
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Biomassa)) Then pStepTot += 1 'Biomassa
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento)) Then pStepTot += 1 'Teleris
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico)) Then pStepTot += 1 'Boiler
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio)) Then pStepTot += 1 'ScaldaAcqua
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC)) Then pStepTot += 1 'ScaldaAcqua
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.VRFVRV)) Then pStepTot += 1 'VRFVRV
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione)) Then pStepTot += 1 'Coge
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria)) Then pStepTot += 1 'AriaPrimaria
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Split)) Then pStepTot += 1 'Split

        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.SolareTermico)) Then pStepTot += 1 'SolareTermico
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico)) Then pStepTot += 1 'Fotovoltaico
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Ibrido)) Then pStepTot += 1 'ibridi
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo)) Then pStepTot += 1

        Return pStepTot > 3
    End Function

    ''' <summary>
    ''' Returns False if any chosen generator type has an empty list in `impianto`. Every check runs
    ''' without stopping early. With no types chosen the result is True. The type-to-list pairing is
    ''' not always by name: `TermoconvettoreGas` maps to `generatori_termoconvettori` and
    ''' `TermoconvettoreElettrico` to `generatori_radiatioriEl`.
    ''' </summary>
    Private Function hoTuttiIGeneratori() As Boolean
        Dim s As Boolean = True
        ' Single-line nested If: `s` is only cleared when the type was chosen and its list is
        ' empty, never set back to True.
        If impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Caldaia) Then If impianto.generatori_Caldaie.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Tuttaria)) Then If impianto.generatori_TuttaAria.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.PDC)) Then If impianto.generatori_PDC.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Geotermia)) Then If impianto.generatori_PDCGEO.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa)) Then If impianto.generatori_CaminoStufa.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas)) Then If impianto.generatori_termoconvettori.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico)) Then If impianto.generatori_radiatioriEl.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaCalda)) Then If impianto.generatori_AriaCalda.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Biomassa)) Then If impianto.generatori_Biomassa.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento)) Then If impianto.generatori_Teleriscaldamenti.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico)) Then If impianto.generatori_Boiler.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio)) Then If impianto.generatori_ScaldaAcqua_GasGasolio.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC)) Then If impianto.generatori_ScaldaAcqua_pdc.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.VRFVRV)) Then If impianto.generatori_VRFVRV.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione)) Then If impianto.generatori_Cogeneratori.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria)) Then If impianto.generatori_AriaPrimaria.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Split)) Then If impianto.generatori_Split.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.SolareTermico)) Then If impianto.generatori_SolareTermico.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico)) Then If impianto.generatori_SolareFotovoltaico.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.Ibrido)) Then If impianto.generatori_ibridi.Count = 0 Then s = False
        If (impianto.generatori_Scelte.Contains(clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo)) Then If impianto.generatori_MacchineFrigo.Count = 0 Then s = False

        Return s
    End Function

    ''' <summary>
    ''' Pushes the data of every generator sub-control into the model by calling its `Registra`.
    ''' Sub-controls still Nothing are skipped. Errors are swallowed, so a failure in one control
    ''' does not stop the ones after it.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        'Controllo finale dei dati

        If Not ctrWizAriaPrim Is Nothing Then ctrWizAriaPrim.Registra()
        If Not ctrWizCaldaie Is Nothing Then ctrWizCaldaie.Registra()
        If Not ctrWizTuttAria Is Nothing Then ctrWizTuttAria.Registra()
        If Not ctrWizPDC Is Nothing Then ctrWizPDC.Registra()
        If Not ctrWizPDCgeo Is Nothing Then ctrWizPDCgeo.Registra()
        If Not ctrWizCamStuf Is Nothing Then ctrWizCamStuf.Registra()
        If Not ctrWizArieCalde Is Nothing Then ctrWizArieCalde.Registra()
        If Not ctrWizTermoConv Is Nothing Then ctrWizTermoConv.Registra()
        If Not ctrWizBiomasse Is Nothing Then ctrWizBiomasse.Registra()
        If Not ctrWizTelerisc Is Nothing Then ctrWizTelerisc.Registra()
        If Not ctrWizBoilers Is Nothing Then ctrWizBoilers.Registra()
        If Not ctrWizScaldaGas Is Nothing Then ctrWizScaldaGas.Registra()
        If Not ctrWizScaldaPDC Is Nothing Then ctrWizScaldaPDC.Registra()
        If Not ctrWizFrigo Is Nothing Then ctrWizFrigo.Registra()
        If Not ctrWizVRF Is Nothing Then ctrWizVRF.Registra()
        If Not ctrWizCoge Is Nothing Then ctrWizCoge.Registra()
        If Not ctrWizIbrids Is Nothing Then ctrWizIbrids.Registra()
        If Not ctrWizAriaPrim Is Nothing Then ctrWizAriaPrim.Registra()
        If Not ctrWizSplit Is Nothing Then ctrWizSplit.Registra()
        If Not ctrWizSolT Is Nothing Then ctrWizSolT.Registra()
        If Not ctrWizSolV Is Nothing Then ctrWizSolV.Registra()

    End Sub

#End Region

    ''' <summary>
    ''' Builds the wizard. After `InitializeComponent` it creates and styles the tooltip component
    ''' and blanks the tab captions so tabs show only images. It rebuilds the tab collection in a
    ''' fixed order and hides every generator tab. Finally it sizes the tab items from the tallest
    ''' tab image and creates the `impianto` model. Errors at any step are skipped rather than
    ''' aborting construction.
    ''' </summary>
    Public Sub New()
        On Error Resume Next

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        PanelTabcontrol.SendToBack()

        ' A fresh `SuperTooltip` replaces whatever instance the designer set up, with a 10-point
        ' font, width capped at 500 and a 200x50 minimum.
        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        SuperTooltip1.DefaultFont = New Font("segoe ui", 10)
        SuperTooltip1.MaximumWidth = 500
        SuperTooltip1.MinimumTooltipSize = New Size(200, 50)

        Dim altezzaTab As Single

        ' Captions are emptied because each tab is identified by its image, assigned below.
        For Each t As Syncfusion.Windows.Forms.Tools.TabPageAdv In TabControl1.TabPages
            t.Text = ""
        Next

        TabControl1.InActiveTabForeColor = Nothing
        TabControl1.ShowSuperToolTips = True
        TabControl1.ShowSeparator = True
        TabControl1.SeparatorColor = Color.FromArgb(113, 202, 117)
        TabControl1.InactiveTabColor = Color.FromArgb(113, 202, 117)
        TabControl1.Multiline = False
        TabControl1.TextAlignment = StringAlignment.Far

        ' `TabVuota` is kept visible at a fixed 70x30 and is excluded from the hiding and
        ' measuring loops below.
        TabVuota.TabVisible = True
        TabVuota.Size = New Size(70, 30)

        ' Images must be set before the loops below, which read `t.Image.Size` for every page; a
        ' page without an image would raise an error there that is silently skipped.
        TabCaldaie.Image = My.Resources.caldaia_2
        TabTutaria.Image = My.Resources.tuttaria_2
        TabPDC.Image = My.Resources.pdc_2
        TabPDCGeo.Image = My.Resources.geotermico_2
        TabCamino.Image = My.Resources.caminostufa_2
        TabSplit.Image = My.Resources.split_2
        TabTermoConv.Image = My.Resources.termoconvettore_2
        TabRadEl.Image = My.Resources.radiatoreelettrico_2
        TabAriaCalda.Image = My.Resources.caldaiaariacalda_2
        TabBiomassa.Image = My.Resources.biomassa_2
        TabTelerisc.Image = My.Resources.teleriscaldamento_2
        TabBoiler.Image = My.Resources.boiler_2
        TabAcquaGas.Image = My.Resources.scaldaacquagasogasolio_2
        TabAcquaPDC.Image = My.Resources.scalda_PDC_2
        TabVRFVRV.Image = My.Resources.vrfvrv_2
        TabCogen.Image = My.Resources.cogen_2
        TabAriaP.Image = My.Resources.vrfvrv_2
        TabSolT.Image = My.Resources.solaretermico_2
        TabSolV.Image = My.Resources.fotovoltaico_2
        TabIbridi.Image = My.Resources.vrfvrv_2
        TabFrigo.Image = My.Resources.macchinafrigorifera_2

        TabControl1.SizeMode = Syncfusion.Windows.Forms.Tools.TabSizeMode.FillToRight
        ' Clearing and re-adding fixes the tab order regardless of designer order; this order
        ' matches the generator entries in `PreparaTooltips`.
        TabControl1.TabPages.Clear()
        TabControl1.TabPages.Add(TabCaldaie)
        TabControl1.TabPages.Add(TabCamino)
        TabControl1.TabPages.Add(TabTermoConv)
        TabControl1.TabPages.Add(TabBiomassa)
        TabControl1.TabPages.Add(TabRadEl)
        TabControl1.TabPages.Add(TabAriaCalda)
        TabControl1.TabPages.Add(TabPDC)
        TabControl1.TabPages.Add(TabIbridi)
        TabControl1.TabPages.Add(TabSplit)
        TabControl1.TabPages.Add(TabPDCGeo)
        TabControl1.TabPages.Add(TabVRFVRV)
        TabControl1.TabPages.Add(TabFrigo)
        TabControl1.TabPages.Add(TabBoiler)
        TabControl1.TabPages.Add(TabAcquaGas)
        TabControl1.TabPages.Add(TabAcquaPDC)
        TabControl1.TabPages.Add(TabAriaP)
        TabControl1.TabPages.Add(TabTutaria)
        TabControl1.TabPages.Add(TabTelerisc)
        TabControl1.TabPages.Add(TabCogen)
        TabControl1.TabPages.Add(TabSolT)
        TabControl1.TabPages.Add(TabSolV)

        ' First pass: each page grows only, takes its image's size as the image size, and starts
        ' hidden.
        altezzaTab = 0
        For Each t As Syncfusion.Windows.Forms.Tools.TabPageAdv In TabControl1.TabPages
            If t Is TabVuota Then Continue For
            t.AutoSizeMode = AutoSizeMode.GrowOnly
            t.ImageSize = t.Image.Size
            t.TabVisible = False
        Next
        ' Refresh before the second pass so the measurement happens after the layout changes above
        ' are applied.
        TabControl1.Refresh()
        For Each t As Syncfusion.Windows.Forms.Tools.TabPageAdv In TabControl1.TabPages
            If t Is TabVuota Then Continue For
            ' `altezzaTab` ends as the tallest image height among the pages, 0 if there are none.
            altezzaTab = Math.Max(t.Image.Size.Height, altezzaTab)
        Next

        ' The tallest image height becomes the item width and 60 the item height; for example
        ' images 48 and 64 high give items of 64x60.
        Dim isize As Size = New Size(CInt(altezzaTab), 60)
        TabControl1.ItemSize = isize
        ' Tag holds "A" only while `SelectedTab` is assigned here and is reset to empty right
        ' after, so code reading it during that selection change sees the marker.
        TabControl1.Tag = "A"

        TabControl1.SelectedTab = TabTutaria

        TabControl1.Tag = ""

        ' The model read by `ServiziCoperti`, `hoSceltoQualcosa` and `hoTuttiIGeneratori` is
        ' created only after the tabs are built.
        impianto = New clWizardImpianti

        ' The off images are shown normally and the on images on hover.
        btnElimina.Image = My.Resources.cancella_off
        btnAggiungi.Image = My.Resources.aggiungi_off
        btnElimina.HoverImage = My.Resources.cancella_on
        btnAggiungi.HoverImage = My.Resources.aggiungi_on

        btnAvanti.Enabled = True

    End Sub


End Class
