' Sets up the scenario-comparison form: it styles the toolbar and list, creates the selection
' panel (plus a second one when SuperBonus is on) and a new Scenario, then fills the replacement
' menus from the building's existing-state plant and zones. Each menu item it builds is mirrored
' into ctrSelezione, and into ctrSelezioneSB when that exists, with the same text and Tag, and
' shares one click handler per kind. The REN combo is then filled and many menu items and
' selection sub-panels are shown or hidden from the prog flags. Both selection controls must be
' created before the loops that call their Add methods, and edificio and prog must already be
' loaded when initForm runs.
Imports Termolog.Archivi
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.Controls
Imports Termolog.Strumenti
Imports Syncfusion.Diagram
Imports Syncfusion.Windows.Forms.Tools
Imports System.Data.SqlServerCe
Imports RensaTra
Imports Termolog.ArchiviUI
Imports Termolog.Archivi.ClGlobal
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Windows.Forms.Chart
Imports Termolog.clProfiloOrario

Partial Public Class frmConfronta_Scenario
    Inherits LogicalForm

    Private Sub initForm()
        '-----------
        'POSIZIONO TUTTI I CONTROLLI
        '-----------------------------

        On Error Resume Next

        ' With On Error Resume Next active, any statement below that throws is skipped and
        ' execution continues at the next one, so a failure anywhere leaves the form partly
        ' configured without an error reaching the caller.
        ButtonX1.FocusCuesEnabled = False
        ButtonX2.FocusCuesEnabled = False

        ButtonX2.Image = My.Resources.videocorso_16

        ListView1.Font = New Font("Segoe UI", 10)

        ' The selection panel starts hidden but already docked and on top inside PanelPrincipale,
        ' so showing it later needs only Visible to change; it has to exist here because every
        ' menu-filling loop below also feeds it.
        ctrSelezione = New ctrConfronta_Selezione
        ctrSelezione.Visible = False
        Me.PanelPrincipale.Controls.Add(ctrSelezione)
        ctrSelezione.Dock = DockStyle.Fill
        ctrSelezione.BringToFront()
        Call MostraTitolo(False)

        ' The SuperBonus panel goes into the form's own Controls rather than PanelPrincipale; when
        ' the flag is off ctrSelezioneSB stays Nothing, which is why every later call to it is
        ' guarded by IsNothing.
        If ClGlobal.prog.SuperBonus Then
            ctrSelezioneSB = New ctrConfronta_SelezioneSB
            ctrSelezioneSB.Visible = False
            Me.Controls.Add(ctrSelezioneSB)
            ctrSelezioneSB.Dock = DockStyle.Fill
            ctrSelezioneSB.BringToFront()
        End If

        ToolStrip1.Renderer = New MyRendererToolbarPiatta

        ToolStrip1.BackColor = Color.FromArgb(221, 221, 221)

        btnChiudiPannello.Image = My.Resources.apriechiudi

        btnAggiungiDa.Image = My.Resources.FolderOpen_16x16_72
        btnDuplica.Image = My.Resources.duplica_16
        btnElimina.Image = My.Resources.elimina_16
        btnNuovo.Image = My.Resources.aggiungi_16
        btnDetails.Image = My.Resources.edificio_16

        btnOpzioni.Image = My.Resources.opzioni_16

        btnDuplica.DisplayStyle = ToolStripItemDisplayStyle.Image

        btnElimina.DisplayStyle = ToolStripItemDisplayStyle.Image

        btnAggiungiDa.ToolTipText = My.Resources.Aggiunge_un_intervento_copiand
        btnDuplica.ToolTipText = My.Resources.Duplica_l_intervento_seleziona
        btnNuovo.ToolTipText = My.Resources.Definisci_un_intervento
        btnElimina.ToolTipText = My.Resources.Elimina_l_intervento_seleziona

        BACSToolStripMenuItem.Image = My.Resources.bacs_16
        ColonninaDiRicaricaToolStripMenuItem.Image = My.Resources.colonnina_16
        BarriereArchitettonicheToolStripMenuItem.Image = My.Resources.barriere_16
        DemolizioneToolStripMenuItem.Image = My.Resources.demolizione_16

        RistrutturazioneToolStripMenuItem.Image = My.Resources.ristrutturazione_16

        CentralizzatoToolStripMenuItem.Image = My.Resources.impianto2_16
        RistrutturazioneImpiantoToolStripMenuItem.Image = My.Resources.impianto2_16
        AltroProgettoToolStripMenuItem.Image = My.Resources.altro_16

        btnAggiungiIntervento.Image = My.Resources.aggiungi_16

        '----------------
        'CARICO LE PROPRIETA' DELLO SCENARIO
        'e faccio lo stesso per tutti gli interventi ed assegno i valori di default
        '-------------------------------------------------------------
        Scenario = New Certificazione.Scenario(pGUID_UI_o_EDIFICIO_o_EI, ClGlobal.folderTemp)

        Scenario.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN1
        Scenario.ScenarioScelto192_IncludiAPE90 = True

        ' The right-hand panel starts collapsed, and delete and duplicate start disabled;
        ' duplicate is also hidden.
        SplitContainerMain.Panel2Collapsed = True
        SplitContainerMain.Panel2.Padding = New Padding(2, 3, 3, 3)

        btnElimina.Enabled = False
        btnDuplica.Enabled = False
        btnDuplica.Visible = False

        SerraSolareToolStripMenuItem.Visible = False

        ' Clearing the drop-downs first keeps a repeated initForm call from appending a second
        ' copy of every entry.
        SostituzioneDiGeneratoreCToolStripMenuItem.DropDownItems.Clear()
        SostituzioneDiGeneratoreHToolStripMenuItem.DropDownItems.Clear()

        '---------------------
        'CARICO LA SOSTITUZIONE DELLE CENTRALI NEI POSSIBILI INTERVENTI (MENU')
        '---------------------------
        For Cont As Integer = 0 To edificio.CentraliTermiche.Count - 1

            'carico le sostituzioni solo delle centrali allo stato di fatto

            If edificio.CentraliTermiche(Cont).Stato <> "STATODIFATTO" Then
                Continue For
            End If

            'se la centrale è ibrida per l'acs
            'controllo che non ci siano ibrida per servizi differenti, 
            'perchè questo mi determina che esiste la centrale risc
            'che caclo come generatore c
            If edificio.CentraliTermiche(Cont).Ibrida AndAlso edificio.CentraliTermiche(Cont).Serve_C Then
                Continue For
            End If

            Dim miomenu_CT As New ToolStripMenuItem
            If edificio.CentraliTermiche(Cont).Ibrida Then
                miomenu_CT.Text = edificio.CentraliTermiche.GetServiziCentraleIbrida(edificio.CentraliTermiche(Cont)).ToString & " - " & edificio.CentraliTermiche(Cont).Nome
            Else
                miomenu_CT.Text = edificio.CentraliTermiche(Cont).Servizio.ToString & " - " & edificio.CentraliTermiche(Cont).Nome
            End If

            ' The Tag carries the plant's GUID, which the click handler and the selection panels
            ' receive together with the label.
            miomenu_CT.Tag = edificio.CentraliTermiche(Cont).GUID
            miomenu_CT.Image = My.Resources.generica_TV
            ' Routing rule: a plant serving H or W goes to the H menu, and anything else goes to
            ' the C menu. For example, a non-hybrid plant serving only W is listed under H, not C.
            If edificio.CentraliTermiche(Cont).Serve_H OrElse edificio.CentraliTermiche(Cont).Serve_W Then
                SostituzioneDiGeneratoreHToolStripMenuItem.DropDownItems.Add(miomenu_CT)

                ctrSelezione.AddGeneratoreH(miomenu_CT.Text, miomenu_CT.Tag)
                If Not IsNothing(ctrSelezioneSB) Then
                    ctrSelezioneSB.AddGeneratoreH(miomenu_CT.Text, miomenu_CT.Tag)
                End If
            Else
                SostituzioneDiGeneratoreCToolStripMenuItem.DropDownItems.Add(miomenu_CT)
                ctrSelezione.AddGeneratoreC(miomenu_CT.Text, miomenu_CT.Tag)
                If Not IsNothing(ctrSelezioneSB) Then
                    ctrSelezioneSB.AddGeneratoreC(miomenu_CT.Text, miomenu_CT.Tag)
                End If
            End If

            ' The item is new, so the RemoveHandler has nothing to remove; the pair still
            ' guarantees exactly one Click subscription per item.
            RemoveHandler miomenu_CT.Click, AddressOf Cliccata_CT_Da_Sostituire
            AddHandler miomenu_CT.Click, AddressOf Cliccata_CT_Da_Sostituire

        Next

        '---------------------------------
        'CARICO LA SOSTITUZIONE DELLE POMPE DI CIRCOLAZIONE NEI POSSIBILI INTERVENTI (MENU')
        '-----------------------------------------------
        SostituzionePompeCircolazioneCToolStripMenuItem.DropDownItems.Clear()
        SostituzionePompeCircolazioneHToolStripMenuItem.DropDownItems.Clear()

        ' Pump replacement lists the active C systems in the existing state, and only hydronic
        ' ones produce an entry.
        For Each obj As cl_SistemaImpiantistico_C In edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")

            'SI POSSONO SOSTITUIRE SOLO SISTEMI IDRONICI
            If CType(obj, cl_SistemaImpiantistico).IsIdronico Then
                Dim miomenu_CT As New ToolStripMenuItem
                miomenu_CT.Text = CType(obj, cl_SistemaImpiantistico).Nome
                ' Unlike the plant items, the Tag here is a Tuple of GUID, pump speed type and
                ' distribution auxiliary power, so Cliccata_PC_Da_Sostituire and AddPompaC receive
                ' all three values rather than a bare GUID.
                miomenu_CT.Tag = New Tuple(Of String, Integer, Double)(CType(obj, cl_SistemaImpiantistico).GUID, obj.DistribuzioneIdronica.cmbTipoVelocita, obj.DistribuzioneIdronica.PA_SistemaDistribuzione)
                miomenu_CT.Image = My.Resources.generica_TV
                SostituzionePompeCircolazioneCToolStripMenuItem.DropDownItems.Add(miomenu_CT)

                ctrSelezione.AddPompaC(miomenu_CT.Text, miomenu_CT.Tag)
                If Not IsNothing(ctrSelezioneSB) Then
                    ctrSelezioneSB.AddPompaC(miomenu_CT.Text, miomenu_CT.Tag)
                End If

                RemoveHandler miomenu_CT.Click, AddressOf Cliccata_PC_Da_Sostituire
                AddHandler miomenu_CT.Click, AddressOf Cliccata_PC_Da_Sostituire

            End If

        Next

        ' Same construction for H systems: same Tuple Tag and same click handler, but the items go
        ' to the H pump menu and AddPompaH.
        For Each obj As cl_SistemaImpiantistico_H In edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")

            'SI POSSONO SOSTITUIRE SOLO SISTEMI IDRONICI
            If CType(obj, cl_SistemaImpiantistico).IsIdronico Then
                Dim miomenu_CT As New ToolStripMenuItem
                miomenu_CT.Text = CType(obj, cl_SistemaImpiantistico).Nome
                miomenu_CT.Tag = New Tuple(Of String, Integer, Double)(CType(obj, cl_SistemaImpiantistico).GUID, obj.DistribuzioneIdronica.cmbTipoVelocita, obj.DistribuzioneIdronica.PA_SistemaDistribuzione)
                miomenu_CT.Image = My.Resources.generica_TV
                SostituzionePompeCircolazioneHToolStripMenuItem.DropDownItems.Add(miomenu_CT)

                ctrSelezione.AddPompaH(miomenu_CT.Text, miomenu_CT.Tag)
                If Not IsNothing(ctrSelezioneSB) Then
                    ctrSelezioneSB.AddPompaH(miomenu_CT.Text, miomenu_CT.Tag)
                End If

                RemoveHandler miomenu_CT.Click, AddressOf Cliccata_PC_Da_Sostituire
                AddHandler miomenu_CT.Click, AddressOf Cliccata_PC_Da_Sostituire

            End If

        Next

        SostituzioneUTACToolStripMenuItem.DropDownItems.Clear()
        SostituzioneUTAHToolStripMenuItem.DropDownItems.Clear()

        ' Air-handling units are taken from the existing state as well, and the Tag is just the
        ' unit's GUID.
        For Each obj As cl_UTA In edificio.Get_UTA_Attive("STATODIFATTO")

            Dim miomenu_CT As New ToolStripMenuItem
            miomenu_CT.Text = obj.Nome
            miomenu_CT.Tag = obj.GUID
            miomenu_CT.Image = My.Resources.generica_TV


            ' Units serving H or HC go to the H menu and to both selection panels. Units serving
            ' only C go to the C menu and to ctrSelezione only, so the SuperBonus panel never
            ' lists C-only units.
            If obj.Servizio = cl_UTA.E_SERVIZIO_UTA.H OrElse obj.Servizio = cl_UTA.E_SERVIZIO_UTA.HC Then
                SostituzioneUTAHToolStripMenuItem.DropDownItems.Add(miomenu_CT)
                ctrSelezione.AddUtaH(miomenu_CT.Text, miomenu_CT.Tag)
                If Not IsNothing(ctrSelezioneSB) Then
                    ctrSelezioneSB.AddUtaH(miomenu_CT.Text, miomenu_CT.Tag)
                End If

            ElseIf obj.Servizio = cl_UTA.E_SERVIZIO_UTA.C Then
                SostituzioneUTACToolStripMenuItem.DropDownItems.Add(miomenu_CT)
                ctrSelezione.AddUtaC(miomenu_CT.Text, miomenu_CT.Tag)

            End If

            ' The handler is attached whatever the service, including for a unit that matched
            ' neither branch above and so was added to no menu.
            RemoveHandler miomenu_CT.Click, AddressOf Cliccata_UTA_Da_Sostituire
            AddHandler miomenu_CT.Click, AddressOf Cliccata_UTA_Da_Sostituire

        Next


        '-----------------------
        'CARICO IL PROFILO D'USO NEI RELATIVI
        '-----------------------------
        ProfiloDusoOrarioToolStripMenuItem.DropDownItems.Clear()

        ' The zone table is indexed from 1 to gb_numZone inclusive. When gb_numZone is 0 the loop
        ' body never runs, and the usage-profile menu stays empty.
        For Cont As Integer = 1 To prog.IstanzaProprieta.gb_numZone

            Dim t As ClProprietaProgetto.TIPO_ZONE = prog.IstanzaProprieta.gb_Zone(Cont)

            ' A zone is kept when the form works on the whole building, where edificio.GUID equals
            ' the parameter and every zone passes, or when the zone's GUIDUI_ZR matches the
            ' requested unit. Every other zone is skipped.
            If edificio.GUID = pGUID_UI_o_EDIFICIO_o_EI OrElse t.GUIDUI_ZR = pGUID_UI_o_EDIFICIO_o_EI Then
                'ok appartiene a quella UI
                'caso generale, lavoro solo con le zone definite per ora
            Else
                'non appartiene a questa UI
                Continue For
            End If

            '---------------------------------------------------------

            Dim miomenu_TZ As New ToolStripMenuItem
            miomenu_TZ.Text = t.Nome
            ' The zone GUID becomes the Tag for Cliccata_ZONA_Schedule. Zones go only to
            ' ctrSelezione, never to the SuperBonus panel.
            miomenu_TZ.Tag = t.GUIDZona
            miomenu_TZ.Image = My.Resources.generica_TV
            ProfiloDusoOrarioToolStripMenuItem.DropDownItems.Add(miomenu_TZ)

            ctrSelezione.AddZonaSchedule(miomenu_TZ.Text, miomenu_TZ.Tag)
            RemoveHandler miomenu_TZ.Click, AddressOf Cliccata_ZONA_Schedule
            AddHandler miomenu_TZ.Click, AddressOf Cliccata_ZONA_Schedule

        Next

        '------------
        'ELENCO DEI REN
        ' COME UNIONE
        '----------------
        Dim PrendeIniziali As Boolean = (prog.SoloCERTIFICAZIONE AndAlso Not prog.SuperBonus)
        ' The "REN n: " prefix is used only for certification-only projects without SuperBonus.
        ' For example, with SoloCERTIFICAZIONE True and SuperBonus False the first entry reads
        ' "REN 1: " followed by the confronta_ren1 text; in every other case it is the resource
        ' text alone. IIf returns Object, which is converted to String here.
        Dim nrIniz_REN1 As String = IIf(PrendeIniziali, "REN 1: ", "")
        Dim nrIniz_REN2 As String = IIf(PrendeIniziali, "REN 2: ", "")
        Dim nrIniz_REN3 As String = IIf(PrendeIniziali, "REN 3: ", "")
        Dim nrIniz_REN4 As String = IIf(PrendeIniziali, "REN 4: ", "")
        Dim nrIniz_REN5 As String = IIf(PrendeIniziali, "REN 5: ", "")
        Dim nrIniz_REN6 As String = IIf(PrendeIniziali, "REN 6: ", "")

        ' Entries are added in REN1 to REN6 order, so combo indexes 0 to 5 always hold those six;
        ' DINAMICO and then PROGETTO are appended only when their flags are set.
        cmbREN.Items.Add(New clElementoCombo(nrIniz_REN1 & My.Resources.confronta_ren1, Certificazione.Scenario.E_TIPO_REN.REN1, ""))
        cmbREN.Items.Add(New clElementoCombo(nrIniz_REN2 & My.Resources.confronta_ren2, Certificazione.Scenario.E_TIPO_REN.REN2, ""))
        cmbREN.Items.Add(New clElementoCombo(nrIniz_REN3 & My.Resources.confronta_ren3, Certificazione.Scenario.E_TIPO_REN.REN3, ""))
        cmbREN.Items.Add(New clElementoCombo(nrIniz_REN4 & My.Resources.confronta_ren4, Certificazione.Scenario.E_TIPO_REN.REN4, ""))
        cmbREN.Items.Add(New clElementoCombo(nrIniz_REN5 & My.Resources.confronta_ren5, Certificazione.Scenario.E_TIPO_REN.REN5, ""))
        cmbREN.Items.Add(New clElementoCombo(nrIniz_REN6 & My.Resources.confronta_ren6, Certificazione.Scenario.E_TIPO_REN.REN6, ""))

        If prog.isDinamico Then
            cmbREN.Items.Add(New clElementoCombo(My.Resources.confronta_ren9, Certificazione.Scenario.E_TIPO_REN.DINAMICO, ""))
        End If

        If prog.SuperBonusCertificatore Then
            cmbREN.Items.Add(New clElementoCombo("progetto", Certificazione.Scenario.E_TIPO_REN.PROGETTO, ""))
        End If

        cmbREN.DisplayMember = "Text"
        cmbREN.ValueMember = "Id"

        ' The combo is set to REN1, in line with the TipoDiIntervento default given to Scenario
        ' above.
        Call setCombo(Certificazione.Scenario.E_TIPO_REN.REN1)
        chkScenarioScelto192_IncludiAPE90.Text = My.Resources.Includi_nel_certificato
        ToolTip1.SetToolTip(chkScenarioScelto192_IncludiAPE90, My.Resources.Clicca_per_includere_questo_sc)

        ' Under SuperBonus, both the important-renovation check box and the include-in-certificate
        ' check box are hidden.
        chkRistrImportante90.Visible = (Not prog.SuperBonus)
        chkScenarioScelto192_IncludiAPE90.Visible = (Not prog.SuperBonus)


        '-----------------------
        'Schermatura mobile vetrate fissata
        '-------------------------------
        'TOLTA SCHERMATURA VETRATO
        ctrSelezione(Certificazione.Scenario.E_TIPO_REN.REN1, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE).Visible = False

        '----------------
        'UNITA' PER META
        '----------------
        ctrSelezione(Certificazione.Scenario.E_TIPO_REN.REN1, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR).Visible = prog.SuperBonus

        '-------------
        'PER PROFILI ORARI
        '-------------------
        ProfiloDusoOrarioToolStripMenuItem.Visible = prog.isDinamico

        ' The usage-profile menu and the whole DINAMICO panel appear only for dynamic projects,
        ' since the zone entries filled above serve only that path.
        ctrSelezione.Pannello(Certificazione.Scenario.E_TIPO_REN.DINAMICO).Visible = prog.isDinamico


        '----------------------------
        '-------ventilazione meccanica
        '----------------------------
        InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Visible = ((Not (prog.isDinamico OrElse prog.IsLombardia)) OrElse prog.SuperBonus)
        ctrSelezione(Certificazione.Scenario.E_TIPO_REN.REN5, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA).Visible = ((Not (prog.isDinamico OrElse prog.IsLombardia)) OrElse prog.SuperBonus)

        '----------
        'SISTEMI BACS
        '-------------------------
        BACSToolStripMenuItem.Visible = Not prog.IsLombardia OrElse prog.SuperBonus
        ctrSelezione(Certificazione.Scenario.E_TIPO_REN.REN5, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING).Visible = Not prog.IsLombardia OrElse prog.SuperBonus

        '-----------
        'super bonus
        '------------------
        'COLONNINE E BARRIERE ARCHITETTONICHE
        '---------------------------------
        ColonninaDiRicaricaToolStripMenuItem.Visible = prog.SuperBonus
        ctrSelezione(Certificazione.Scenario.E_TIPO_REN.REN5, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA).Visible = prog.SuperBonus
        BarriereArchitettonicheToolStripMenuItem.Visible = prog.SuperBonus
        ctrSelezione(Certificazione.Scenario.E_TIPO_REN.REN5, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE).Visible = prog.SuperBonus

        '-------------
        'PROGETTO
        '--------------------
        DemolizioneToolStripMenuItem.Visible = prog.SuperBonusCertificatore
        RistrutturazioneToolStripMenuItem.Visible = prog.SuperBonusCertificatore
        CentralizzatoToolStripMenuItem.Visible = prog.SuperBonusCertificatore
        RistrutturazioneImpiantoToolStripMenuItem.Visible = prog.SuperBonusCertificatore
        AltroProgettoToolStripMenuItem.Visible = prog.SuperBonusCertificatore
        ctrSelezione.Pannello(Certificazione.Scenario.E_TIPO_REN.PROGETTO).Visible = prog.SuperBonusCertificatore

        '--------
        'unita' di ricircolo ACS
        '------------------------------

        ctrSelezione(Certificazione.Scenario.E_TIPO_REN.PROGETTO, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE).Visible = (Not (edificio.CENTRALIZZATO_Riscaldamento))

        '------------
        'IMPOSTO LE SOSTITUZIONI VISIBILI NEI PANNELLI DA APRIRE
        '-----------------------------------------

        SostituzionePompeCircolazioneCToolStripMenuItem.Visible = True
        SostituzionePompeCircolazioneHToolStripMenuItem.Visible = True

        PellicoleSolariToolStripMenuItem.Visible = True

        'schermature mobili
        SchermatureMobiliToolStripMenuItem.Visible = True
        ChiusureOscurantiToolStripMenuItem.Visible = True

        SostituzioneUTACToolStripMenuItem.Visible = True
        SostituzioneUTAHToolStripMenuItem.Visible = True
        ContabilizzazioneToolStripMenuItem.Visible = True

        '------------
        'FORMATTO LA IN MOODO CHE SIA CONSONO AI PANNELLI CHE CI SONO
        '-------------------------

        ListView1.BeginUpdate()

        ListView1.GridLines = False
        ListView1.ShowGroups = True

        ListView1.Columns(1).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(1).Width = 75

        'svuoto perchè esistevano quelle di default
        ListView1.Groups.Clear()

        'con sotto la lista solo dei pannelli che sono possibili per l'ultura edificio
        ListView1.Groups.Add(New ListViewGroup("I", "Involucro"))

        ListView1.Groups.Add(New ListViewGroup("S", "Sostituzione di generatore"))
        ListView1.Groups.Add(New ListViewGroup("R", "Regolatore di zona"))
        ListView1.Groups.Add(New ListViewGroup("E", "Eliminazione di serre solari"))
        ListView1.Groups.Add(New ListViewGroup("P", "Installazione di pannelli solari"))
        ListView1.Groups.Add(New ListViewGroup("V", "Ventilazione meccanica"))
        ListView1.Groups.Add(New ListViewGroup("L", "Relamping"))
        'nuovo profilo di uso
        ListView1.Groups.Add(New ListViewGroup("D", "Profilo d'uso"))
        ListView1.Groups.Add(New ListViewGroup("C", "Sostituzione pompe di circolazione"))

        ListView1.Groups.Add(New ListViewGroup("PS", "Installazione pellicole solari"))
        ListView1.Groups.Add(New ListViewGroup("SM", "Sostituzione schermature mobili"))
        ListView1.Groups.Add(New ListViewGroup("SC", "Installazione sistema di contabilizzazione"))
        ListView1.Groups.Add(New ListViewGroup("U", "Sostituzione della UTA"))
        'IMPIANTO BACS
        ListView1.Groups.Add(New ListViewGroup("B", "Sistemi BACS"))
        'COLONNINA
        ListView1.Groups.Add(New ListViewGroup("F", "Installazione colonnina di ricarica"))

        ListView1.Groups.Add(New ListViewGroup("VAR", "Progetto"))

        ListView1.Groups.Add(New ListViewGroup("BA", "Eliminazione barriere architettoniche"))

        'non mantengo la selezione
        ListView1.HideSelection = False
        ListView1.LabelWrap = False
        ListView1.ShowItemToolTips = True

        ListView1.EndUpdate()

        ' These images are appended in this order, so their indexes follow any images ImageList1
        ' already holds.
        ImageList1.Images.Add(My.Resources.bacs_16)
        ImageList1.Images.Add(My.Resources.colonnina_16)
        ImageList1.Images.Add(My.Resources.demolizione_16)
        ImageList1.Images.Add(My.Resources.ristrutturazione_16)

        ImageList1.Images.Add(My.Resources.impianto2_16)
        ImageList1.Images.Add(My.Resources.altro_16)
        ImageList1.Images.Add(My.Resources.barriere_16)
        ImageList1.Images.Add(My.Resources.chiusure_oscuranti_16)
        ImageList1.Images.Add(My.Resources.generica_TV)

        ' The uniform 247 grey is applied to the form, panels and list, and every side of the list
        ' border is set to the same colour with no border style, so the list blends into its
        ' background.
        btnComputoCostoFissoStrutture.FocusCuesEnabled = False
        btnComputoCostoFissoStrutture.Image = My.Resources.ico_cic_new

        SplitContainerMain.Panel2.BackColor = Color.FromArgb(247, 247, 247)
        ListView1.BackColor = Color.FromArgb(247, 247, 247)
        PanelComputo.BackColor = Color.FromArgb(247, 247, 247)
        PanelBottom.BackColor = Color.FromArgb(247, 247, 247)
        TableLayoutPanelTitolo.BackColor = Color.FromArgb(247, 247, 247)

        Me.BackColor = Color.FromArgb(247, 247, 247)

        ListView1.BorderStyle = BorderStyle.None
        ListView1.Border.BackColor = Color.FromArgb(247, 247, 247)
        ListView1.Border.BackColor2 = Color.FromArgb(247, 247, 247)
        ListView1.Border.BorderColor = Color.FromArgb(247, 247, 247)
        ListView1.Border.BorderColor2 = Color.FromArgb(247, 247, 247)
        ListView1.Border.BorderTop = eStyleBorderType.None
        ListView1.Border.BorderTopColor = Color.FromArgb(247, 247, 247)
        ListView1.Border.BorderBottom = eStyleBorderType.None
        ListView1.Border.BorderBottomColor = Color.FromArgb(247, 247, 247)
        ListView1.Border.BorderLeft = eStyleBorderType.None
        ListView1.Border.BorderLeftColor = Color.FromArgb(247, 247, 247)
        ListView1.Border.BorderRight = eStyleBorderType.None
        ListView1.Border.BorderRightColor = Color.FromArgb(247, 247, 247)

        ' The help button only gets its image here.
        btnSpotlight.Image = My.Resources.help_16

    End Sub

End Class
