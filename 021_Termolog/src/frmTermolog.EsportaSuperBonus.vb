' Exports the open report into a new project file for the Progettista module or the Superbonus
' mode, and runs and prints the Superbonus calculations. Each export saves and compresses the
' current report and requires the file to exist on disk. It then either converts it with
' IO_Trasforma_Rel_Cer, or applies the selected Confronta scenario, saves a copy under a new path
' and reopens the original. The calculation and print routines temporarily overwrite
' progettoCorrente.Decreto (and sometimes Limiti or MotivoRilascio), run the calculation or print,
' and restore the saved values afterwards. All of them share progettoCorrente,
' Programma.PathRelXCorrente and the temporary folder, and most rely on On Error Resume Next, so a
' failing statement is skipped and the next one still runs.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports LOGICAL.Localization
Imports TERMOLOG.Archivi.Relazione


Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Variabili"

#End Region

#Region "Funzioni di apertura e salvataggio automatico"

    ''' <summary>
    ''' Switches the work to Superbonus mode and returns True once the switch or conversion has been
    ''' started. If the project is already in Superbonus mode, it only informs the user and returns
    ''' False. A certificate-only project is switched in place without creating a file. Any other
    ''' report is saved first and then converted into a .CerX file next to it.
    ''' </summary>
    Private Function IO_EsportaPerSuperBonus() As Boolean

        On Error Resume Next

        If progettoCorrente.SuperBonus Then

            MsgBox("Sei già nella modalità Superbonus. Puoi proseguire il tuo lavoro su questo file.", MsgBoxStyle.Information, "TERMOLOG")

            Return False

        End If

        ' A False from the Superbonus enablement check ends the switch before anything is changed.
        If Not AbilitazioneCache.Cache.SuperbonusAbilitato_MessaggioGOPRO() Then Return False


        ' A certificate-only project needs no new file: the flag is set, ControllaSuperBonus
        ' adjusts the form and every view is refreshed from progettoCorrente.
        If progettoCorrente.SoloCERTIFICAZIONE Then

            progettoCorrente.SuperBonus = True

            ControllaSuperBonus()

            Relazione_aggiornaTuttoCon_ProgettoCorrente()

            Return True

        End If


        ' Saving comes first so that the existence check below sees the report as it is now; a
        ' failed save stops the switch.
        If Not IO_SalvaEComprimi_Relazione(False) Then Return False

        If Not File.Exists(Programma.PathRelXCorrente) Then

            MsgBox("E' necessario salvare la relazione per creare un progetto per il modulo 'Superbonus'", MsgBoxStyle.Information, "TERMOLOG")

            Return False

        End If

        ' The target name comes from the current report path via CambiaEstensione, with the .CerX
        ' extension and an empty suffix.
        Dim NewFile As String = CambiaEstensione(Programma.PathRelXCorrente, ".CerX", "")
        ' The third argument is True, as on the Superbonus export path and unlike the plain
        ' Progettista path, so the converted file is meant for Superbonus.
        IO_Trasforma_Rel_Cer(NewFile, True, True, True)

        Return True

    End Function

    ''' <summary>
    ''' Chooses the Superbonus or the plain Progettista export, always as an intervention and with
    ''' the default target name. It returns the new file name, or an empty string when the chosen
    ''' export refuses.
    ''' </summary>
    Public Function IO_EsportaInterventoPerProgetto(ByVal superbonus As Boolean, Optional ByVal avviaModulo As Boolean = True) As String

        On Error Resume Next

        Dim nomeNewFile As String

        If superbonus Then
            nomeNewFile = IO_EsportaCerPerProgettoSuperBonus(True, , avviaModulo)
        Else
            nomeNewFile = IO_EsportaCerPerProgetto(True, , avviaModulo)
        End If

        Return nomeNewFile

    End Function

    ''' <summary>
    ''' Default target for every export in this file: the current report path passed to
    ''' CambiaEstensione with ".RelX" and the suffix "_POST_Intervento".
    ''' </summary>
    Public Function IO_GetNomeProgettoSuperbonus() As String

        On Error Resume Next

        Return CambiaEstensione(Programma.PathRelXCorrente, ".RelX", "_POST_Intervento")


    End Function

    ''' <summary>
    ''' With intervento True, it applies the selected Confronta scenario and updates Bpicco of the
    ''' adjoining zones. It then clears both the certificate-only and Superbonus flags and saves a
    ''' copy under nomeFile. Finally it optionally launches Progettista and reopens the original
    ''' report, restoring the Confronta tab if it was active. With intervento False, it converts the
    ''' report through IO_Trasforma_Rel_Cer instead. It returns the target name, or an empty string
    ''' when a check fails.
    ''' </summary>
    Public Function IO_EsportaCerPerProgetto(ByVal intervento As Boolean, Optional ByVal nomeFile As String = "", Optional ByVal avviaModulo As Boolean = True) As String

        On Error Resume Next

        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Progettista) Then Return String.Empty

        ' The save result is not tested here; the existence check below is what gates the export.
        IO_SalvaEComprimi_Relazione(False)

        If Not File.Exists(Programma.PathRelXCorrente) Then

            MsgBox("E' necessario salvare la relazione per creare un progetto per il modulo 'Progettista'", MsgBoxStyle.Information, "TERMOLOG")

            Return String.Empty

        End If

        ' An empty or Nothing nomeFile falls back to the "_POST_Intervento" name.
        If String.IsNullOrEmpty(nomeFile) Then nomeFile = IO_GetNomeProgettoSuperbonus()


        If intervento Then

            ' If the selected scenario cannot be applied, the export stops before any data or path
            ' is changed.
            If Not ctrConfronta1.ApplicaScenarioSelezionatoPerProgetto Then Return String.Empty
            ' The scenario is kept so it can be selected again after the original report is
            ' reopened at the end.
            Dim ScenarioDestinato As Certificazione.Scenario = ctrConfronta1.ScenarioSelezionato

            ' The original path is kept because PathRelXCorrente is overwritten with nomeFile
            ' before saving, and homeApriFile needs the old value to return to it.
            Dim PathCorrente As String = Programma.PathRelXCorrente

            'prima di salvare, Ricalcola_Bpicco negli edifici confinanti

            Dim COLL As New Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)

            ' Only zones of adjoining buildings are loaded, from the report database in the
            ' temporary folder.
            COLL.RetrieveFromDB_SoloEdificiConfinanti(Nothing)

            For Each ZC As Archivi.Edificio.clZonaConfinante In COLL

                ' Bpicco is recomputed from each zone's own occupancy, same-building flag, Uim,
                ' Uem and Pindex. It is written back to the same database before IO_Salva, so the
                ' exported copy carries the updated values.
                Dim Bpicco As Double = Archivi.Edificio.clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(False, progettoCorrente, ZC.bool_OccupazioneContinua, ZC.bool_StessoFabbricato, ZC.Uim, ZC.Uem, ZC.Pindex)

                ZC.B_picco = Bpicco
                ZC.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))

            Next

            COLL = Nothing

            ' The exported copy becomes a full project: neither certificate-only nor Superbonus.
            ' The Superbonus variant differs here by setting SuperBonus to True.
            progettoCorrente.SoloCERTIFICAZIONE = False

            progettoCorrente.SuperBonus = False

            ' Winter and summer project calculations are turned on exactly where the project
            ' allows them.
            progettoCorrente.EseguiCalcoloProgetto_Invernale = progettoCorrente.Permetto_CalcoloProgetto_Invernale
            progettoCorrente.EseguiCalcoloProgetto_Estivo = progettoCorrente.Permetto_CalcoloProgetto_Estivo

            progettoCorrente.Salva()

            ' The project is saved and the views are refreshed before the file save, so the saved
            ' copy reflects these flags.
            Relazione_aggiornaTuttoCon_ProgettoCorrente(False)

            'deve aggiornare la tabella anche se quella corrente è la custom

            CtrDispersioni1.TabellaDispersioni_Aggiorna()

            ' The motoreh data is saved to its own file only when it exists.
            If ClGlobal.motoreh IsNot Nothing Then ClGlobal.motoreh.Salva(ClGlobal.File_MotoreH)

            ' With ApeSmart active, a file containing "0" is written into the temporary folder
            ' before the save below.
            If ApeSmart Then

                Dim pathapesmart As String = Path.Combine(FolderTemp, "apesmart.txt")

                File.WriteAllText(pathapesmart, "0")

            End If

            ' From here until homeApriFile, the form's current path points at the new file, so
            ' IO_Salva runs against nomeFile.
            Programma.PathRelXCorrente = nomeFile

            IO_Salva()

            If avviaModulo Then

                ' Progettista is started on the new file only when the caller asks for it.
                Strumenti.Moduli.ModuloAvvia(Strumenti.Moduli.Modulo.Progettista, nomeFile)

            End If

            ' Read before reopening, because the Confronta view is rebuilt afterwards only if it
            ' was the active tab.
            Dim ERes As Boolean = (TABAttuale Is newTABConfronta)

            ' Returns the form to the original report after the export.
            homeApriFile(PathCorrente)

            If ERes Then

                ' The rebuilt Confronta control is marked as calculated, its tab is raised from
                ' code, and the ribbon bar is widened to 600 and relaid. The scenario chosen
                ' before the export is selected again.
                Controlli_Istanzia_CONFRONTA()

                ctrConfronta1.Calcolato = True
                newTABConfronta.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                RibbonBarConfronta_Calcolo.Width = 600
                RibbonBarConfronta_Calcolo.Update()
                RibbonBarConfronta_Calcolo.RecalcLayout()
                ctrConfronta1.ScenarioSelezionato = ScenarioDestinato

                ctrConfronta1.Dock = DockStyle.Fill

            End If

        Else

            IO_Trasforma_Rel_Cer(nomeFile, True, False, avviaModulo)

        End If

        ' Returned in both branches; the conversion branch does not check whether
        ' IO_Trasforma_Rel_Cer succeeded.
        Return nomeFile


    End Function

    ''' <summary>
    ''' Follows the same steps as IO_EsportaCerPerProgetto, with four differences. It checks
    ''' Superbonus enablement instead of the Progettista module and sets SuperBonus to True in the
    ''' copy. It reminds the user to calculate the scenario, and it converts with the third argument
    ''' True when intervento is False.
    ''' </summary>
    Public Function IO_EsportaCerPerProgettoSuperBonus(ByVal intervento As Boolean, Optional ByVal nomeFile As String = "", Optional ByVal avviaModulo As Boolean = True) As String

        On Error Resume Next

        If Not AbilitazioneCache.Cache.SuperbonusAbilitato_MessaggioGOPRO() Then Return String.Empty

        IO_SalvaEComprimi_Relazione(False)

        If Not File.Exists(Programma.PathRelXCorrente) Then

            MsgBox("E' necessario salvare la relazione per creare un progetto per il modulo 'Progettista'", MsgBoxStyle.Information, "TERMOLOG")

            Return String.Empty

        End If

        If String.IsNullOrEmpty(nomeFile) Then nomeFile = IO_GetNomeProgettoSuperbonus()


        If intervento Then

            ' A failed scenario application returns an empty string before any state is touched.
            If Not ctrConfronta1.ApplicaScenarioSelezionatoPerProgetto Then Return String.Empty
            Dim ScenarioDestinato As Certificazione.Scenario = ctrConfronta1.ScenarioSelezionato

            Dim PathCorrente As String = Programma.PathRelXCorrente

            'prima di salvare, Ricalcola_Bpicco negli edifici confinanti

            Dim COLL As New Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)

            ' As in the Progettista export, Bpicco of each adjoining zone is refreshed in the
            ' temporary database before saving.
            COLL.RetrieveFromDB_SoloEdificiConfinanti(Nothing)

            For Each ZC As Archivi.Edificio.clZonaConfinante In COLL

                Dim Bpicco As Double = Archivi.Edificio.clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(False, progettoCorrente, ZC.bool_OccupazioneContinua, ZC.bool_StessoFabbricato, ZC.Uim, ZC.Uem, ZC.Pindex)

                ZC.B_picco = Bpicco
                ZC.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))

            Next

            COLL = Nothing

            progettoCorrente.SoloCERTIFICAZIONE = False

            ' Unlike the Progettista export, the copy keeps Superbonus mode on.
            progettoCorrente.SuperBonus = True

            progettoCorrente.EseguiCalcoloProgetto_Invernale = progettoCorrente.Permetto_CalcoloProgetto_Invernale
            progettoCorrente.EseguiCalcoloProgetto_Estivo = progettoCorrente.Permetto_CalcoloProgetto_Estivo
            progettoCorrente.Salva()

            Relazione_aggiornaTuttoCon_ProgettoCorrente(False)

            'deve aggiornare la tabella anche se quella corrente è la custom
            CtrDispersioni1.TabellaDispersioni_Aggiorna()

            If ClGlobal.motoreh IsNot Nothing Then ClGlobal.motoreh.Salva(ClGlobal.File_MotoreH)

            If ApeSmart Then

                Dim pathapesmart As String = Path.Combine(FolderTemp, "apesmart.txt")

                File.WriteAllText(pathapesmart, "0")

            End If

            ' PathRelXCorrente points at the new file only until homeApriFile restores the
            ' original.
            Programma.PathRelXCorrente = nomeFile

            IO_Salva()

            If avviaModulo Then

                Strumenti.Moduli.ModuloAvvia(Strumenti.Moduli.Modulo.Progettista, nomeFile)

            End If

            ' Captured before reopening, since reopening the original report rebuilds the form.
            Dim ERes As Boolean = (TABAttuale Is newTABConfronta)

            homeApriFile(PathCorrente)

            If ERes Then

                Controlli_Istanzia_CONFRONTA()

                ctrConfronta1.Calcolato = True
                newTABConfronta.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                RibbonBarConfronta_Calcolo.Width = 600
                RibbonBarConfronta_Calcolo.Update()
                RibbonBarConfronta_Calcolo.RecalcLayout()
                ctrConfronta1.ScenarioSelezionato = ScenarioDestinato

                ' Shown only when the Confronta tab was active; it reminds the user that the
                ' intervention scenario must be calculated to get every result.
                MsgBox("Quando hai terminato il tuo progetto ricordati di calcolare lo scenario di intervento per ottenere tutti i risultati", MsgBoxStyle.Information, My.Resources.Attenzione)

                ctrConfronta1.Dock = DockStyle.Fill

            End If

        Else

            ' Conversion with the third argument True, the Superbonus form of the call.
            IO_Trasforma_Rel_Cer(nomeFile, True, True, avviaModulo)

        End If

        Return nomeFile

    End Function

    ''' <summary>
    ''' Exports the scenario selected in the given diagnosis form, with the default target name.
    ''' </summary>
    Public Function IO_EsportaInterventoPerDiagnosi(ByRef formDiagnosi As frmDiagnosi, Optional ByVal avviaModulo As Boolean = True) As String

        On Error Resume Next

        Return IO_EsportaCerPerProgettoDiagnosi(formDiagnosi, , avviaModulo)


    End Function

    ''' <summary>
    ''' Mirrors the Progettista intervention export, but takes the scenario from the diagnosis
    ''' form's own Confronta control. It leaves the project flags and progettoCorrente.Salva
    ''' untouched. The diagnosis form is hidden while the export runs and shown again at the end
    ''' with the reloaded folder, project and building.
    ''' </summary>
    Public Function IO_EsportaCerPerProgettoDiagnosi(ByRef formDiagnosi As frmDiagnosi, Optional ByVal nomeFile As String = "", Optional ByVal avviaModulo As Boolean = True) As String

        On Error Resume Next

        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Progettista) Then Return String.Empty

        formDiagnosi.Hide()

        IO_SalvaEComprimi_Relazione(False)

        If Not File.Exists(Programma.PathRelXCorrente) Then

            MsgBox("E' necessario salvare la relazione per creare un progetto per il modulo 'Progettista'", MsgBoxStyle.Information, "TERMOLOG")

            Return String.Empty

        End If

        ' An empty nomeFile falls back to the "_POST_Intervento" name.
        If String.IsNullOrEmpty(nomeFile) Then nomeFile = IO_GetNomeProgettoSuperbonus()

        If Not formDiagnosi.CtrConfronta1.ApplicaScenarioSelezionatoPerProgetto Then Return String.Empty
        ' The scenario is read only after it has been applied successfully.
        Dim ScenarioDestinato As Certificazione.Scenario = formDiagnosi.CtrConfronta1.ScenarioSelezionato

        ' Kept so the original report can be reopened after the save repoints PathRelXCorrente.
        Dim PathCorrente As String = Programma.PathRelXCorrente

        'prima di salvare, Ricalcola_Bpicco negli edifici confinanti

        Dim COLL As New Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)

        ' Bpicco of each adjoining zone is recomputed and written to the temporary database before
        ' the copy is saved.
        COLL.RetrieveFromDB_SoloEdificiConfinanti(Nothing)

        For Each ZC As Archivi.Edificio.clZonaConfinante In COLL

            Dim Bpicco As Double = Archivi.Edificio.clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(False, progettoCorrente, ZC.bool_OccupazioneContinua, ZC.bool_StessoFabbricato, ZC.Uim, ZC.Uem, ZC.Pindex)

            ZC.B_picco = Bpicco
            ZC.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))

        Next

        COLL = Nothing

        'deve aggiornare la tabella anche se quella corrente è la custom
        CtrDispersioni1.TabellaDispersioni_Aggiorna()

        If ClGlobal.motoreh IsNot Nothing Then ClGlobal.motoreh.Salva(ClGlobal.File_MotoreH)

        If ApeSmart Then

            Dim pathapesmart As String = Path.Combine(FolderTemp, "apesmart.txt")

            File.WriteAllText(pathapesmart, "0")

        End If

        ' The save below targets nomeFile; the original path is restored through homeApriFile.
        Programma.PathRelXCorrente = nomeFile

        IO_Salva()

        If avviaModulo Then

            Strumenti.Moduli.ModuloAvvia(Strumenti.Moduli.Modulo.Progettista, nomeFile)

        End If

        homeApriFile(PathCorrente)

        ' After the original report is reopened, the diagnosis form receives the folder, project
        ' and building as they stand now, so it works on the reopened report.
        formDiagnosi.pFolderTemp = FolderTemp
        formDiagnosi.ProgettoCorrente = progettoCorrente
        formDiagnosi.pEdificio = ClGlobal.edificio

        formDiagnosi.Show()

        Return nomeFile

    End Function

#End Region


#Region "SuperBonus"

    ''' <summary>
    ''' Runs the full results calculation for the Superbonus APE. It first requires enablement, a
    ''' heating system and at least one unit taking part in Superbonus. A centralised heating
    ''' service on a single unit is switched to autonomous first, and so is a centralised hot-water
    ''' service if the building has one. Decreto and Limiti are swapped for the calculation and
    ''' restored after it.
    ''' </summary>
    Private Sub SuperBonus_CalcolaSF()

        On Error Resume Next

        If Not AbilitazioneCache.Cache.SuperbonusAbilitato_MessaggioGOPRO() Then Return


        If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then

            MsgBox("L´accesso al Superbonus 110% è previsto solamente per edifici dotati di impianto termico", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If

        ' With no participating unit, the calculation stops and the user is told to enable the
        ' option in the Zone menu.
        If pEdificio.UnitàImmobiliariSuperbonus.Count = 0 Then

            MsgBox("Nel menu Zone è stato indicato che nessuna unità partecipa al SuperBonus. Attiva l´opzione per poter calcolare l´APE convenevlarix.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If

        ' Only the single-unit case with centralised heating is changed; several units keep the
        ' centralised setting.
        If pEdificio().CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then

            MsgBox("Il servizio di riscaldamento è indicato come centralizzato ma stai calcolando la prestazione di una singola unità immobiliare. Imposto l´impianto come auotonomo e procedo con il calcolo", MsgBoxStyle.Information, My.Resources.Attenzione)

            pEdificio().CENTRALIZZATO_Riscaldamento = False

            ' Hot water is touched only when the building has a hot-water system and that service
            ' is centralised.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then

                If pEdificio().CENTRALIZZATO_ACS Then

                    pEdificio().CENTRALIZZATO_ACS = False

                End If

            End If

            ' The views are refreshed so the calculation below sees the autonomous settings.
            Relazione_aggiornaTuttoCon_ProgettoCorrente(True)
        End If


        ' The decree is saved so it can be put back after the calculation.
        Dim Decreto_salvato As Integer = progettoCorrente.Decreto

        'tricchetto per calcolare col superbonus

        progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX

        progettoCorrente.DecretoUltimoCalcolo = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX

        Dim limiti_salvati As String = progettoCorrente.Limiti
        ' Limiti is set to the first default limit set for the decree just assigned, and the
        ' previous value is restored after the calculation.
        progettoCorrente.Limiti = LimitiENormative.NomeLimitiDefaultRispettoDecreto(progettoCorrente.Decreto)(0)

        SpegniPagine()

        Controlli_Istanzia_RISULTATI()

        CtrHOME_Risultati1.Visible = True
        CtrHOME_Risultati1.BringToFront()

        ' DoEvents lets the results page show before the long calculation starts.
        Application.DoEvents()

        CtrHOME_Risultati_CalcoloTutto(True)

        ' Decreto and Limiti are restored; DecretoUltimoCalcolo stays at
        ' Legge90_NORMATIVA_NAEVLARIX, recording which decree this calculation used.
        progettoCorrente.Decreto = Decreto_salvato
        progettoCorrente.Limiti = limiti_salvati


    End Sub

    ''' <summary>
    ''' Runs the Superbonus results calculation under the decree chosen for the project's
    ''' municipality and DIA date. usaAnagraficheFakeCENED is set only for the duration of the
    ''' calculation. Afterwards Decreto is restored and DecretoUltimoCalcolo is set to
    ''' Legge90_NORMATIVA_NAEVLARIX.
    ''' </summary>
    Private Sub SuperBonus_CalcolaRegionale()

        On Error Resume Next


        Dim Decreto_salvato As Integer = progettoCorrente.Decreto

        'tricchetto per calcolare col superbonus

        progettoCorrente.Decreto = clProgetto.DecretoRispettoComune(controlloStringaDaRegistrare(progettoCorrente.Comune), progettoCorrente.DataDIA)

        SpegniPagine()

        Controlli_Istanzia_RISULTATI()

        CtrHOME_Risultati1.Visible = True
        CtrHOME_Risultati1.BringToFront()

        Application.DoEvents()

        usaAnagraficheFakeCENED = True

        CtrHOME_Risultati_CalcoloTutto(calcoloPerSuperBonus:=True)

        ' Because of On Error Resume Next, the flag is reset and the decree restored even if the
        ' calculation raises.
        usaAnagraficheFakeCENED = False

        progettoCorrente.Decreto = Decreto_salvato
        progettoCorrente.DecretoUltimoCalcolo = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX


    End Sub


    ''' <summary>
    ''' Calculates the intervention scenarios in Confronta under the Superbonus decree: every
    ''' scenario when tutto is True, otherwise only the selected one (falling back to the first). It
    ''' rejects scenarios that do not target the whole building and buildings without heating. It
    ''' saves the scenarios and, where the regional calculation is not allowed, refreshes the checks
    ''' and the results grid.
    ''' </summary>
    Public Sub SuperBonus_CalcolaIN(ByVal tutto As Boolean)

        On Error Resume Next
        If Not tutto Then

            ' With no selection, the first scenario is selected automatically; only when that also
            ' fails is the user asked to choose.
            If Not Me.ctrConfronta1.HoScenarioSelezionato Then

                If Not Me.ctrConfronta1.Scenari_selezionaIlPrimo Then

                    MsgBox("Devi selezionare lo scenario di intervento che vuoi calcolare", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub

                End If

            End If

        End If

        ' The check also applies when tutto is True: the selected scenario's GUID must equal the
        ' building's GUID.
        If Me.ctrConfronta1.GUID_Selezionata <> pEdificio.GUID Then

            MsgBox("Il calcolo del SuperBonus viene svolto solo su interventi eseguiti sull'intero edificio", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If

        If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then

            MsgBox("L´accesso al Superbonus 110% è previsto solamente per edifici dotati di impianto termico", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If


        Dim Decreto_salvato As Integer = progettoCorrente.Decreto

        'tricchetto per calcolare col superbonus

        progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX

        If tutto Then

            Me.ctrConfronta1.Calcola_Tutto()

        Else

            Me.ctrConfronta1.Calcola(ctrTabConfronta.E_COSA_CALCOLO.Scenario_selezionato)

        End If

        ' Controls are reloaded while the Superbonus decree is still set, then the saved decree is
        ' restored before the scenarios are saved.
        Me.ctrConfronta1.forzaRicaricamentoControlli()

        progettoCorrente.Decreto = Decreto_salvato

        Me.ctrConfronta1.Scenari_Salva(True)

        'se non è emilia rimette a posto la forma

        If Not progettoCorrente.Permetto_CalcoloRegionale Then

            'passa da estivo a homo
            If newTabVerifiche.Visible Then

                Controlli_Istanzia_VERIFICHE()

            End If

            'aggiunto 18-11-2021
            CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo)

            ' On projects without the regional calculation, the stored certificates are recovered
            ' and the grid shows the results of the scenario identified by
            ' SuperBonus_GUID_Scenario.
            Recupero_CertificazioniCalcolate_2013(False)

            GridCalcolo_Mostra_Risultati_2013_Legge90(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, "", 0, progettoCorrente.SuperBonus_GUID_Scenario, True)

        End If


    End Sub

    ''' <summary>
    ''' Prints the building certificate and copies the generated document to the APE convenevlarix
    ''' name in the temporary folder. In Superbonus Progettista mode, it also copies it to
    ''' "Superbonus_APE_Post" with the document extension and prints the intervention and the ENEA
    ''' portal sheet. Whichever copy is the last target is loaded into the print page.
    ''' </summary>
    Private Sub SuperBonus_StampaAPESF()

        On Error Resume Next

        Stampa_ACE_Legge90(E_COSA_STAMPO.CERTIFICAZIONE, pEdificio.GUID, "", False, False)

        Dim PathAPE_SF As String = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_ACE_OUTPUT(E_COSA_STAMPO.CERTIFICAZIONE, pEdificio.GUID))
        Dim PathAPE_CONV As String = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_APECONVENEVLARIX(E_COSA_STAMPO.CERTIFICAZIONE, pEdificio.GUID))

        ' The two-argument File.Copy does not overwrite, so an existing target is deleted first.
        If File.Exists(PathAPE_CONV) Then

            File.Delete(PathAPE_CONV)

        End If

        If File.Exists(PathAPE_SF) Then

            File.Copy(PathAPE_SF, PathAPE_CONV)

        End If

        ' Here PathAPE_CONV is repointed, so the preview at the end shows the "_Post" copy instead
        ' of the convenevlarix one.
        If ClGlobal.prog.SuperBonusProgettista Then

            PathAPE_CONV = Path.Combine(ClGlobal.folderTemp, "Superbonus_APE_Post" & GestoreTxtControl.puntoESTENSIONE_DOC)

            If File.Exists(PathAPE_CONV) Then

                File.Delete(PathAPE_CONV)

            End If

            If File.Exists(PathAPE_SF) Then

                File.Copy(PathAPE_SF, PathAPE_CONV)

            End If

            Stampa_InterventoSuperBonus(True)

            With New clStampaAsseverazione

                .StampaPortaleEneaSDF()

            End With


        End If


        ' The document is loaded, the document list is reloaded from the temporary folder, and the
        ' document is selected by its file name.
        If File.Exists(PathAPE_CONV) Then

            ctrHOME_Stampa1.CaricaDocumento(PathAPE_CONV)
            ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp)
            ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(PathAPE_CONV))

        End If

    End Sub

    ''' <summary>
    ''' Shows the final APE. In Progettista mode, it reprints through SuperBonus_StampaAPESF.
    ''' Otherwise it only displays an existing SuperBonus_APE.doc, or asks for the intervention to
    ''' be calculated again.
    ''' </summary>
    Private Sub SuperBonus_StampaAPEIN()

        On Error Resume Next

        If ClGlobal.prog.SuperBonusProgettista Then

            SuperBonus_StampaAPESF()
            Exit Sub

        End If

        Dim Path_apeIN As String = Path.Combine(ClGlobal.folderTemp, "SuperBonus_APE.doc")

        If File.Exists(Path_apeIN) Then

            ' se ho gia calcolato l'APE finale

            ctrHOME_Stampa1.CaricaDocumento(Path_apeIN)
            ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp)
            ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(Path_apeIN))

        Else

            Dim msg As String = "Il documento richiesto non è presente." & ControlliStringhe.HTML_BreakLine
            msg &= "Riesegui il calcolo dell´intervento prima di richiedere la stampa dell´APE convenevlarix."

            ' The message box offers only an OK button.
            Using f As New RensaTra.Controlli.LogicalMsgBox(msg)
                f.SoloOk()
                f.ShowDialog(Me)
            End Using


        End If

    End Sub

    ''' <summary>
    ''' Shows the post-intervention AQE if it exists, after SuperBonus_CheckAQE confirms;
    ''' Progettista mode regenerates it through SuperBonus_StampaAQESF instead. A missing document
    ''' produces a message asking for a recalculation, or for printing from the opened advanced
    ''' project before saving.
    ''' </summary>
    Private Sub SuperBonus_StampaAQE()

        On Error Resume Next


        If ClGlobal.prog.SuperBonusProgettista Then

            SuperBonus_StampaAQESF()
            Exit Sub

        End If


        Dim pathAQE As String = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_AQE_POST(E_COSA_STAMPO.CERTIFICAZIONE, pEdificio.GUID()))

        If File.Exists(pathAQE) Then


            ' If the user does not confirm, nothing is shown.
            If Not SuperBonus_CheckAQE() Then Exit Sub


            ctrHOME_Stampa1.CaricaDocumento(pathAQE)
            ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp)
            ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(pathAQE))

            Exit Sub

        End If


        Dim msg As String = "Il documento richiesto non è presente." & vbCrLf
        msg &= HTML_BreakLine
        msg &= "Riesegui il calcolo dell´intervento prima di richiedere la stampa dell´AQE." & vbCrLf & vbCrLf
        msg &= HTML_BreakLine & HTML_BreakLine
        msg &= "Se si tratta di un intervento di progetto avanzato apri il file selezionato e stampa l'AQE prima di salvarlo."

        Using f As New RensaTra.Controlli.LogicalMsgBox(msg)

            f.SoloOk()

            f.ShowDialog(Me)

        End Using


    End Sub

    ''' <summary>
    ''' Regenerates the AQE under the Superbonus decree with the release reason set to Altro, then
    ''' restores both values. The Legge90 output is copied to the post-intervention name, and that
    ''' copy is shown.
    ''' </summary>
    Private Sub SuperBonus_StampaAQESF()

        On Error Resume Next

        If Not Abilitazione.AbilitatoSuperBonus(True) Then Exit Sub

        If Not SuperBonus_CheckAQE() Then Exit Sub

        Dim Decreto_salvato As Integer = progettoCorrente.Decreto

        progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX

        Dim Motivazione_Salvata As Integer = progettoCorrente.MotivoRilascio

        ' MotivoRilascio is saved as an Integer and forced to Altro only for the print.
        progettoCorrente.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Altro

        Stampa_AQE_Legge90(pEdificio.GUID)

        progettoCorrente.Decreto = Decreto_salvato
        progettoCorrente.MotivoRilascio = Motivazione_Salvata

        Dim PathAQE_SF = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_AQE_OUTPUT_Legge90(E_COSA_STAMPO.CERTIFICAZIONE, pEdificio.GUID()))
        Dim PathAQE_SF_FINALE As String = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_AQE_POST(E_COSA_STAMPO.CERTIFICAZIONE, pEdificio.GUID()))


        ' The old copy is deleted because File.Copy without overwrite fails on an existing target.
        If File.Exists(PathAQE_SF_FINALE) Then

            File.Delete(PathAQE_SF_FINALE)

        End If

        If File.Exists(PathAQE_SF) Then

            File.Copy(PathAQE_SF, PathAQE_SF_FINALE)

        End If

        If File.Exists(PathAQE_SF_FINALE) Then


            ctrHOME_Stampa1.CaricaDocumento(PathAQE_SF_FINALE)
            ctrHOME_Stampa1.New_Load(FolderTemp)
            ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(PathAQE_SF_FINALE))

        End If


    End Sub

    ''' <summary>
    ''' Returns True without asking when the project is not in Superbonus mode, or when it is
    ''' outside Emilia-Romagna and heating is centralised. Otherwise it asks for confirmation. For
    ''' example, an Emilia-Romagna project with autonomous heating gets both extra clauses in the
    ''' message, while a project elsewhere with autonomous heating gets only the clause about single
    ''' units.
    ''' </summary>
    Private Function SuperBonus_CheckAQE() As Boolean

        On Error Resume Next

        If Not progettoCorrente.SuperBonus Then Return True

        If Not progettoCorrente.IsEmiliaRomagna Then

            If pEdificio.CENTRALIZZATO_Riscaldamento Then Return True

        End If

        Dim Msg As String = "Attenzione: in modalità 'Incentivi fiscali' verrà generato l'AQE dell'intero edificio secondo il modello previsto dal DM Requisiti minimi 2015." & vbCrLf
        Msg &= HTML_BreakLine
        Msg &= "Per ottenere il modello di AQE "

        If progettoCorrente.IsEmiliaRomagna Then Msg &= "secondo DGR 1261/2022 "

        If Not pEdificio.CENTRALIZZATO_Riscaldamento Then Msg &= "delle singole unità immobiliari "

        Msg &= "usa il comando 'APE finale' ed esegui il calcolo e la stampa del documento sulla nuova relazione."

        Using f As New RensaTra.Controlli.LogicalMsgBox(Msg)


            ' Only OK continues; any other dialog result makes the function return False.
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' ho capito, prosegui

                Return True

            End If

        End Using

        Return False


    End Function

    ''' <summary>
    ''' Forwards to the overload that takes a Boolean, passing False.
    ''' </summary>
    Private Sub SuperBonus_EsportaXML_SF()

        SuperBonus_EsportaXML_SF(False)

    End Sub

#End Region


End Class
