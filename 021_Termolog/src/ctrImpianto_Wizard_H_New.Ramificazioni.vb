' Builds heating (H) plant systems and their per-zone branches from the wizard's checkboxes and
' combo boxes, and writes them into Archivi.ClGlobal.edificio. Each Registra_SI function handles
' one family (direct, air or hydronic) for a unit index nUI. It returns False without changing
' anything unless the panel, the family and at least one active zone pass its guards. Otherwise it
' adds one system to SistemiImpiantistici_H, then appends a branch tied to that system's GUID to
' every zone in ZoneRiscaldate, and only the selected zones' branches are active. The hydronic
' path hands each branch to Crea_Ramificazione_H_Idronica, which fills it and gives it one
' emission terminal; when units are not independent, only nUI = 0 builds a system, so the shared
' one is created once.
Partial Public Class ctrImpianto_Wizard_H_New
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills a branch that the caller has already added to ZR.Ramificazioni_H: emission type,
    ''' design temperatures and one sized emission terminal, all chosen by TipoRam_IDRO. NIENTE
    ''' matches no case, so the emission enums stay as constructed and no terminal is added.
    ''' </summary>
    Private Sub Crea_Ramificazione_H_Idronica(ZR As Archivi.Edificio.clZonaRiscaldata_11300, Ram_H As Archivi.cl_Ramificazione_H, attivo As Boolean, TipoRam_IDRO As TIPO_IDRONICO)
        ' With On Error Resume Next, a failing call or assignment is skipped and the next
        ' statement still runs, so a branch can be left partly filled instead of raising an error.
        On Error Resume Next

        With Ram_H
            ' The caller adds the branch before calling, so the count already includes it: the
            ' first branch of a zone is named with count 1.
            .Nome = Archivi.cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_H.Count, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .boolAttiva_2013 = attivo
            .cmbTipoRegolazione = Archivi.clDati.E_REGOLAZIONE.ZONALE_XPb_PRES
            '------------------------------------------
            'Circuito radiatori
            '------------------------------------------

            'Sottosezione principale
            .RadioBassaInerzia = True

            '------------------------------------------
            'Terminale di erogazione
            '------------------------------------------
            Select Case TipoRam_IDRO
                Case TIPO_IDRONICO.RADIATORE
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                Case TIPO_IDRONICO.PANNELLO
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                    ' Floor panels are the only type that clears the low-inertia flag set above.
                    .RadioBassaInerzia = False
                Case TIPO_IDRONICO.FANCOIL
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
            End Select
            Dim t1 As Double
            Dim t2 As Double
            ' The suggested flow (t1) and return (t2) temperatures depend only on the Minore4
            ' emission type. Both values are reused for the terminal below.
            Archivi.cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(.enum_Descrizione_Minore4, t1, t2)
            .Teta_f_des = t1
            .Teta_r_des = t2
            ' The design temperature difference combines both fluid temperatures with the zone's
            ' internal heating temperature.
            .DeltaTeta_des = Archivi.cl_Ramificazione_H.Calcola_DetaTetaDes(t1, t2, ZR.TempIntRiscaldamento)

            Dim T As New Archivi.cl_Ramificazione_TerminaleEmissione
            With T
                ' The terminal is named from the terminal count before it is added.
                .Nome = Archivi.cl_Ramificazione_TerminaleEmissione.CreaNome_Default(Ram_H.coll_TerminaliEmissione.Count)
                .T_mandata = t1
                .T_ritorno = t2
                .boolSenzaRegolazione = True
                Select Case TipoRam_IDRO
                    Case TIPO_IDRONICO.RADIATORE
                        .Esponente_curva = 1.3
                        .boolRicavaB = True
                        .Potenza_termica_nominale = 65
                        ' Mean fluid temperature minus a fixed 20 ambient. For example, t1 = 70
                        ' and t2 = 60 give 65 - 20 = 45.
                        .Differenza_T_media_fluido_ambiente = (.T_mandata + .T_ritorno) / 2 - 20 'T_MEDIA_AMBIENTE_INTERNO_INVERNO
                        ' B is chosen so that the next line gives back the nominal power: with ΔT
                        ' = 45 and n = 1.3, B = 65 / 45^1.3, and Fi_primo_des = B × 45^1.3 = 65.
                        ' Any positive ΔT gives the same result.
                        .B = .Potenza_termica_nominale / (.Differenza_T_media_fluido_ambiente ^ .Esponente_curva)
                        .Fi_primo_des = .B * (.Differenza_T_media_fluido_ambiente ^ .Esponente_curva)
                        ' CInt rounds to the nearest integer (halves to even), so the multiplier
                        ' counts nominal 65 units. For example, CalcolaFieDes = 1000 gives 1000/65
                        ' ≈ 15.38 → 15, so Fi_des = 65 × 15 = 975. A result below 32.5 rounds to 0
                        ' and falls to the fallback after the Select.
                        .CoeffMolt = CInt(Me.CalcolaFieDes(ZR.Id) / 65)
                        .Fi_des = .Fi_primo_des * .CoeffMolt
                        ' Calcola runs after Fi_des is set, and the branch copies T.Fi_des as it
                        ' stands after Calcola.
                        .Calcola(Archivi.ClGlobal.E_SERVIZIO.H, 20)
                        Ram_H.Fi_des = .Fi_des
                        Ram_H.coll_TerminaliEmissione.Add(T)
                    Case TIPO_IDRONICO.PANNELLO
                        .Esponente_curva = 1.1
                        .Potenza_termica_nominale = 80
                        .Differenza_T_media_fluido_ambiente = (.T_mandata + .T_ritorno) / 2 - 20 'T_MEDIA_AMBIENTE_INTERNO_INVERNO
                        ' Panels use the zone's SupUtile as the multiplier instead of a count from
                        ' CalcolaFieDes, and they set neither boolRicavaB nor B here.
                        .CoeffMolt = ZR.SupUtile
                        .Fi_des = .Fi_primo_des * .CoeffMolt
                        .Calcola(Archivi.ClGlobal.E_SERVIZIO.H, 20)
                        Ram_H.Fi_des = .Fi_des
                        Ram_H.coll_TerminaliEmissione.Add(T)
                    Case TIPO_IDRONICO.FANCOIL
                        ' Fan coils follow the radiator sizing with exponent 1, so ΔT still
                        ' cancels: Fi_primo_des = 65 for any positive ΔT.
                        .Esponente_curva = 1
                        .boolRicavaB = True
                        .Potenza_termica_nominale = 65
                        .Differenza_T_media_fluido_ambiente = (.T_mandata + .T_ritorno) / 2 - 20 'T_MEDIA_AMBIENTE_INTERNO_INVERNO
                        .B = .Potenza_termica_nominale / (.Differenza_T_media_fluido_ambiente ^ .Esponente_curva)
                        .Fi_primo_des = .B * (.Differenza_T_media_fluido_ambiente ^ .Esponente_curva)
                        .CoeffMolt = CInt(Me.CalcolaFieDes(ZR.Id) / 65)
                        .Fi_des = .Fi_primo_des * .CoeffMolt
                        .Calcola(Archivi.ClGlobal.E_SERVIZIO.H, 20)
                        Ram_H.Fi_des = .Fi_des
                        Ram_H.coll_TerminaliEmissione.Add(T)
                End Select
                ' This runs after Calcola and after Fi_des was copied to the branch, so turning a
                ' zero multiplier into 50 changes only the terminal's stored CoeffMolt, not any
                ' Fi_des. With NIENTE it touches a terminal that was never added.
                If T.CoeffMolt = 0 Then T.CoeffMolt = 50
            End With

        End With

    End Sub

    ''' <summary>
    ''' nUI indexes UnitàImmobiliari and is read only when chkH_Indipendenti is checked. True means
    ''' one direct system and one branch per zone were added.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_H_Diretta(nUI As Integer) As Boolean
        On Error Resume Next

        If PanelHAria.Enabled = False Then Return False

        If Me.chkDiretto.Checked = False Then Return False 'nessuna zona diretto selezionata

        ' Both the cassette and the split options lead to the same emission enums below, so either
        ' one is enough.
        If chkCAM_H.Checked = False AndAlso chkSPLIT_H.Checked = False Then Return False 'nessuna tipo di ventilconvettore

        ' Without independent units, only the call with nUI = 0 gets past this guard, so a single
        ' shared system is built instead of one per unit.
        If chkH_Indipendenti.Checked = False AndAlso nUI > 0 Then Return False

        Dim esisteBiomasSingola As Boolean = False


        ' Searches for at least one zone listed in ZoneAttive_diretto, limited to unit nUI when
        ' units are independent. It stops at the first hit. If no zone matches, the function
        ' returns before anything is created.
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If Me.chkH_Indipendenti.Checked = True Then
                If ZR.GUID_UI = Archivi.ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    If ZoneAttive_diretto.Contains(ZR.Id) = True Then esisteBiomasSingola = True Else esisteBiomasSingola = False
                Else
                    esisteBiomasSingola = False
                End If
            Else
                If ZoneAttive_diretto.Contains(ZR.Id) = True Then esisteBiomasSingola = True Else esisteBiomasSingola = False
            End If
            If esisteBiomasSingola = True Then Exit For
        Next

        If esisteBiomasSingola = False Then Return False 'qualla zona radiante non è attiva

        '-----------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------

        ' RICARICO GUID
        Dim GUID_SI_R As String = ""
        Dim SI_H As New Archivi.cl_SistemaImpiantistico_H(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        With SI_H
            '-------------------------------
            ' DATI GENERALI
            '-------------------------------
            .Codice = Archivi.cl_SistemaImpiantistico.CreaCodice_Default(Archivi.ClGlobal.edificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .Nome = Archivi.cl_SistemaImpiantistico.CreaNome_Default(
            Archivi.ClGlobal.edificio,
            Archivi.clDati.E_SINGOLO_SERVIZIO.H,
            Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
            .RipartizioneAutomaticaCENED = Me.chkRipartisci.Checked
            ' The GUID is kept so that every branch created below points back to this system.
            GUID_SI_R = .GUID
            ' The system is registered before any branch refers to its GUID.
            Archivi.ClGlobal.edificio.SistemiImpiantistici_H.Add(SI_H)
        End With

        '-----------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate


            'chk zona radiante attiva
            If Me.chkH_Indipendenti.Checked = True Then
                ' The active flag is recomputed per zone with the same rule as the search above,
                ' but this loop does not stop early.
                If ZR.GUID_UI = Archivi.ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    If ZoneAttive_diretto.Contains(ZR.Id) = True Then esisteBiomasSingola = True Else esisteBiomasSingola = False
                Else
                    esisteBiomasSingola = False
                End If
            Else
                If ZoneAttive_diretto.Contains(ZR.Id) = True Then esisteBiomasSingola = True Else esisteBiomasSingola = False
            End If

            '--------------------------------------------------------------
            ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(GUID_SI_R))

            ' The branch just added is the last element, so it is the one filled here.
            With ZR.Ramificazioni_H(ZR.Ramificazioni_H.Count - 1)


                '-------------------------------
                ' DATI GENERALI
                '-------------------------------
                .Nome = Archivi.cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_H.Count, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                ' Every zone in ZoneRiscaldate gets a branch tied to this system. Zones of other
                ' units, or zones not in ZoneAttive_diretto, get one too, but marked inactive.
                .boolAttiva_2013 = esisteBiomasSingola


                '------------------------------------------
                'caricamento tipo di ventilconvettore
                '------------------------------------------
                If Me.chkCAM_H.Checked = True Then 'cassette scoperte a massa
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                ElseIf Me.chkSPLIT_H.Checked = True Then 'cassette scoperte a massa
                    ' CAM is checked first, but both options set identical enums, so the order
                    ' does not change the result.
                    .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                    .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                End If

                'la potenza è fornita dal programma (ERRORE 448 09)
                .conoscoDato_Fi_des = True
                ' A fixed Fi_des of 1000 is flagged as known through conoscoDato_Fi_des, so each
                ' direct branch carries this value instead of one computed from terminals.
                .Fi_des = 1000

            End With

        Next

        Return True

    End Function

    ''' <summary>
    ''' Mirrors the direct path for air systems: it is gated by chkAria and chkARIA_H and uses
    ''' ZoneAttive_aria to find active zones.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_H_Aereaulica(nUI As Integer) As Boolean
        On Error Resume Next

        If PanelHAria.Enabled = False Then Return False

        If Me.chkAria.Checked = False Then Return False

        If Me.chkARIA_H.Checked = False Then Return False

        ' As in the direct path, shared (non-independent) systems are built only for nUI = 0.
        If chkH_Indipendenti.Checked = False AndAlso nUI > 0 Then Return False

        Dim esisteArianSingola As Boolean = False

        ' Stops at the first zone that is active for air (within unit nUI when units are
        ' independent); finding none returns False with nothing created.
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If Me.chkH_Indipendenti.Checked = True Then
                If ZR.GUID_UI = Archivi.ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    If ZoneAttive_aria.Contains(ZR.Id) = True Then esisteArianSingola = True Else esisteArianSingola = False
                Else
                    esisteArianSingola = False
                End If
            Else
                If ZoneAttive_aria.Contains(ZR.Id) = True Then esisteArianSingola = True Else esisteArianSingola = False
            End If
            If esisteArianSingola = True Then Exit For
        Next

        If esisteArianSingola = False Then Return False


        '-----------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------

        ' RICARICO GUID
        Dim GUID_SI_R As String = ""
        Dim SI_H As New Archivi.cl_SistemaImpiantistico_H(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        With SI_H
            '-------------------------------
            ' DATI GENERALI
            '-------------------------------
            .Codice = Archivi.cl_SistemaImpiantistico.CreaCodice_Default(Archivi.ClGlobal.edificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .Nome = Archivi.cl_SistemaImpiantistico.CreaNome_Default(
            Archivi.ClGlobal.edificio,
            Archivi.clDati.E_SINGOLO_SERVIZIO.H, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
            .RipartizioneAutomaticaCENED = Me.chkRipartisci.Checked
            ' The air supply temperature is 30 for a purely aeraulic plant and 20 when Misto is
            ' set. The same flag is also stored in Aeraulico_bool_ImpiantoMistoAriaAcqua.
            If Me.Misto = False Then
                .Aeraulico_TemperaturaImmissioneAria = 30
            Else
                .Aeraulico_TemperaturaImmissioneAria = 20
            End If
            .Aeraulico_bool_ImpiantoMistoAriaAcqua = Me.Misto
            GUID_SI_R = .GUID
            ' The system is added before the branches that store its GUID.
            Archivi.ClGlobal.edificio.SistemiImpiantistici_H.Add(SI_H)
        End With

        '-----------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If Me.chkH_Indipendenti.Checked = True Then
                If ZR.GUID_UI = Archivi.ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    ' Each zone's flag is recomputed, so zones outside unit nUI or outside
                    ' ZoneAttive_aria receive an inactive branch rather than none.
                    If ZoneAttive_aria.Contains(ZR.Id) = True Then esisteArianSingola = True Else esisteArianSingola = False
                Else
                    esisteArianSingola = False
                End If
            Else
                If ZoneAttive_aria.Contains(ZR.Id) = True Then esisteArianSingola = True Else esisteArianSingola = False
            End If


            '--------------------------------------------------------------
            ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(GUID_SI_R))

            With ZR.Ramificazioni_H(ZR.Ramificazioni_H.Count - 1)

                '-------------------------------
                ' DATI GENERALI
                '-------------------------------
                .Nome = Archivi.cl_Ramificazione.CreaNome_Default(ZR.Ramificazioni_H.Count, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                .boolAttiva_2013 = esisteArianSingola
                ' Air branches get fan-coil emission enums. Unlike direct branches, no Fi_des is
                ' set here.
                .enum_Descrizione_Minore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                .enum_Descrizione_Maggiore4 = Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013

            End With
        Next

        Return True

    End Function

    ''' <summary>
    ''' Creates one hydronic system and, for every zone, one or two branches, depending on how many
    ''' emitter types are checked.
    ''' </summary>
    Private Function Registra_SI_Ramificazioni_H_Idro(nUI As Integer) As Boolean
        On Error Resume Next


        If PanelHAria.Enabled = False Then Return False

        If chkIdronico.Checked = False Then Return False 'nessun sistema impiantistico idronico

        ' At least one of fan coils, panels or radiators must be checked. This also guarantees
        ' that the fan-coil fallback in the type selection below is valid.
        If Me.chkFAN_H.Checked = False AndAlso Me.chkPAN_H.Checked = False AndAlso Me.chkRAD_H.Checked = False Then Return False 'nessuna tipo di idronico (né radiatori né pannelli)

        If chkH_Indipendenti.Checked = False AndAlso nUI > 0 Then Return False

        Dim esisteIdronicoSingola As Boolean = False


        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If Me.chkH_Indipendenti.Checked = True Then
                If ZR.GUID_UI = Archivi.ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    If ZoneAttive_idronico.Contains(ZR.Id) = True Then esisteIdronicoSingola = True Else esisteIdronicoSingola = False
                Else
                    esisteIdronicoSingola = False
                End If
            Else
                ' Without independent units, any zone in ZoneAttive_idronico is enough to build
                ' the shared system.
                If ZoneAttive_idronico.Contains(ZR.Id) = True Then esisteIdronicoSingola = True Else esisteIdronicoSingola = False
            End If

            If esisteIdronicoSingola = True Then Exit For
        Next

        ' No active hydronic zone means nothing is added to the building.
        If esisteIdronicoSingola = False Then Return False 'qualla zona idronica non è attiva

        ''-----------------------------------------------------------------------------------
        ''-----------------------------------------------------------------------------------

        ' RICARICO GUID
        Dim GUID_SI_R As String = ""
        Dim SI_H As New Archivi.cl_SistemaImpiantistico_H(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        With SI_H
            '-------------------------------
            ' DATI GENERALI
            '-------------------------------
            .Codice = Archivi.cl_SistemaImpiantistico.CreaCodice_Default(Archivi.ClGlobal.edificio, Archivi.clDati.E_SINGOLO_SERVIZIO.H)
            .Nome = Archivi.cl_SistemaImpiantistico.CreaNome_Default(
            Archivi.ClGlobal.edificio,
            Archivi.clDati.E_SINGOLO_SERVIZIO.H, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            .RipartizioneAutomaticaCENED = Me.chkRipartisci.Checked
            ' Index 0 selects tabular distribution; index 1 clears both tabular flags.
            If cmbDistribuzioneIdro.SelectedIndex = 0 Then
                .DistribuzioneIdronica.boolTabellareIdronico = True
                .DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
            ElseIf cmbDistribuzioneIdro.SelectedIndex = 1 Then
                .DistribuzioneIdronica.boolTabellareIdronico = False
                .DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
            ElseIf cmbDistribuzioneIdro.SelectedIndex = 2 Then
                ' Index 2 sets only the detailed flag and leaves boolTabellareIdronico as
                ' constructed. Any other index, such as -1 when nothing is selected, changes
                ' neither flag.
                .DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = True
            End If
            GUID_SI_R = .GUID
            Archivi.ClGlobal.edificio.SistemiImpiantistici_H.Add(SI_H)
        End With
        '-----------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------
        Dim TipoRam_IDRO1 As TIPO_IDRONICO = TIPO_IDRONICO.NIENTE, TipoRam_IDRO2 As TIPO_IDRONICO = TIPO_IDRONICO.NIENTE

        ' At most two emitter types are kept, in the priority order radiators, panels, fan coils.
        ' With all three checked, the result is RADIATORE plus PANNELLO and fan coils are dropped;
        ' with only fan coils checked, the result is FANCOIL plus NIENTE.
        If Me.chkRAD_H.Checked = True Then
            TipoRam_IDRO1 = TIPO_IDRONICO.RADIATORE
            If Me.chkPAN_H.Checked = True Then
                TipoRam_IDRO2 = TIPO_IDRONICO.PANNELLO
            ElseIf Me.chkFAN_H.Checked = True Then
                TipoRam_IDRO2 = TIPO_IDRONICO.FANCOIL
            Else
            End If
        Else
            If Me.chkPAN_H.Checked = True Then
                TipoRam_IDRO1 = TIPO_IDRONICO.PANNELLO
                If Me.chkFAN_H.Checked = True Then
                    TipoRam_IDRO2 = TIPO_IDRONICO.FANCOIL
                End If
            Else
                ' This is reached only when radiators and panels are both unchecked, and the guard
                ' above then ensures fan coils are checked.
                TipoRam_IDRO1 = TIPO_IDRONICO.FANCOIL
            End If

        End If
        '-------------------------------------
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If Me.chkH_Indipendenti.Checked = True Then
                If ZR.GUID_UI = Archivi.ClGlobal.edificio.UnitàImmobiliari(nUI).GUID Then
                    ' Both branches of a zone share this flag, so they are active or inactive
                    ' together.
                    If ZoneAttive_idronico.Contains(ZR.Id) = True Then esisteIdronicoSingola = True Else esisteIdronicoSingola = False
                Else
                    esisteIdronicoSingola = False
                End If
            Else
                If ZoneAttive_idronico.Contains(ZR.Id) = True Then esisteIdronicoSingola = True Else esisteIdronicoSingola = False
            End If

            '--------------------------------------------------------------
            ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(GUID_SI_R))
            ' The branch is added before the call, so the helper fills the last element and names
            ' it with the count that already includes it.
            Crea_Ramificazione_H_Idronica(ZR, ZR.Ramificazioni_H(ZR.Ramificazioni_H.Count - 1), esisteIdronicoSingola, TipoRam_IDRO1)
            If TipoRam_IDRO2 <> TIPO_IDRONICO.NIENTE Then
                ZR.Ramificazioni_H.Add(New Archivi.cl_Ramificazione_H(GUID_SI_R))
                ' The second branch goes to the same zone and the same system GUID, and gets its
                ' own terminal sized for the second type.
                Crea_Ramificazione_H_Idronica(ZR, ZR.Ramificazioni_H(ZR.Ramificazioni_H.Count - 1), esisteIdronicoSingola, TipoRam_IDRO2)
            End If
        Next

        Return True
    End Function
End Class
