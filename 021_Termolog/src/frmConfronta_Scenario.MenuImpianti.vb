' Handlers for the comparison form's intervention menus, which add replacement entries
' (Sostituzione) to the current Scenario and react to changes of its REN type. Most add handlers
' follow one pattern. They forward pDaMappaInterattiva to CtrConfrontaIntervento1 and refuse a
' type already present through HaSostituzioneDi. They then build a Sostituzione of the matching
' type and, if opened from the interactive map with an empty list, write a descriptive
' Scenario.Note. Finally they append the entry, call Mostra, select the last ListView1 row and set
' AggiungiElemento. Parent menus that need a specific system only warn when their submenu is
' empty; the Cliccata_* methods read the clicked subitem's Tag and Text and pass them to the
' matching Selezionato_* method.
Partial Public Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm

#Region "Nuove Sostituzioni"

    ''' <summary>
    ''' Adds the single allowed E_VALVOLE entry. Under On Error Resume Next a failing statement is
    ''' skipped and execution goes on, so an error in Mostra or in the final row selection does not
    ''' stop AggiungiElemento from being set.
    ''' </summary>
    Private Sub RegolatoreDiZonaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegolatoreDiZonaToolStripMenuItem.Click
        On Error Resume Next
        ' The interactive-map flag is handed to the detail control only while it is showing an
        ' entry; with no entry shown the control is left untouched.
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        If Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim ss As New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE

        ' Each valve entry gets its own XML file name in the temp folder, built from a fresh GUID,
        ' so two valve entries created in one session never share a file name.
        ss.fileValvoleRegolazione = Archivi.Certificazione.clValvoleRegolazione.CreaNomeFileXML(Archivi.ClGlobal.folderTemp, System.Guid.NewGuid.ToString)

        ' The note is written only for the first entry added from the interactive map. Later
        ' entries leave the text chosen by the first one unchanged.
        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento di installazione di valvole di termoregolazione"
        End If

        Scenario.Sostituzioni.Add(ss)

        ' The selection below takes the last row of ListView1, so it relies on Mostra having
        ' rebuilt the list with the new entry appended at the end.
        Mostra()
        ' While pEsci is True, cmbREN_SelectedIndexChanged and
        ' CtrConfrontaIntervento1_CambiatoTipoREN return at once. Any of them fired by the
        ' selection change therefore neither clears the scenario nor reloads the menu.
        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        ' AggiungiElemento makes CtrConfrontaIntervento1_PerformOK click OK_Button twice instead
        ' of once.
        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Adds the single allowed E_CONTABILIZZAZIONE entry; unlike the valve entry, no temp file name
    ''' is assigned.
    ''' </summary>
    Private Sub ContabilizzazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContabilizzazioneToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        If Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim ss As New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE

        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento di installazione di un sistema di contabilizzazione del calore"
        End If
        Scenario.Sostituzioni.Add(ss)

        Mostra()
        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Shared by the cooling and heating UTA parent items. It only warns when the clicked item has
    ''' no subitems; entries are added by Cliccata_UTA_Da_Sostituire.
    ''' </summary>
    Private Sub SostituzioneUTAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SostituzioneUTACToolStripMenuItem.Click, SostituzioneUTAHToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        ' Select Case True runs the first Case whose expression is True, so the branch is picked
        ' by which menu item the sender is.
        Select Case True
            Case sender Is SostituzioneUTACToolStripMenuItem
                If Not SostituzioneUTACToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessuna UTA installata per il servizio selezionato.", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If

            Case sender Is SostituzioneUTAHToolStripMenuItem
                If Not SostituzioneUTAHToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessuna UTA installata per il servizio selezionato.", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Expects sender to be a ToolStripMenuItem whose Tag holds the GUID of the UTA and whose Text
    ''' holds its name.
    ''' </summary>
    Private Sub Cliccata_UTA_Da_Sostituire(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim p As ToolStripMenuItem = sender

        Selezionato_Sostituzione_UTA(p.Tag, p.Text)
    End Sub

    ''' <summary>
    ''' No HaSostituzioneDi check is made here, so one E_UTA entry can be added for each unit
    ''' picked. The unit is identified by the GUID stored in GUIDCentraleDaSostuire.
    ''' </summary>
    Private Sub Selezionato_Sostituzione_UTA(guidUTA As String, nomeUTA As String)
        On Error Resume Next

        Dim ss As New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
        ss.GUIDCentraleDaSostuire = guidUTA

        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento di sostituzione delle UTA"
        End If
        Scenario.Sostituzioni.Add(ss)

        Mostra()
        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Shared by the cooling and heating pump parent items; like the UTA handler it only warns when
    ''' there is no hydronic system to choose from.
    ''' </summary>
    Private Sub SostituzionePompeCircolazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SostituzionePompeCircolazioneHToolStripMenuItem.Click, SostituzionePompeCircolazioneCToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        Select Case True
            Case sender Is SostituzionePompeCircolazioneCToolStripMenuItem
                If Not SostituzionePompeCircolazioneCToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessun impianto idronico presente per il servizio selezionato.", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If

            Case sender Is SostituzionePompeCircolazioneHToolStripMenuItem
                If Not SostituzionePompeCircolazioneHToolStripMenuItem.HasDropDownItems Then
                    MsgBox("Nessun impianto idronico presente per il servizio selezionato.", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The item's Tag must be a Tuple(Of String, Integer, Double). h is True only when the item's
    ''' OwnerItem is the heating pump menu, so a subitem under
    ''' SostituzionePompeCircolazioneHToolStripMenuItem fills the heating GUID.
    ''' </summary>
    Private Sub Cliccata_PC_Da_Sostituire(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim p As ToolStripMenuItem = sender

        Selezionato_Sostituzione_Pompe(p.Tag, p.Text, p.OwnerItem Is SostituzionePompeCircolazioneHToolStripMenuItem)

    End Sub

    ''' <summary>
    ''' Item1 of datiSI is the GUID of the distribution system and goes to the heating or cooling
    ''' field depending on h. Item2 and Item3 are copied into the auxiliary operating and power
    ''' values. Repeated pump entries are not refused.
    ''' </summary>
    Private Sub Selezionato_Sostituzione_Pompe(datiSI As Tuple(Of String, Integer, Double), nomeSI As String, h As Boolean)
        On Error Resume Next

        Dim ss As New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
        ss.DescPrima = nomeSI
        If h Then
            ss.GUIDSI_H_DaSostituire = datiSI.Item1
            If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
                Scenario.Note = "Intervento di sostituzione delle pompe di distribuzione della climatizzazione invernale"
            End If
        Else
            ss.GUIDSI_C_DaSostituire = datiSI.Item1
            If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
                Scenario.Note = "Intervento di sostituzione delle pompe di distribuzione della climatizzazione estiva"
            End If
        End If
        ss.Ausiliari_Funzionamento = datiSI.Item2
        ss.Ausiliari_Potenza = datiSI.Item3

        Scenario.Sostituzioni.Add(ss)

        Mostra()
        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False

        AggiungiElemento = True
    End Sub


    ''' <summary>
    ''' Serves both the solar thermal and the photovoltaic item; the photovoltaic item passes foto =
    ''' True. The list's selection handler is invoked directly with a Nothing sender before the new
    ''' entry is built.
    ''' </summary>
    Private Sub PannelloSolareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PannelloSolareToolStripMenuItem.Click, PannelloFotovoltaicoToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        ListView1_SelectedIndexChanged(Nothing, EventArgs.Empty)


        CreaImpiantoSolare(sender Is PannelloFotovoltaicoToolStripMenuItem)
    End Sub

    Private Sub CreaImpiantoSolare(foto As Boolean)
        On Error Resume Next

        ' Only the photovoltaic case is gated. If AbilitatoSolare(True) fails, the entry is still
        ' created when ModuloAbilitato_MessaggioGOPRO returns True, and the method exits only when
        ' both checks fail.
        If foto AndAlso Not Strumenti.Abilitazione.AbilitatoSolare(True) Then
            If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Solare, False) Then
                Exit Sub
            End If
        End If

        ' No HaSostituzioneDi check applies, so several solar entries, thermal or photovoltaic,
        ' can coexist; SottoTipo tells them apart.
        Dim s As New TERMOLOG.Archivi.Certificazione.Sostituzione
        s.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
        If foto Then
            s.SottoTipo = Archivi.Certificazione.Sostituzione.E_SOTTOTIPO.SolareFoto
        Else
            s.SottoTipo = Archivi.Certificazione.Sostituzione.E_SOTTOTIPO.SolareTermo
        End If

        ' The note text depends on the subtype and, as elsewhere, is written only for the first
        ' entry added from the interactive map.
        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            If foto Then
                Scenario.Note = "Solare fotovoltaico connesso alla rete elettrica - Intervento trainato su edifici se eseguito congiuntamente ad almeno uno degli interventi di cui ai commi 1 o 4 dell'Art. 119 - Legge 77/2020. "
            Else
                Scenario.Note = "Collettori solari - Intervento trainante per installazione sulle parti comuni degli edifici (Art 119 comma 1b) - Legge 77/2020) o su edifici unifamiliari o unità immobiliari situate all’interno di edifici plurifamiliari che siano funzionalmente indipendenti e dispongano di uno o più accessi autonomi dall’esterno (Art 119 comma 3) - Legge 77/2020)"
            End If

        End If
        Scenario.Sostituzioni.Add(s)

        Mostra()

        ' Unlike the valve, accounting, UTA and pump methods, this selection is not wrapped in
        ' pEsci.
        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True
    End Sub


    ''' <summary>
    ''' Adds a single mechanical ventilation entry, allowed only when the ventilation already
    ''' present in the relevant zones is natural.
    ''' </summary>
    Private Sub InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        If Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Aperto stays True until a room with non-natural ventilation is found; guid collects the
        ' GUID of the first zone that matches.
        Dim Aperto As Boolean = True
        Dim guid As String = String.Empty
        ' One zone object is created and reused for every readFromDB call inside the loop.
        Dim z As New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
        ' Zones are 1-based up to gb_numZone. A zone matches when the whole building is selected,
        ' which makes every zone match, or when it belongs to the selected unit.
        For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            Dim ZT As Archivi.clProprietaProgetto.TIPO_ZONE = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
            If Archivi.ClGlobal.edificio.GUID = pGUID_UI_o_EDIFICIO_o_EI OrElse ZT.GUIDUI_ZR = pGUID_UI_o_EDIFICIO_o_EI Then
                If String.IsNullOrEmpty(guid) Then guid = ZT.GUIDZona
                ' When the project is flagged as having no ventilation system, the loop stops
                ' after recording the first matching zone and Aperto stays True, so the entry is
                ' allowed.
                If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then Exit For
                ' Example: zone A has only natural rooms and zone B has one mechanical room. B
                ' sets Aperto False, and the next matching zone reaches the Else branch and ends
                ' the loop.
                If Aperto Then
                    z.readFromDB(Nothing, ZT.id, True, False)
                    For Each l As Archivi.Edificio.clLocale_11300 In z.collLocali
                        If Not l.collVentilazione_Servizi.Naturale Then
                            Aperto = False
                            Exit For
                        End If
                    Next
                Else
                    Exit For
                End If
            End If
            ZT = Nothing
        Next
        z = Nothing


        ' Any room found with non-natural ventilation blocks the intervention.
        If Not Aperto Then
            MsgBox("Intervento non permesso: è necessario che la ventilazione presente sia naturale.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim ss As New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
        ' GUIDZONA is the first matching zone's GUID, or empty if no zone matched the selection.
        ss.GUIDZONA = guid

        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento di installazione di un sistema di Ventilazione Meccanica Controllata"
        End If
        Scenario.Sostituzioni.Add(ss)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Adds the single allowed E_BACS entry.
    ''' </summary>
    Private Sub BACSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BACSToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        If Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim ss As New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS

        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento di installazione di sistemi di building-automation nelle unità abitative congiuntamente o indipendentemente dagli interventi di sostituzione di impianti di climatizzazione invernale"
        End If
        Scenario.Sostituzioni.Add(ss)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' This handler has no On Error Resume Next, so an exception here reaches the caller instead of
    ''' being skipped.
    ''' </summary>
    Private Sub SerraSolareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SerraSolareToolStripMenuItem.Click
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        Dim Serra_Solare_Presente As Boolean = False
        Dim ss As Archivi.Certificazione.Sostituzione

        ' Requires at least one unheated zone whose TipoZNR equals 1; unheated zones are scanned
        ' 1-based up to gb_numZoneNon.
        For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            If Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR = 1 Then
                Serra_Solare_Presente = True
                Exit For
            End If
        Next

        If Not Serra_Solare_Presente Then
            MsgBox(My.Resources.Intervento_non_permesso_non_so, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' No Note is written for this type, even when opened from the interactive map.
        ss = New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
        Scenario.Sostituzioni.Add(ss)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' When details are turned on with nothing selected, the first row is selected. DoEvents lets
    ''' the selection events run before the panel opens; with an empty list the Items(0) error is
    ''' skipped.
    ''' </summary>
    Private Sub btnDetails_Click(sender As Object, e As EventArgs) Handles btnDetails.Click
        On Error Resume Next
        If btnDetails.Checked And ListView1.SelectedItems.Count = 0 Then
            ListView1.Items(0).Selected = True
            Application.DoEvents()
        End If

        ' The details panel is visible exactly when btnDetails is checked.
        SplitContainerMain.Panel2Collapsed = Not btnDetails.Checked

        SistemaLColonne()
    End Sub

    Private Sub btnOpzioni_Click(sender As Object, e As EventArgs) Handles btnOpzioni.Click
        ' Using disposes the options dialog once it closes; its result is not read.
        Using fp As New frmConfronta_Opzioni
            fp.ShowDialog()
        End Using
    End Sub

    Private Sub cmbREN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbREN.SelectedIndexChanged
        On Error Resume Next
        ' Tag = "A" marks a programmatic change. Restoring the old value through setCombo raises
        ' this event again, and the check makes that nested call return at once.
        If pEsci OrElse cmbREN.Tag = "A" Then Exit Sub

        ' With entries present, the user must confirm; answering No restores the combo to the
        ' scenario's current type and leaves the list unchanged.
        If Scenario.Sostituzioni.Count > 0 Then
            If MsgBox(My.Resources.Attenzione_il_cambio_di_codice, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                cmbREN.Tag = "A"
                setCombo(Scenario.TipoDiIntervento)
                cmbREN.Tag = ""
                Exit Sub
            End If
        End If

        ' Changing the REN type discards every existing entry, because the menu of allowed
        ' interventions is rebuilt for the new type.
        Scenario.Sostituzioni.Clear()

        ' getCombo's value is cast straight to E_TIPO_REN, so the combo's values must match that
        ' enumeration.
        Scenario.TipoDiIntervento = CType(getCombo(), Archivi.Certificazione.Scenario.E_TIPO_REN)

        ' The details panel is collapsed because no entry remains to show.
        SplitContainerMain.Panel2Collapsed = True
        Mostra()
        Aggiorna()

        CaricaSostituzioniNelMenu()
    End Sub

    Private Sub chkScenarioScelto192_IncludiAPE90_CheckedChanged(sender As Object, e As EventArgs) Handles chkScenarioScelto192_IncludiAPE90.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkRistrImportante90_CheckedChanged(sender As Object, e As EventArgs) Handles chkRistrImportante90.CheckedChanged
        pModificato = True
    End Sub

    ''' <summary>
    ''' Also rebuilds the intervention menu when the detail control reports a new REN type, unless a
    ''' guarded selection is in progress.
    ''' </summary>
    Private Sub CtrConfrontaIntervento1_CambiatoTipoREN() Handles CtrConfrontaIntervento1.CambiatoTipoREN
        If pEsci Then Exit Sub

        CaricaSostituzioniNelMenu()
    End Sub

    ''' <summary>
    ''' OK_Button is clicked twice when an entry was added in this session and once otherwise.
    ''' </summary>
    Private Sub CtrConfrontaIntervento1_PerformOK() Handles CtrConfrontaIntervento1.PerformOK
        If AggiungiElemento Then OK_Button.PerformClick()

        OK_Button.PerformClick()
    End Sub

#End Region


    ''' <summary>
    ''' Adds the single allowed RELAMPING entry after checking that lighting is active and that the
    ''' use is allowed.
    ''' </summary>
    Private Sub RelampingDelSistemaDiIlluminazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RelampingDelSistemaDiIlluminazioneToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
            MsgBox(My.Resources.Il_servizio_illuminazione_non_e_attivo, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim residenziale As Boolean
        ' Example: a building with three units and the building GUID selected takes the
        ' project-level residential flag. A single-unit building uses that unit whatever GUID is
        ' selected, and otherwise the unit is looked up by GUID.
        If (Archivi.ClGlobal.edificio.GUID = pGUID_UI_o_EDIFICIO_o_EI) AndAlso Archivi.ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
            residenziale = Archivi.ClGlobal.prog.E_Residenziale()
        Else
            Dim ui As Archivi.Edificio.UnitàImmobiliare
            If Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                ui = Archivi.ClGlobal.edificio.UnitàImmobiliari(0)
            Else
                ui = Archivi.ClGlobal.edificio.GetUnitàImmobiliare(pGUID_UI_o_EDIFICIO_o_EI)
            End If

            residenziale = ui.E_Residenziale(Archivi.ClGlobal.prog)
        End If

        ' A residential use blocks relamping only when the project is not SuperBonus; under
        ' SuperBonus the residential check is skipped.
        If Not Archivi.ClGlobal.prog.SuperBonus Then
            If residenziale Then
                MsgBox(My.Resources.La_destinazione_d_uso_prevalente_dell_edificio_e_residenziale, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
        End If

        If Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim ss As New TERMOLOG.Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING

        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento di relamping dell'impianto di illuminazione"
        End If
        Scenario.Sostituzioni.Add(ss)

        Mostra()

        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Only warns when there are no zones; scheduling entries are added through
    ''' Cliccata_ZONA_Schedule.
    ''' </summary>
    Private Sub ProfiloDusoOrarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProfiloDusoOrarioToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva

        If Not ProfiloDusoOrarioToolStripMenuItem.HasDropDownItems Then
            MsgBox("Nessuna zona presente.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The subitem's Tag carries the GUID of the zone that was clicked.
    ''' </summary>
    Private Sub Cliccata_ZONA_Schedule(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim p As ToolStripMenuItem = sender

        Selezionato_Zona_Schedule(p.Tag)
    End Sub

    ''' <summary>
    ''' One click adds a SCHEDULING entry for every zone in scope, not just the clicked one. It is
    ''' refused if any scheduling entry already exists.
    ''' </summary>
    Private Sub Selezionato_Zona_Schedule(guidZONA As String)
        On Error Resume Next
        If Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' The scheduling file for this scenario's GUID is created in the temp folder before the
        ' entries are added.
        Archivi.DIAGNOSI.clSchedulings.CreaFilePerConfronta(Archivi.ClGlobal.folderTemp, Scenario.GUID)

        Dim i As Integer
        Dim riga_selezionata As Integer

        ' Zones that already have a SCHEDULING entry are skipped by both loops below.
        Dim zonaGiàInScenario As New List(Of String)
        For Each s As Archivi.Certificazione.Sostituzione In Scenario.Sostituzioni
            If s.Tipo <> Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING Then Continue For
            zonaGiàInScenario.Add(s.GUIDZONA)
        Next

        Dim ss As Archivi.Certificazione.Sostituzione

        ' With the whole building selected every zone is added; otherwise only zones whose
        ' GUIDUI_ZR is the selected unit. i counts the added entries, and riga_selezionata stores
        ' the clicked zone's 0-based position among them.
        If Archivi.ClGlobal.edificio.GUID = pGUID_UI_o_EDIFICIO_o_EI Then
            For j As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                Dim ZT As Archivi.clProprietaProgetto.TIPO_ZONE = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(j)
                If zonaGiàInScenario.Contains(ZT.GUIDZona) Then Continue For

                ss = New Archivi.Certificazione.Sostituzione
                ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                ss.DescDopo = "Schedule: " & ZT.Nome
                ss.GUIDZONA = ZT.GUIDZona

                Scenario.Sostituzioni.Add(ss)

                If ZT.GUIDZona = guidZONA Then riga_selezionata = i

                i += 1
                ZT = Nothing
            Next
        Else
            Dim ui As Archivi.Edificio.UnitàImmobiliare = Archivi.ClGlobal.edificio.GetUnitàImmobiliare(pGUID_UI_o_EDIFICIO_o_EI)
            For j As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                Dim ZT As Archivi.clProprietaProgetto.TIPO_ZONE = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(j)
                If ZT.GUIDUI_ZR <> ui.GUID Then Continue For
                If zonaGiàInScenario.Contains(ZT.GUIDZona) Then Continue For

                ss = New Archivi.Certificazione.Sostituzione
                ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                ss.DescDopo = "Schedule: " & ZT.Nome
                ss.GUIDZONA = ZT.GUIDZona

                Scenario.Sostituzioni.Add(ss)

                If ZT.GUIDZona = guidZONA Then riga_selezionata = i

                i += 1
                ZT = Nothing
            Next

        End If

        Mostra()

        ' The i new rows are the last ones in the list. Example: 2 old rows and 3 new, clicked
        ' zone second (riga_selezionata = 1): 5 - 3 + 1 = 3, the second new row. If the clicked
        ' zone was not added, the first new row is selected.
        ListView1.Items(ListView1.Items.Count - i + riga_selezionata).Selected = True
        Application.DoEvents()

        ' Columns of the scheduling grid are arranged after DoEvents has let the selected entry
        ' load into the detail control.
        CtrConfrontaIntervento1.ctrScheduling1.sistemaColonne()

        AggiungiElemento = True
    End Sub

    Private Sub btnChiudiPannello_Click(sender As Object, e As EventArgs) Handles btnChiudiPannello.Click
        On Error Resume Next
        ' Each click toggles the left panel between collapsed and shown.
        SplitContainerMain.Panel1Collapsed = Not SplitContainerMain.Panel1Collapsed
    End Sub

End Class
