Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione

''' <summary>
''' The intervention control (continued, written from the other pieces): the panel shown
''' for the intervention chosen in cmbTipoIntervento, the storage tank of a replaced heating plant,
''' and the check of the project file chosen as the state after the intervention.
''' </summary>
Partial Public Class ctrConfrontaIntervento

    ''' <summary>
    ''' Hides the panel of every intervention kind (the panels in PanelInterventoTop).
    ''' </summary>
    Private Sub PannelliTutti_Invisibili()
        On Error Resume Next
        PanelStruttura.Visible = False
        PanelZNR.Visible = False
        PanelPellicole.Visible = False
        PanelSchermature.Visible = False
        PanelGeneratore.Visible = False
        PanelSostPompe_Circolazione.Visible = False
        PanelUTA.Visible = False
        PanelContabilizzazione.Visible = False
        PanelTermicoFoto.Visible = False
        PanelValvole.Visible = False
        PanelVentilazioneMeccanica.Visible = False
        PanelRelamping.Visible = False
        PanelBACS.Visible = False
        PanelScheduling.Visible = False
        PanelColonnine.Visible = False
        PanelBarriere.Visible = False
        PanelVariante.Visible = False
        PanelChiusure.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the panel of the intervention chosen in cmbTipoIntervento (the items follow
    ''' e_TipoIntervento, as in initForm and Mostra_ScenarioEsistente), sets the step that Salva and
    ''' Registra work on, and prepares what that panel needs before the measure's own data are
    ''' loaded into it.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        SuspendLayout()

        PannelliTutti_Invisibili()

        Select Case CType(cmbTipoIntervento.SelectedIndex, e_TipoIntervento)
            Case e_TipoIntervento.struttura_disperdente
                pPasso = E_PASSO.SOSTITUZIONE_STRUTTURA
                PanelStruttura.Visible = True

            Case e_TipoIntervento.struttura_znr
                pPasso = E_PASSO.SOSTITUZIONE_STRUTTURA_ZNR
                creaControlloZNR()
                PanelStruttura.Visible = True
                PanelZNR.Visible = True

            Case e_TipoIntervento.pellicole_solari
                pPasso = E_PASSO.PELLICOLE_SOLARI
                creaControlloPellicoleSolari()
                PanelPellicole.Visible = True

            Case e_TipoIntervento.schermature_mobili
                pPasso = E_PASSO.SCHERMATURE_MOBILI
                PanelSchermature.Visible = True

            Case e_TipoIntervento.generatori_di_calore
                pPasso = E_PASSO.SOSTITUZIONE_GENERATORE
                ' The new plant and its generators live in states of their own, kept on the
                ' measure; a new measure gets them here, as the wizard's new plant does.
                If String.IsNullOrEmpty(pSostituzione.StatoImpianto) Then pSostituzione.StatoImpianto = Guid.NewGuid.ToString
                If String.IsNullOrEmpty(pSostituzione.StatoGeneratori) Then pSostituzione.StatoGeneratori = Guid.NewGuid.ToString
                pStatoImpianto = pSostituzione.StatoImpianto
                pStatoGeneratori = pSostituzione.StatoGeneratori

                lblCentraleDaSostituire.Text = pEdificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleDaSostuire).Nome
                ctrSCENARIO_RISC.Centrale = Nothing
                ctrSCENARIO_RISC.New_Load(True, pSostituzione.GUIDCentraleNuova, pStatoGeneratori, pStatoImpianto, pSostituzione.GUIDCentraleDaSostuire)
                ctrSCENARIO_RISC.Refresh()
                LinkLabelAccumuloGeneratore.Visible = chkAccumuloGeneratore.Checked
                PanelGeneratore.Visible = True

            Case e_TipoIntervento.pompe_di_circolazione
                pPasso = E_PASSO.SOSTITUZIONE_POMPE
                CtrIMPIANTO_Distribuzione_FabbEl1.New_Load(False, pSostituzione.Ausiliari_Funzionamento, pSostituzione.Ausiliari_Potenza)
                PanelSostPompe_Circolazione.Visible = True

            Case e_TipoIntervento.uta
                pPasso = E_PASSO.SOSTITUZIONE_UTA
                lblUTA_daSostituire.Text = pEdificio.UTA.Find(pSostituzione.GUIDCentraleDaSostuire).Nome
                ' The unit already saved for this measure, or Nothing: then the control starts from
                ' a copy of the unit to replace.
                CtrIMPIANTO_UTA1.UTA = Nothing
                CtrIMPIANTO_UTA1.UTA = pEdificio.UTA.Find(pSostituzione.GUIDCentraleNuova)
                CtrIMPIANTO_UTA1.New_Load(True, pSostituzione.GUIDCentraleDaSostuire)
                PanelUTA.Visible = True

            Case e_TipoIntervento.contabilizzazione
                pPasso = E_PASSO.CONTABILIZZAZIONE
                PanelContabilizzazione.Visible = True

            Case e_TipoIntervento.pannelli_solari_termici_fotovoltaici
                pPasso = E_PASSO.AGGIUNTA_SOLARETERMICO_FOTO
                If String.IsNullOrEmpty(pSostituzione.StatoImpianto) Then pSostituzione.StatoImpianto = Guid.NewGuid.ToString
                pStatoImpianto = pSostituzione.StatoImpianto
                PanelTermicoFoto.Visible = True

            Case e_TipoIntervento.valvole_di_termoregolazione
                pPasso = E_PASSO.AGGIUNTA_VALVOLE
                pfileValvoleRegolazione = pSostituzione.fileValvoleRegolazione
                creaControlloValvole()
                ctrIntervento_Valvole1.Sostituzione = pSostituzione
                PanelValvole.Visible = True

            Case e_TipoIntervento.ventilazione_meccanica_controllata
                pPasso = E_PASSO.VENTILAZIONE_MECCANICA
                ' The general ventilation of the measure is edited on a zone of the unit (of the
                ' building when none), through a room that only carries the zone's services, as
                ' ctrZONA_2013 does.
                If pZonaPerVentilazione Is Nothing Then
                    Dim collZR As New clCollezione_ZoneRiscaldate(pProgettoCorrente, pFolderTemp)
                    collZR.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, pEdificio, pGUID_UI_o_EDIFICIO_o_EI, False, False, True)
                    If collZR.Count = 0 Then collZR.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, pEdificio, , False, False, True)
                    If collZR.Count > 0 Then pZonaPerVentilazione = collZR(0)
                End If
                pLocalePerVentilazioneDiZona = New clLocale_11300(pProgettoCorrente, pFolderTemp)
                PanelVentilazioneMeccanica.Visible = True

            Case e_TipoIntervento.eliminazione_serre_solari
                pPasso = E_PASSO.ELIMINAZIONE_SERRE_SOLARI

            Case e_TipoIntervento.relamping
                pPasso = E_PASSO.RELAMPING
                creaControlloRelamping()
                PanelRelamping.Visible = True

            Case e_TipoIntervento.bacs
                pPasso = E_PASSO.BACS
                PanelBACS.Visible = True

            Case e_TipoIntervento.scheduling
                pPasso = E_PASSO.SCHEDULING
                creaControlloScheduling()
                ' The scenario's own schedules (a copy of the building's made the first time), the
                ' file Registra saves them back to.
                Dim fileScheduling As String = Archivi.DIAGNOSI.clSchedulings.GetNomeFilePerConfronta(ClGlobal.folderTemp, GUIDScenario)
                If Not IO.File.Exists(fileScheduling) Then fileScheduling = Archivi.DIAGNOSI.clSchedulings.CreaFilePerConfronta(ClGlobal.folderTemp, GUIDScenario)
                Dim schedulings As New Archivi.DIAGNOSI.clSchedulings
                If Not String.IsNullOrEmpty(fileScheduling) Then schedulings.Load(fileScheduling)
                ctrScheduling1.Scheduling = schedulings
                ctrScheduling1.New_Load()
                PanelScheduling.Visible = True

            Case e_TipoIntervento.colonnina
                pPasso = E_PASSO.COLONNINE
                creaControlloColonnine()
                PanelColonnine.Visible = True

            Case e_TipoIntervento.barriere
                pPasso = E_PASSO.BARRIERE
                creaControlloBarriere()
                PanelBarriere.Visible = True

            Case e_TipoIntervento.variante_progetto
                pPasso = E_PASSO.VARIANTE
                PanelVariante.Visible = True

            Case e_TipoIntervento.chiusure_oscuranti
                pPasso = E_PASSO.CHIUSURE_USCURANTI
                PanelChiusure.Visible = True

            Case Else
                pPasso = E_PASSO.INIZIO
        End Select

        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Keeps the storage tank of the new plant in step with chkAccumuloGeneratore: checked, the
    ''' plant's state has one buffer tank (made here the first time, on the services of the new
    ''' plant, as ctrGestioneGeneratori does for a generator's tank) and the measure records its
    ''' GUID; unchecked, the tank is taken out of the building and the measure keeps none.
    ''' </summary>
    Private Sub AggiornaRecordCentrale_Accumulo()
        On Error Resume Next
        If pSostituzione Is Nothing OrElse pEdificio Is Nothing Then Exit Sub
        ' Without the plant's state there is nothing the tank could belong to.
        If String.IsNullOrEmpty(pStatoImpianto) Then Exit Sub

        Dim accumulo As cl_Accumulo = Nothing
        For Each acc As cl_Accumulo In pEdificio.Accumuli
            If acc.Stato = pStatoImpianto AndAlso acc.Tipo = cl_Accumulo.E_TIPO.Puffer Then
                accumulo = acc
                Exit For
            End If
        Next

        If chkAccumuloGeneratore.Checked Then
            If accumulo Is Nothing Then
                Dim centrale As cl_CentraleTermica = pEdificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleNuova)
                If centrale Is Nothing Then centrale = pEdificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleDaSostuire)
                accumulo = New cl_Accumulo
                accumulo.Tipo = cl_Accumulo.E_TIPO.Puffer
                accumulo.Stato = pStatoImpianto
                accumulo.Servizio = centrale.Servizio
                accumulo.GUID_SI_C = centrale.GUID_SI_C
                accumulo.GUID_SI_H = centrale.GUID_SI_H
                accumulo.GUID_SI_W = centrale.GUID_SI_W
                pEdificio.Accumuli.Add(accumulo)
            End If
            accumulo.GUIDCentrale = pSostituzione.GUIDCentraleNuova
            pSostituzione.GUIDAccumulo = accumulo.GUID
        Else
            If accumulo IsNot Nothing Then pEdificio.Accumuli.Remove(accumulo)
            pSostituzione.GUIDAccumulo = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Checks the project chosen as the state after the intervention as the comparison will read
    ''' it (ctrTabConfronta): the file must exist and its project must be in superbonus mode.
    ''' Tells the user what is wrong and returns False; True when the file can be used.
    ''' </summary>
    Private Function ControllaFileProgetto(ByVal fileProgetto As String) As Boolean
        On Error Resume Next
        If String.IsNullOrEmpty(fileProgetto) OrElse Not IO.File.Exists(fileProgetto) Then
            MsgBox("Non trovo il file di progetto selezionato.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        Const NomeFile As String = "ProgettoCorrente.xml"
        Dim percorso As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, NomeFile)
        If IO.File.Exists(percorso) Then IO.File.Delete(percorso)
        RensaTra.ZipSystem.DecomprimiSingoloFile(fileProgetto, Strumenti.Programma.Folder_Temp2, NomeFile, True)
        If Not IO.File.Exists(percorso) Then
            MsgBox("Il file selezionato non contiene un progetto.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        Dim progetto As New clProgetto(Strumenti.Programma.Folder_Temp2, False)
        progetto.Carica()
        If Not progetto.SuperBonus Then
            MsgBox("Il progetto selezionato non è in modalità superbonus." & vbCrLf & "Seleziona un altro progetto per l'intervento.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If
        Return True
    End Function

End Class
