' Builds and refreshes the form that edits one scenario and lists its interventions. Mostra is the
' entry point: it copies the current Scenario into the controls, fills ListView1 with one row per
' sostituzione, reloads CtrConfrontaIntervento1, then calls Aggiorna to rebuild the btnNuovo menu
' for the type chosen in the combo and MostraSelezione to pick the layout.
' CaricaSostituzioniNelMenu fills btnAggiungiDa with the other scenarios of the same type, taken
' from the whole building and from each unit. Picking one of those entries either appends a single
' intervention or replaces Scenario, and then calls Mostra again to redraw everything. The methods
' share the form's Scenario, ClGlobal.edificio and folderTemp.
Imports Termolog.Archivi
Imports System.Drawing
Imports Syncfusion.Shared.Base
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping

Partial Public Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm


#Region "Disegno"

    ''' <summary>
    ''' Reads the selected type from getCombo and passes it to CtrConfrontaIntervento1, then reloads
    ''' that control for Scenario.GUID. It then rebuilds btnNuovo so that it offers only the menu
    ''' items belonging to that type. If the type matches no Case, the drop-down stays empty, every
    ''' item stays disabled and ShowDropDownArrow keeps its previous value.
    ''' </summary>
    Private Sub Aggiorna()
        'On Error Resume Next
        CtrConfrontaIntervento1.TipoREN = CType(getCombo(), Archivi.Certificazione.Scenario.E_TIPO_REN)


        ' The seven EliminaControlli calls run before New_LOAD, so the reload starts only after
        ' these groups of controls have been removed from the control.
        CtrConfrontaIntervento1.EliminaControlli_Solare()
        CtrConfrontaIntervento1.EliminaControlli_Relamping()
        CtrConfrontaIntervento1.EliminaControlli_Valvole()
        CtrConfrontaIntervento1.EliminaControlli_PellicoleSolari()
        CtrConfrontaIntervento1.EliminaControlli_Colonnine()
        CtrConfrontaIntervento1.EliminaControlli_Barriere()
        CtrConfrontaIntervento1.EliminaControlli_ZNR()

        CtrConfrontaIntervento1.New_LOAD(ClGlobal.edificio, pGUID_UI_o_EDIFICIO_o_EI, prog, folderTemp, False, False, False, Scenario.GUID)

        ' Every item is disabled first, and only the matching Case below turns some back on.
        ' Because of this, an item enabled for the previous type never stays enabled after the
        ' type changes.
        SostituzioneDiStrutturaToolStripMenuItem.Enabled = False
        SostituzioneDiCoperturaToolStripMenuItem.Enabled = False
        SostituzioneDiFinestraToolStripMenuItem.Enabled = False
        PellicoleSolariToolStripMenuItem.Enabled = False
        SchermatureMobiliToolStripMenuItem.Enabled = False
        ChiusureOscurantiToolStripMenuItem.Enabled = False
        SostituzioneDiGeneratoreCToolStripMenuItem.Enabled = False
        SostituzioneDiGeneratoreHToolStripMenuItem.Enabled = False
        RegolatoreDiZonaToolStripMenuItem.Enabled = False
        SostituzionePompeCircolazioneCToolStripMenuItem.Enabled = False
        SostituzionePompeCircolazioneHToolStripMenuItem.Enabled = False
        SostituzioneUTACToolStripMenuItem.Enabled = False
        SostituzioneUTAHToolStripMenuItem.Enabled = False
        ContabilizzazioneToolStripMenuItem.Enabled = False
        SostituzionePompeCircolazioneHToolStripMenuItem.Enabled = False
        PannelloSolareToolStripMenuItem.Enabled = False
        InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Enabled = False
        SerraSolareToolStripMenuItem.Enabled = False
        RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Enabled = False
        BACSToolStripMenuItem.Enabled = False
        ProfiloDusoOrarioToolStripMenuItem.Enabled = False
        ColonninaDiRicaricaToolStripMenuItem.Enabled = False
        BarriereArchitettonicheToolStripMenuItem.Enabled = False
        DemolizioneToolStripMenuItem.Enabled = False
        RistrutturazioneToolStripMenuItem.Enabled = False
        CentralizzatoToolStripMenuItem.Enabled = False
        RistrutturazioneImpiantoToolStripMenuItem.Enabled = False
        AltroProgettoToolStripMenuItem.Enabled = False
        ' Clear only takes the items out of the drop-down collection. They remain form fields, so
        ' each Case can add them back.
        btnNuovo.DropDownItems.Clear()
        Select Case getCombo()

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
                ' For REN1 the arrow and the copertura entry both depend on SuperBonus. With
                ' SuperBonus off, the menu holds only the struttura entry, and the copertura item
                ' is neither added nor enabled.
                btnNuovo.ShowDropDownArrow = ClGlobal.prog.SuperBonus
                btnNuovo.DropDownItems.Add(SostituzioneDiStrutturaToolStripMenuItem)
                If ClGlobal.prog.SuperBonus Then
                    btnNuovo.DropDownItems.Add(SostituzioneDiCoperturaToolStripMenuItem)
                End If
                SostituzioneDiStrutturaToolStripMenuItem.Enabled = True
                SostituzioneDiCoperturaToolStripMenuItem.Enabled = ClGlobal.prog.SuperBonus

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
                btnNuovo.ShowDropDownArrow = True
                btnNuovo.DropDownItems.Add(SostituzioneDiFinestraToolStripMenuItem)
                btnNuovo.DropDownItems.Add(PellicoleSolariToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SchermatureMobiliToolStripMenuItem)
                btnNuovo.DropDownItems.Add(ChiusureOscurantiToolStripMenuItem)
                SostituzioneDiFinestraToolStripMenuItem.Enabled = True
                PellicoleSolariToolStripMenuItem.Enabled = True
                SchermatureMobiliToolStripMenuItem.Enabled = True
                ChiusureOscurantiToolStripMenuItem.Enabled = True

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
                btnNuovo.ShowDropDownArrow = True
                btnNuovo.DropDownItems.Add(SostituzioneDiGeneratoreHToolStripMenuItem)
                btnNuovo.DropDownItems.Add(RegolatoreDiZonaToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzionePompeCircolazioneHToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzioneUTAHToolStripMenuItem)
                btnNuovo.DropDownItems.Add(ContabilizzazioneToolStripMenuItem)
                SostituzioneDiGeneratoreHToolStripMenuItem.Enabled = True
                RegolatoreDiZonaToolStripMenuItem.Enabled = True
                SostituzionePompeCircolazioneHToolStripMenuItem.Enabled = True
                SostituzioneUTAHToolStripMenuItem.Enabled = True
                ContabilizzazioneToolStripMenuItem.Enabled = True

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
                btnNuovo.ShowDropDownArrow = True
                btnNuovo.DropDownItems.Add(SostituzioneDiGeneratoreCToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzionePompeCircolazioneCToolStripMenuItem)
                btnNuovo.DropDownItems.Add(SostituzioneUTACToolStripMenuItem)
                SostituzioneDiGeneratoreCToolStripMenuItem.Enabled = True
                SostituzionePompeCircolazioneCToolStripMenuItem.Enabled = True
                SostituzioneUTACToolStripMenuItem.Enabled = True


            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN5
                btnNuovo.ShowDropDownArrow = True
                btnNuovo.DropDownItems.Add(InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem)
                btnNuovo.DropDownItems.Add(RelampingDelSistemaDiIlluminazioneToolStripMenuItem)
                btnNuovo.DropDownItems.Add(BACSToolStripMenuItem)
                btnNuovo.DropDownItems.Add(ColonninaDiRicaricaToolStripMenuItem)
                btnNuovo.DropDownItems.Add(BarriereArchitettonicheToolStripMenuItem)
                InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Enabled = True
                RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Enabled = True
                BACSToolStripMenuItem.Enabled = True
                ColonninaDiRicaricaToolStripMenuItem.Enabled = True
                BarriereArchitettonicheToolStripMenuItem.Enabled = True

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
                btnNuovo.ShowDropDownArrow = True
                btnNuovo.DropDownItems.Add(PannelloSolareToolStripMenuItem)
                btnNuovo.DropDownItems.Add(PannelloFotovoltaicoToolStripMenuItem)
                PannelloFotovoltaicoToolStripMenuItem.Enabled = True
                PannelloSolareToolStripMenuItem.Enabled = True

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.DINAMICO
                btnNuovo.ShowDropDownArrow = True
                btnNuovo.DropDownItems.Add(ProfiloDusoOrarioToolStripMenuItem)
                ProfiloDusoOrarioToolStripMenuItem.Enabled = True

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO
                btnNuovo.ShowDropDownArrow = True
                btnNuovo.DropDownItems.Add(DemolizioneToolStripMenuItem)
                btnNuovo.DropDownItems.Add(RistrutturazioneToolStripMenuItem)
                ' The centralizzato entry is added to the menu only when the building's
                ' CENTRALIZZATO_Riscaldamento is False.
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then btnNuovo.DropDownItems.Add(CentralizzatoToolStripMenuItem)
                btnNuovo.DropDownItems.Add(RistrutturazioneImpiantoToolStripMenuItem)
                btnNuovo.DropDownItems.Add(AltroProgettoToolStripMenuItem)
                DemolizioneToolStripMenuItem.Enabled = True
                RistrutturazioneToolStripMenuItem.Enabled = True
                CentralizzatoToolStripMenuItem.Enabled = True
                RistrutturazioneImpiantoToolStripMenuItem.Enabled = True
                AltroProgettoToolStripMenuItem.Enabled = True


        End Select

        ' When Aggiorna is called from Mostra, MostraSelezione runs right after it and sets Panel2
        ' back to RGB 247,247,247. So in that path this colour lasts only until then.
        SplitContainerMain.Panel2.BackColor = verdeScuro



    End Sub

    ''' <summary>
    ''' Rebuilds btnAggiungiDa as follows: a bold title naming the current TipoDiIntervento, then a
    ''' separator, then one submenu per matching scenario. The building's scenarios come first,
    ''' followed by each unit's scenarios in collection order.
    ''' </summary>
    Private Sub CaricaSostituzioniNelMenu()
        'On Error Resume Next

        btnAggiungiDa.DropDownItems.Clear()

        Dim TitoloElencoScenari As New ToolStripLabel
        TitoloElencoScenari.Text = My.Resources.Elenco_degli_scenari_per_il_ti & Scenario.TipoDiIntervento.ToString
        TitoloElencoScenari.Font = New Font("Tahoma", 8, FontStyle.Bold)
        btnAggiungiDa.DropDownItems.Add(TitoloElencoScenari)
        btnAggiungiDa.DropDownItems.Add(New ToolStripSeparator)

        ' At this point the separator is the last item, so the name "AA" is given to the
        ' separator, not to the title.
        btnAggiungiDa.DropDownItems(btnAggiungiDa.DropDownItems.Count - 1).Name = "AA"
        ' Each owner gets its own Scenari collection, built from the owner's GUID and folderTemp
        ' and filled by Carica. The building uses ClGlobal.edificio.GUID and each unit uses its
        ' own GUID.
        Dim GliScenari As New Certificazione.Scenari(ClGlobal.edificio.GUID, folderTemp)
        GliScenari.Carica(True, "")

        CaricaSostituzioniNelMenu_SingoloScenario(GliScenari, "Intero edificio")

        For y = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            GliScenari = New Certificazione.Scenari(ClGlobal.edificio.UnitàImmobiliari(y).GUID, folderTemp)
            GliScenari.Carica(True, "")
            CaricaSostituzioniNelMenu_SingoloScenario(GliScenari, ClGlobal.edificio.UnitàImmobiliari(y).Nome)
        Next

        ' The title and the separator are always present, so more than two items means at least
        ' one scenario was found. For example, two building scenarios and none in the units give 4
        ' items and an enabled button, while no matches give exactly 2 items and a disabled
        ' button.
        btnAggiungiDa.Enabled = btnAggiungiDa.DropDownItems.Count > 2
    End Sub

    ''' <summary>
    ''' Adds one submenu per scenario in GliScenari. It skips the scenario being edited (same GUID)
    ''' and any scenario whose TipoDiIntervento differs from the current one. The building is called
    ''' with "Intero edificio" and units with their Nome; an empty Prefisso would leave the bare
    ''' description.
    ''' </summary>
    Private Sub CaricaSostituzioniNelMenu_SingoloScenario(ByVal GliScenari As Certificazione.Scenari, ByVal Prefisso As String)

        'On Error Resume Next
        For Each Scenario_ As Certificazione.Scenario In GliScenari

            If Scenario_.GUID = Me.Scenario.GUID Then Continue For
            If Scenario_.TipoDiIntervento <> Me.Scenario.TipoDiIntervento Then Continue For

            Dim VoceScenario As ToolStripMenuItem = New ToolStripMenuItem()
            If Prefisso <> "" Then
                ' With Prefisso "Intero edificio" and Descrizione "A", the entry reads "Intero
                ' edificio - A".
                VoceScenario.Text = Prefisso & " - " & Scenario_.Descrizione
            Else
                VoceScenario.Text = Scenario_.Descrizione
            End If

            ' The parent entry carries the scenario in Tag but gets no Click handler; only its
            ' child items react to clicks.
            VoceScenario.Tag = Scenario_

            ' The first child always copies the whole scenario. Its Tag holds the same Scenario_
            ' object that CopiaScenario reads back.
            Dim VoceTutti As ToolStripMenuItem = New ToolStripMenuItem()
            VoceTutti.Text = My.Resources.Tutti_gli_interventi_dello_sce
            VoceTutti.Image = Archivi.My.Resources.generica_TV
            VoceTutti.Tag = Scenario_
            VoceScenario.DropDownItems.Add(VoceTutti)
            AddHandler VoceTutti.Click, AddressOf CopiaScenario

            ' One child per sostituzione follows. Each child's Tag holds that Sostituzione object
            ' so that CopiaIntervento can retrieve it.
            For Each Scenario_i As Certificazione.Sostituzione In Scenario_.Sostituzioni

                Dim VoceIntervento As ToolStripMenuItem = New ToolStripMenuItem()
                VoceIntervento.Text = Scenario_i.TestoSostituzione
                VoceIntervento.Image = Archivi.My.Resources.generica_TV
                VoceIntervento.Tag = Scenario_i
                VoceScenario.DropDownItems.Add(VoceIntervento)
                AddHandler VoceIntervento.Click, AddressOf CopiaIntervento


            Next
            btnAggiungiDa.DropDownItems.Add(VoceScenario)

        Next
    End Sub

    ''' <summary>
    ''' Takes the Sostituzione stored in the clicked item's Tag, appends it to the current
    ''' Scenario.Sostituzioni, and calls Mostra so the list, totals and menus are rebuilt. A Tag of
    ''' Nothing does nothing, while a Tag of another type makes CType throw.
    ''' </summary>
    Private Sub CopiaIntervento(ByVal sender As Object, ByVal e As EventArgs)
        'On Error Resume Next
        Dim Intervento As Certificazione.Sostituzione = CType(CType(sender, ToolStripMenuItem).Tag, Certificazione.Sostituzione)
        If Intervento Is Nothing = False Then
            Scenario.Sostituzioni.Add(Intervento)
            Mostra()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the edited scenario with the one stored in the clicked item's Tag and then redraws
    ''' through Mostra.
    ''' </summary>
    Private Sub CopiaScenario(ByVal sender As Object, ByVal e As EventArgs)
        'On Error Resume Next
        Dim ScenarioCopiato As Certificazione.Scenario = CType(CType(sender, ToolStripMenuItem).Tag, Certificazione.Scenario)
        If ScenarioCopiato Is Nothing = False Then

            ' A fresh GUID is set on the Tag's object before it becomes Scenario. As a result,
            ' Mostra and later menu rebuilds treat it under that new identity.
            ScenarioCopiato.GUID = Guid.NewGuid.ToString
            Scenario = ScenarioCopiato
            Mostra()
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the description panel and the title panel together; no caller changes them
    ''' separately.
    ''' </summary>
    Private Sub MostraTitolo(ByVal visible As Boolean)
        'On Error Resume Next

        TableLayoutPanelDescrizione.Visible = visible
        TableLayoutPanelTitolo.Visible = visible
    End Sub

    ''' <summary>
    ''' Switches between two layouts based on whether ListView1 has rows. With no rows, Panel2
    ''' collapses and a selection control is shown to start a new intervention. With rows, the list
    ''' and toolbar are shown.
    ''' </summary>
    Private Sub MostraSelezione()
        'On Error Resume Next
        SplitContainerMain.Panel2.BackColor = Color.FromArgb(247, 247, 247)
        ' SuspendLayout and ResumeLayout bracket all the visibility changes, so the form is laid
        ' out once at the end. DoEvents then lets the pending redraw run before control returns.
        SuspendLayout()
        SplitContainerMain.Panel2Collapsed = ListView1.Items.Count = 0
        PanelHelp.Visible = False

        If ListView1.Items.Count = 0 Then
            ListView1.Visible = False
            ToolStrip1.Visible = False
            btnAggiungiIntervento.Visible = False
            btnSpotlight.Visible = False
            OK_Button.Text = "OK"
            If ClGlobal.prog.SuperBonus Then
                ' ctrSelezioneSB may be Nothing, so it is checked every time, while ctrSelezione
                ' is used without a check.
                If ctrSelezioneSB IsNot Nothing Then
                    ctrSelezioneSB.Visible = Not classicaSuperbonus
                End If

                ' With SuperBonus on, classicaSuperbonus chooses the control. True shows
                ' ctrSelezione and False shows ctrSelezioneSB, and exactly one of the two is
                ' visible.
                ctrSelezione.Visible = classicaSuperbonus

                btnSelezionaSuperbonus.Visible = True
                btnSelezionaClassico.Visible = True

                ' The _dis image marks the inactive view. When classicaSuperbonus is True, the
                ' superbonus button gets vista1_dis and the classico button gets vista2.
                If classicaSuperbonus Then
                    btnSelezionaSuperbonus.Image = My.Resources.vista1_dis
                    btnSelezionaClassico.Image = My.Resources.vista2
                Else
                    btnSelezionaSuperbonus.Image = My.Resources.vista1
                    btnSelezionaClassico.Image = My.Resources.vista2_dis
                End If
            Else
                If ctrSelezioneSB IsNot Nothing Then
                    ctrSelezioneSB.Visible = False
                End If

                ctrSelezione.Visible = True
                btnSelezionaSuperbonus.Visible = False
                btnSelezionaClassico.Visible = False
            End If

            disegnaBordo = False
            PanelComputo.Visible = False
            SplitContainerMain.Panel2.BackColor = Color.FromArgb(247, 247, 247)
            MostraTitolo(False)
        Else
            ' disegnaBordo is set to True here and False in the empty branch, so it always follows
            ' whether the list has rows.
            disegnaBordo = True
            ctrSelezione.Visible = False
            If ctrSelezioneSB IsNot Nothing Then
                ctrSelezioneSB.Visible = False
            End If

            ToolStrip1.Visible = True
            ListView1.Visible = True

            btnSelezionaSuperbonus.Visible = False
            btnSelezionaClassico.Visible = False

            ' The help panel appears only with rows and only when SuperBonusCertificatore is on.
            PanelHelp.Visible = ClGlobal.prog.SuperBonusCertificatore
            MostraTitolo(True)
        End If

        ResumeLayout()
        Application.DoEvents()
    End Sub

#End Region

#Region "Metodi"

    ''' <summary>
    ''' Redraws the whole form from Scenario. The order is: fields, combo, list rows, combo again,
    ''' CtrConfrontaIntervento1, then Aggiorna for the menu and MostraSelezione for the layout. The
    ''' copy handlers call it after changing Scenario.
    ''' </summary>
    Public Sub Mostra()
        'On Error Resume Next
        PanelComputo.Visible = False
        ' These start hidden and are turned on only inside the row loop, so a scenario without
        ' sostituzioni leaves PanelComputo and both buttons hidden.
        btnAggiungiIntervento.Visible = False
        btnSpotlight.Visible = False

        chkRistrImportante90.Checked = Scenario.RistrutturazioneImportante90

        txtNome.Text = Scenario.Descrizione
        ' An empty Descrizione shows the default text for the type in the box.
        ' Scenario.Descrizione itself is not changed here.
        If Scenario.Descrizione = "" Then txtNome.Text = Scenari.Get_DescrizioneDefault_REN_Legge90(Scenario.TipoDiIntervento)
        txtDescrizioneSostituzione.Text = Scenario.Note
        ' Diagnosi can only make the notes box visible; this method never hides it.
        If Diagnosi = True Then txtDescrizioneSostituzione.Visible = True

        chkScenarioScelto192_IncludiAPE90.Checked = Scenario.ScenarioScelto192_IncludiAPE90

        setCombo(Scenario.TipoDiIntervento)

        ListView1.BeginUpdate()
        ListView1.Groups.Clear()
        ListView1.Items.Clear()

        ' Each sostituzione becomes one row. The row's group and icon come from its Tipo, and a
        ' Tipo not listed below gets neither a group nor an ImageIndex.
        For y = 0 To Scenario.Sostituzioni.Count - 1
            PanelComputo.Visible = True
            Dim Sostituzione As Certificazione.Sostituzione = Scenario.Sostituzioni(y)

            'Descrizione

            Dim Elemento As New ListViewItem(Sostituzione.TestoSostituzione)

            Select Case Sostituzione.Tipo
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE
                    Elemento.Group = ListView1.Groups("I")
                    Elemento.ImageIndex = 0
                    btnSpotlight.Visible = True
                    ' btnAggiungiIntervento appears only for REN1 with at least one struttura or
                    ' riqualificazione row. Its Tag ends up holding the Tipo of the last such row.
                    If Scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1 Then
                        btnAggiungiIntervento.Visible = True
                        btnAggiungiIntervento.Tag = Sostituzione.Tipo
                    End If
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                    Elemento.Group = ListView1.Groups("S")
                    Elemento.ImageIndex = 1
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                    Elemento.Group = ListView1.Groups("R")
                    Elemento.ImageIndex = 2
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                    Elemento.Group = ListView1.Groups("E")
                    Elemento.ImageIndex = 6

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    Elemento.Group = ListView1.Groups("P")
                    Elemento.ImageIndex = 3

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    Elemento.Group = ListView1.Groups("V")
                    Elemento.ImageIndex = 5
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.Relamping
                    Elemento.Group = ListView1.Groups("L")
                    Elemento.ImageIndex = 7
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                    Elemento.Group = ListView1.Groups("D")
                    Elemento.ImageIndex = 13
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                    Elemento.Group = ListView1.Groups("C")
                    Elemento.ImageIndex = 11
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    Elemento.Group = ListView1.Groups("PS")
                    Elemento.ImageIndex = 10
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                    Elemento.Group = ListView1.Groups("SM")
                    Elemento.ImageIndex = 9
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                    Elemento.Group = ListView1.Groups("CO")
                    Elemento.ImageIndex = 21
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                    Elemento.Group = ListView1.Groups("SC")
                    Elemento.ImageIndex = 8
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                    Elemento.Group = ListView1.Groups("U")
                    Elemento.ImageIndex = 12
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                    Elemento.Group = ListView1.Groups("B")
                    Elemento.ImageIndex = 14
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                    Elemento.Group = ListView1.Groups("F")
                    Elemento.ImageIndex = 15
                ' For variants, the icon comes from the first match in the lowercased text, in
                ' this order: demolizione or ricostruzione gives 16, then "1° livello" gives 17,
                ' then centralizzato gives 18, otherwise 19. For example, "Ricostruzione
                ' centralizzato" gets 16 because the first test already matches.
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
                    Elemento.Group = ListView1.Groups("VAR")
                    If Elemento.Text.ToLower.Contains("demolizione") OrElse Elemento.Text.ToLower.Contains("ricostruzione") Then
                        Elemento.ImageIndex = 16
                    Else
                        If Elemento.Text.ToLower.Contains("1° livello") Then
                            Elemento.ImageIndex = 17
                        Else
                            If Elemento.Text.ToLower.Contains("centralizzato") Then
                                Elemento.ImageIndex = 18
                            Else
                                Elemento.ImageIndex = 19
                            End If
                        End If
                    End If

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                    Elemento.Group = ListView1.Groups("BA")
                    Elemento.ImageIndex = 20
            End Select

            Elemento.ToolTipText = Sostituzione.TestoSostituzione
            ' The second column is calcolaTotale of the same sostituzione with a "€ " prefix. N2
            ' follows the current culture, so 1234.5 shows as "€ 1.234,50" under Italian settings.
            Elemento.SubItems.Add("€ " & calcolaTotale(Scenario.Sostituzioni(y)).ToString("N2"))

            ListView1.Items.Add(Elemento)
            ' Tag stores y, the row's index in Scenario.Sostituzioni, so a selected row maps back
            ' to its item. It stays valid only until the collection changes and Mostra runs again.
            Elemento.Tag = y
            Sostituzione = Nothing
        Next
        SistemaLColonne()
        ListView1.EndUpdate()

        ' The second setCombo runs with cmbREN.Tag set to "A", and the Tag is reset to "" straight
        ' after. Only code running during this call sees the marker.
        cmbREN.Tag = "A"
        setCombo(Scenario.TipoDiIntervento)
        cmbREN.Tag = ""
        Application.DoEvents()

        ' The control is reloaded here and again inside Aggiorna, both times for Scenario.GUID.
        ' Diagnosi and Scenari are assigned between the two loads.
        CtrConfrontaIntervento1.New_LOAD(ClGlobal.edificio, pGUID_UI_o_EDIFICIO_o_EI, prog, folderTemp, False, False, False, Scenario.GUID)

        CtrConfrontaIntervento1.Diagnosi = pDiagnosi
        CtrConfrontaIntervento1.Scenari = Scenari

        ' Details can be opened only when the list has at least one row.
        btnDetails.Enabled = ListView1.Items.Count > 0

        txtCostoFissoStrutture.Value = Scenario.costoAggiuntivoScenario
        Aggiorna()
        MostraSelezione()
        ' Both flags are cleared last, after every control has been filled and the menus rebuilt,
        ' so the scenario just shown starts out as unmodified.
        pEsci = False
        pModificato = False

    End Sub

#End Region

End Class
