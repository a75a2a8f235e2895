' Builds the list of planned interventions (Sostituzione objects) for the current Scenario from
' the control's menus. Each menu handler checks its preconditions first: a type already present, a
' missing service, non-natural ventilation or the building classification. It then appends a new
' Sostituzione to Scenario.Sostituzioni, calls Mostra, selects the last row of ListView1 and sets
' AggiungiElemento. Submenu items for UTAs, pumps and zones carry their target in Tag and reach
' the Selezionato_* methods through the Cliccata_* handlers. ctrSelezione_ScenarioSelezionato
' drives the same handlers through PerformClick, and cmbREN empties the list when the intervention
' code changes.
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.TEXT.GLOBAL_TRADUZIONE
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
Imports TERMOLOG.Archivi.Edificio.clLocale_11300
Imports TERMOLOG.Archivi.Computo
Imports System.Data.SqlServerCe
Imports System.ComponentModel.ByteConverter
Imports TERMOLOG.Archivi.DIAGNOSI
Imports System.Web
Imports TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.clGeneratoreZR_11300.clGeneratore_11300
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.clOpzioni
Imports TERMOLOG.Archivi.clOpzioni.clComponenteAEE
Imports TERMOLOG.Archivi.clOpzioni.clComponenteAEE.SCHEDA_SPECIFICA_FINESTRA_TRASPARENTE
Imports TERMOLOG.Archivi.clOpzioni.clComponenteAEE.SCHEDA_SPECIFICA_CHIUSURA_FINESTRATA
Imports TERMOLOG.Archivi.Certificazione.clSequenzaInterventoIntegrato_REN
Imports TERMOLOG.Archivi.Certificazione.clSostituzione_APE_STAGIONALITA
Imports System.IO.Compression
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.clOpzioni.clComponenteAEE.clTipoComponenteAEE
Imports TERMOLOG.Archivi.Certificazione.Scenario

Imports System.Windows.Forms
Imports TERMOLOG.Archivi.clUnitaTermica

Partial Public Class ctrConfronta_Scenario
    Inherits UserControl

    ''' <summary>
    ''' Adds a generator replacement for the given plant GUID with no HaSostituzioneDi check, so
    ''' several generator entries can coexist in one scenario, unlike the valve, metering or BACS
    ''' entries.
    ''' </summary>
    Private Sub Selezionato_Sostituzione_Generazione_2014(GUID_CT_Da_Sostituire As String)
        On Error Resume Next

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
        Sost.GUIDCentraleDaSostuire = GUID_CT_Da_Sostituire
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        ' pEsci is held True only while the new last row is selected. cmbREN_SelectedIndexChanged
        ' and CtrConfrontaIntervento1_CambiatoTipoREN both return at once while it is set.
        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True

    End Sub
    Private Sub SostituzioneDiGeneratoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SostituzioneDiGeneratoreCToolStripMenuItem.Click, SostituzioneDiGeneratoreHToolStripMenuItem.Click
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Only one zone-regulator (valve) entry is allowed per scenario. A second click shows the
    ''' "already present" message and adds nothing.
    ''' </summary>
    Private Sub RegolatoreDiZonaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegolatoreDiZonaToolStripMenuItem.Click
        On Error Resume Next

        If Scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE) Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
        ' Each valve entry gets its own XML file name in the temp folder, built from a new GUID,
        ' so entries do not collide on the same file name.
        Sost.fileValvoleRegolazione = clValvoleRegolazione.CreaNomeFileXML(ClGlobal.folderTemp, System.Guid.NewGuid.ToString)
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Metering follows the same single-entry rule as the valve regulator. The entry is created
    ''' with only its Tipo set.
    ''' </summary>
    Private Sub ContabilizzazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContabilizzazioneToolStripMenuItem.Click
        On Error Resume Next

        If Scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE) Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' The parent menu item only warns when its cooling (C) or heating (H) submenu has no children.
    ''' The actual choice is made in Cliccata_UTA_Da_Sostituire, on a child item. Select Case True
    ''' compares sender by identity, so one handler serves both menus.
    ''' </summary>
    Private Sub SostituzioneUTAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SostituzioneUTACToolStripMenuItem.Click, SostituzioneUTAHToolStripMenuItem.Click

        On Error Resume Next

        Select Case True
            Case sender Is SostituzioneUTACToolStripMenuItem
                If Not SostituzioneUTACToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessuna UTA installata per il servizio selezionato.", MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
                End If

            Case sender Is SostituzioneUTAHToolStripMenuItem
                If Not SostituzioneUTAHToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessuna UTA installata per il servizio selezionato.", MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached at runtime to child items. Each item's
    ''' Tag must hold the UTA GUID as a String; an item without one leaves the entry without a
    ''' target.
    ''' </summary>
    Private Sub Cliccata_UTA_Da_Sostituire(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim seleziona As ToolStripMenuItem = sender
        Selezionato_Sostituzione_UTA(seleziona.Tag, seleziona.Text)

    End Sub

    Private Sub Selezionato_Sostituzione_UTA(guidUTA As String, nomeUTA As String)
        On Error Resume Next

        ' UTA entries reuse GUIDCentraleDaSostuire, the same field as generator entries; Tipo
        ' tells the two apart. There is no duplicate check here.
        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
        Sost.GUIDCentraleDaSostuire = guidUTA
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' Same pattern as the UTA menus. The parent click only warns when no hydronic distribution
    ''' exists for that service, and the children route to Cliccata_PC_Da_Sostituire.
    ''' </summary>
    Private Sub SostituzionePompeCircolazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SostituzionePompeCircolazioneCToolStripMenuItem.Click, SostituzionePompeCircolazioneHToolStripMenuItem.Click
        On Error Resume Next

        Select Case True
            Case sender Is SostituzionePompeCircolazioneCToolStripMenuItem
                If Not SostituzionePompeCircolazioneCToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessun impianto idronico presente per il servizio selezionato.", MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
                End If

            Case sender Is SostituzionePompeCircolazioneHToolStripMenuItem
                If Not SostituzionePompeCircolazioneHToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessun impianto idronico presente per il servizio selezionato.", MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
                End If

        End Select

    End Sub

    Private Sub Cliccata_PC_Da_Sostituire(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim seleziona As ToolStripMenuItem = sender
        ' The service is taken from the parent menu. A child under the H menu gives h = True; any
        ' other parent, i.e. the C menu, gives False.
        Selezionato_Sostituzione_Pompe(seleziona.Tag, seleziona.Text, seleziona.OwnerItem Is SostituzionePompeCircolazioneHToolStripMenuItem)

    End Sub

    ''' <summary>
    ''' datiSI.Item1 is the distribution GUID; Item2 and Item3 become the auxiliary operation value
    ''' and power. Example: a Tag of Tuple("abc", 2, 0.15) under the H menu gives
    ''' GUIDSI_H_DaSostituire = "abc", Ausiliari_Funzionamento = 2 and Ausiliari_Potenza = 0.15, and
    ''' leaves the C GUID unset.
    ''' </summary>
    Private Sub Selezionato_Sostituzione_Pompe(datiSI As Tuple(Of String, Integer, Double), nomeSI As String, h As Boolean)
        On Error Resume Next

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE

        ' The menu text is kept as the "before" description, so the list can show which circuit is
        ' being replaced.
        Sost.DescPrima = nomeSI

        If h Then
            Sost.GUIDSI_H_DaSostituire = datiSI.Item1
        Else
            Sost.GUIDSI_C_DaSostituire = datiSI.Item1
        End If

        Sost.Ausiliari_Funzionamento = datiSI.Item2
        Sost.Ausiliari_Potenza = datiSI.Item3

        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' Solar entries have no duplicate check. The last row is selected without raising pEsci,
    ''' unlike the generator, valve, UTA and pump paths.
    ''' </summary>
    Private Sub PannelloSolareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PannelloSolareToolStripMenuItem.Click
        On Error Resume Next

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' Mechanical ventilation is allowed once per scenario, and only when every room of the zones
    ''' in scope has natural ventilation.
    ''' </summary>
    Private Sub InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Click
        On Error Resume Next

        If Scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA) Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Dim Si_puo As Boolean = True

        Dim GUID_Zona As String = String.Empty


        ' One zone object is reused for every zone and reloaded by readFromDB for each matching
        ' zone, so collLocali always reflects the zone just read.
        Dim ZR As New clZonaRiscaldata_11300(prog, ClGlobal.folderTemp)

        For nz As Integer = 1 To prog.IstanzaProprieta.gb_numZone
            With prog.IstanzaProprieta.gb_Zone(nz)

                ' When the selected GUID is the building itself, every zone is in scope. Otherwise
                ' only zones whose GUIDUI_ZR matches the selected unit are in scope.
                If ClGlobal.edificio.GUID = pGUID_UI_o_EDIFICIO_o_EI OrElse .GUIDUI_ZR = pGUID_UI_o_EDIFICIO_o_EI Then

                    ' The first zone in scope supplies the GUIDZONA stored on the entry. Later
                    ' zones are only checked, not recorded.
                    If String.IsNullOrEmpty(GUID_Zona) Then GUID_Zona = .GUIDZona

                    ' If the building has no ventilation system, the scan stops with Si_puo still
                    ' True, so the installation is allowed without looking at any room.
                    If prog.EdificioNonDotatoDiImpianto_VENT_2013 Then Exit For

                    If Not Si_puo Then Exit For

                    ZR.readFromDB(Nothing, .id, True, False)

                    ' A single room whose ventilation is not natural is enough to refuse the
                    ' intervention.
                    For Each L As clLocale_11300 In ZR.collLocali
                        If Not L.collVentilazione_Servizi.Naturale Then
                            Si_puo = False
                            Exit For
                        End If
                    Next


                End If

            End With
        Next

        ZR = Nothing

        If Not Si_puo Then
            MsgBox("Intervento non permesso: è necessario che la ventilazione presente sia naturale.", MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
        Sost.GUIDZONA = GUID_Zona
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' BACS entries are limited to one per scenario and carry only their Tipo.
    ''' </summary>
    Private Sub BACSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BACSToolStripMenuItem.Click
        On Error Resume Next

        If Scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS) Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' No On Error Resume Next here, so an exception in the zone scan propagates to the caller. The
    ''' intervention needs at least one unheated zone with TipoZNR = 1; that check runs before the
    ''' duplicate check.
    ''' </summary>
    Private Sub SerraSolareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SerraSolareToolStripMenuItem.Click
        Dim zoneNonRisc As Boolean = False
        For nz As Integer = 1 To prog.IstanzaProprieta.gb_numZoneNon
            If prog.IstanzaProprieta.gb_ZoneNon(nz).TipoZNR = 1 Then
                zoneNonRisc = True
                Exit For
            End If
        Next
        If Not zoneNonRisc Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_non_so, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If


        If Scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI) Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' When details are turned on with nothing selected, the first row is selected and DoEvents
    ''' processes pending messages before the detail panel opens. On an empty list Items(0) raises,
    ''' and On Error Resume Next skips that step.
    ''' </summary>
    Private Sub btnDetails_Click(sender As Object, e As EventArgs) Handles btnDetails.Click
        On Error Resume Next

        If btnDetails.Checked And ListView1.SelectedItems.Count = 0 Then
            ListView1.Items(0).Selected = True
            Application.DoEvents()
        End If

        ' The detail panel mirrors the button state, and the columns are resized for the new
        ' width.
        SplitContainerMain.Panel2Collapsed = Not (btnDetails.Checked)

        SistemaLColonne()
    End Sub

    Private Sub btnOpzioni_Click(sender As Object, e As EventArgs) Handles btnOpzioni.Click
        Dim F As New frmConfronta_Opzioni
        F.ShowDialog()
    End Sub

    ''' <summary>
    ''' Changing the intervention code discards every entry. If entries exist, the user must
    ''' confirm. On No, the combo is set back to Scenario.TipoDiIntervento while Tag is "A", so the
    ''' SelectedIndexChanged raised by setCombo exits at once.
    ''' </summary>
    Private Sub cmbREN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbREN.SelectedIndexChanged
        On Error Resume Next

        If pEsci OrElse cmbREN.Tag = "A" Then Exit Sub

        If Scenario.Sostituzioni.Count > 0 Then

            If MsgBox(Global.Termolog.My.Resources.Resources.Attenzione_il_cambio_di_codice, MsgBoxStyle.Question + MsgBoxStyle.YesNo, Global.Termolog.My.Resources.Resources.Attenzione) = MsgBoxResult.No Then
                cmbREN.Tag = "A"
                setCombo(Scenario.TipoDiIntervento)
                cmbREN.Tag = ""
                Exit Sub
            End If

        End If

        ' The entries are cleared before the new type is stored, and the detail panel is
        ' collapsed. CaricaSostituzioniNelMenu runs last, after TipoDiIntervento already holds the
        ' new code.
        Scenario.Sostituzioni.Clear()

        Scenario.TipoDiIntervento = getCombo()
        SplitContainerMain.Panel2Collapsed = True
        Mostra()
        Aggiorna()

        CaricaSostituzioniNelMenu()

    End Sub

    ''' <summary>
    ''' Both option checkboxes only mark the control as modified; nothing is recalculated here.
    ''' </summary>
    Private Sub chkScenarioScelto192_IncludiAPE90_CheckedChanged(sender As Object, e As EventArgs) Handles chkScenarioScelto192_IncludiAPE90.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkRistrImportante90_CheckedChanged(sender As Object, e As EventArgs) Handles chkRistrImportante90.CheckedChanged
        pModificato = True
    End Sub

    ''' <summary>
    ''' Rebuilds the menu when the embedded intervention control reports a REN change, except while
    ''' pEsci is set.
    ''' </summary>
    Private Sub CtrConfrontaIntervento1_CambiatoTipoREN() Handles CtrConfrontaIntervento1.CambiatoTipoREN
        If pEsci Then Exit Sub

        CaricaSostituzioniNelMenu()
    End Sub

    ''' <summary>
    ''' Relamping is checked in order: lighting service active, a classification other than E_1_1,
    ''' E_1_2 or E_1_3 (the message names these residential), then no relamping already present.
    ''' </summary>
    Private Sub RelampingDelSistemaDiIlluminazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Click
        On Error Resume Next

        If prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
            MsgBox(Global.Termolog.My.Resources.Resources.Il_servizio_illuminazione_non_e_attivo, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        If prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1 Or prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_2 Or prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_3 Then
            MsgBox(Global.Termolog.My.Resources.Resources.La_destinazione_d_uso_prevalente_dell_edificio_e_residenziale, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        If Scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING) Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Dim Sost As New Sostituzione
        Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
        Scenario.Sostituzioni.Add(Sost)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' The parent item only warns when no zone children exist. The children route to
    ''' Cliccata_ZONA_Schedule, whose Tag must be the zone GUID.
    ''' </summary>
    Private Sub ProfiloDusoOrarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProfiloDusoOrarioToolStripMenuItem.Click
        On Error Resume Next

        If Not ProfiloDusoOrarioToolStripMenuItem.HasDropDownItems Then
            MsgBox("Nessuna zona presente.", MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
        End If

    End Sub

    Private Sub Cliccata_ZONA_Schedule(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim seleziona As ToolStripMenuItem = sender
        Selezionato_Zona_Schedule(seleziona.Tag)
    End Sub

    ''' <summary>
    ''' Clicking one zone adds a schedule entry for every zone in scope, and then selects the row of
    ''' the clicked zone. idx counts the entries added, and idx2 records where the clicked zone fell
    ''' among them.
    ''' </summary>
    Private Sub Selezionato_Zona_Schedule(guidZONA As String)
        On Error Resume Next

        Dim idx As Integer, idx2 As Integer

        ' Refuses the intervention if any scheduling entry already exists, regardless of the zone.
        If Scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING) Then
            MsgBox(Global.Termolog.My.Resources.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, Global.Termolog.My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        'Qua devo scegliere quali zone sono coivolte nell'intervento
        'Schedulings.xml deve esser aggiornato rispetto alle zone che coinvolgo nell'intervento
        'Fatto  in "clSchedulings.CreaFilePerConfronta" che crea lo schedulings.xml solo con le zone interessate

        clSchedulings.CreaFilePerConfronta(ClGlobal.folderTemp, Scenario.GUID)


        'determico le zone che hanbo gi una sostituzioni:
        Dim zoneSchedulingEsistenti As New List(Of String)

        ' Collects the zones that already have a scheduling entry, so they are skipped below.
        For Each sost As Sostituzione In Scenario.Sostituzioni
            If sost.Tipo <> Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING Then Continue For
            zoneSchedulingEsistenti.Add(sost.GUIDZONA)
        Next

        ' For the whole building, one entry is added per zone. For a unit, only zones whose
        ' GUIDUI_ZR equals the unit's GUID get one.
        If ClGlobal.edificio.GUID = pGUID_UI_o_EDIFICIO_o_EI Then
            For nz As Integer = 1 To prog.IstanzaProprieta.gb_numZone

                With prog.IstanzaProprieta.gb_Zone(nz)

                    If zoneSchedulingEsistenti.Contains(.GUIDZona) Then Continue For

                    Dim Sost As New Sostituzione
                    Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                    Sost.DescDopo = "Schedule: " & .Nome
                    Sost.GUIDZONA = .GUIDZona
                    Scenario.Sostituzioni.Add(Sost)

                    If .GUIDZona = guidZONA Then
                        idx2 = idx
                    End If

                    idx += 1
                End With


            Next

        Else
            Dim UI As UnitàImmobiliare = ClGlobal.edificio.GetUnitàImmobiliare(pGUID_UI_o_EDIFICIO_o_EI)

            For nz As Integer = 1 To prog.IstanzaProprieta.gb_numZone

                With prog.IstanzaProprieta.gb_Zone(nz)

                    If .GUIDUI_ZR <> UI.GUID Then Continue For

                    If zoneSchedulingEsistenti.Contains(.GUIDZona) Then Continue For


                    Dim Sost As New Sostituzione
                    Sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                    Sost.DescDopo = "Schedule: " & .Nome
                    Sost.GUIDZONA = .GUIDZona
                    Scenario.Sostituzioni.Add(Sost)

                    If .GUIDZona = guidZONA Then
                        idx2 = idx
                    End If

                    idx += 1
                End With

            Next


        End If

        Mostra()

        ' The new entries are the last idx rows, so the clicked one sits at Count - idx + idx2.
        ' Example: 5 existing rows plus 3 added gives Count 8; if the clicked zone was the second
        ' added, idx2 = 1 and row 8 - 3 + 1 = 6 is selected.
        ListView1.Items(ListView1.Items.Count - idx + idx2).Selected = True

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' Toggles the left panel each time; no other state changes.
    ''' </summary>
    Private Sub btnChiudiPannello_Click(sender As Object, e As EventArgs) Handles btnChiudiPannello.Click
        On Error Resume Next

        SplitContainerMain.Panel1Collapsed = Not (SplitContainerMain.Panel1Collapsed)
    End Sub

    ''' <summary>
    ''' Shows or hides the description box and swaps the label icon to match. DoEvents repaints the
    ''' change at once.
    ''' </summary>
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        txtDescrizioneSostituzione.Visible = Not txtDescrizioneSostituzione.Visible
        If txtDescrizioneSostituzione.Visible Then
            Label1.Image = Archivi.My.Resources.Resources.togli_16
        Else
            Label1.Image = Archivi.My.Resources.Resources.aggiungi_16
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sets the combo to the chosen REN type, then opens the menu entry matching the chosen
    ''' substitution through PerformClick. Each intervention therefore goes through the same checks
    ''' as a manual click. REN3 uses the heating (H) menus and REN4 the cooling (C) menus. REN3 with
    ''' films or shading, and any pair not listed, only changes the combo.
    ''' </summary>
    Private Sub ctrSelezione_ScenarioSelezionato(scenarioScelto As Archivi.Certificazione.Scenario.E_TIPO_REN, sostituzioneScelta As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES) Handles ctrSelezione.ScenarioSelezionato
        On Error Resume Next
        setCombo(scenarioScelto)
        Select Case scenarioScelto
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
                SostituzioneDiStrutturaToolStripMenuItem.PerformClick()
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
                Select Case sostituzioneScelta
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        SostituzioneDiFinestraToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                        PellicoleSolariToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                        SchermatureMobiliToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                        ChiusureOscurantiToolStripMenuItem.PerformClick()
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
                Select Case sostituzioneScelta
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        SostituzioneDiGeneratoreHToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        RegolatoreDiZonaToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        SostituzionePompeCircolazioneHToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        SostituzioneUTAHToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                        ContabilizzazioneToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE

                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
                Select Case sostituzioneScelta
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        SostituzioneDiGeneratoreCToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        SostituzionePompeCircolazioneCToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        SostituzioneUTACToolStripMenuItem.PerformClick()
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN5
                Select Case sostituzioneScelta
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                        RelampingDelSistemaDiIlluminazioneToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                        BACSToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                        ColonninaDiRicaricaToolStripMenuItem.PerformClick()
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
                PannelloSolareToolStripMenuItem.PerformClick()
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.DINAMICO
                ProfiloDusoOrarioToolStripMenuItem.PerformClick()
        End Select
    End Sub

End Class
