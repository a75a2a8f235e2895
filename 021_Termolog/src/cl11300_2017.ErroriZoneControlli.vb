' Runs consistency checks on the building's heated zones and on how they link to the plant,
' turning each problem found into a clErrore. Errori_Rileva_Zone walks ZoneRiscaldate twice and
' writes to the list it is given. The first pass compares each zone's own figures with the sums of
' its rooms and checks its embedded structures. The second pass inspects each room's dispersions
' and windows, calling Errori_Rileva_Necessita_Aw_Locale_Per_Servizio for rooms without windows.
' The Epix5_ checks add to the class-level gestioneProblematiche instead, and
' Epix5_Controllo_AvereDispersioni also sets the shared HoDispersioni flag. Every method runs
' under On Error Resume Next, so a failing statement is skipped and the checks carry on.
Imports TERMOLOG.Archivi.Edificio


Partial Public Class cl11300_2017
    Inherits cl11300


#Region "Controllo edificio"


    ''' <summary>
    ''' 1) Controllo la congruenza delle zone riscaldate.
    ''' </summary>
    Private Sub Errori_Rileva_Zone(pListaErrori_ZoneRiscaldate As TERMOLOG.Strumenti.clGestioneProblematicheCalcolo)

        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' continues with the next statement, so one malformed zone or room does not stop the
        ' checks on the others.
        On Error Resume Next

        ' pErrore is reused for every message, but a new instance is created before each Add, so
        ' entries already in the list are not altered.
        Dim pErrore As TERMOLOG.Strumenti.clErrore

        Dim boolZoneRiscaldateSenzaStrutture As Boolean

        ' First pass, one zone at a time. The locator passed as the second argument is built as
        ' description|ZR|Id|digit, with 0 for the dimensional checks and 1 for the structure and
        ' DHW checks.
        For Each pZonaRiscaldata As clZonaRiscaldata_11300 In ZoneRiscaldate

            'Verifico che tutte le zone riscaldate siano congruenti
            'Controllo che tutte le zone abbiano i valori di VolumeLordo, VolumeNetto e SupUtile maggiore di zero
            'Suppongo che tutte definiscano le superfici utili e nette lorde e che siano uguali ai valori caricati direttamente sulle zone

            If pZonaRiscaldata.VolumeLordo <= 0 Then
                ' Zero is rejected as well as negative values. The three dimensional checks are
                ' independent, so one zone can produce up to three messages here.
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Il_volume_lordo_della_zona & pZonaRiscaldata.Descrizione & My.Resources._è_nullo_o_negativo, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|0", True)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If

            If pZonaRiscaldata.VolumeNetto <= 0 Then
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Il_volume_netto_della_zona & pZonaRiscaldata.Descrizione & My.Resources._è_nullo_o_negativo, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|0", True)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If


            If pZonaRiscaldata.SupUtile <= 0 Then
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.La_superficie_utile_della_zona & pZonaRiscaldata.Descrizione & My.Resources._è_nulla_o_negativa, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|0", True)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If

            ' The totals restart at zero for each zone. A zone with no rooms sums to 0, so any
            ' positive SupUtile or VolumeNetto then also triggers the mismatch messages below.
            Dim pValoreSUtileCalcolato As Double = 0
            Dim pValoreVNettaCalcolato As Double = 0

            For Each pLocale As Archivi.Edificio.clLocale_11300 In pZonaRiscaldata.collLocali
                pValoreSUtileCalcolato += pLocale.SUtile
                pValoreVNettaCalcolato += pLocale.VolumeNetto
            Next

            ' The tolerance is an absolute 0.1. A zone SupUtile of 100.0 with rooms of 60.0 and
            ' 39.85 gives a difference of 0.15 and a message; rooms of 60.0 and 39.95 give 0.05
            ' and none. Unlike the non-positive checks, these mismatches pass False as the third
            ' argument.
            If Math.Abs(pZonaRiscaldata.SupUtile - pValoreSUtileCalcolato) > 0.1 Then
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.La_somma_delle_superfici_nette & pZonaRiscaldata.Descrizione & My.Resources._non_corrisponde_al_valore_del, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|0", False)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If


            ' The same 0.1 absolute tolerance applies to net volume, compared with the sum of the
            ' rooms' VolumeNetto.
            If Math.Abs(pZonaRiscaldata.VolumeNetto - pValoreVNettaCalcolato) > 0.1 Then
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.La_somma_dei_volumi_netti_dei_ & pZonaRiscaldata.Descrizione & My.Resources._non_corrisponde_al_valore_del0, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|0", False)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If


            ' The tabulated capacity input is required only when the project does not compute
            ' thermal capacity analytically.
            If progettoCorrente.boolAnalitico_CapacitaTermica = False Then

                'Verifico che la zona abbia la capacità termica
                If (pZonaRiscaldata.CmTabellare_INPUT_kJ_m2K <= 0) Then
                    pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Il_valore_della_capacità_termi & pZonaRiscaldata.Descrizione & My.Resources._è_nullo_o_negativo, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|0", True)
                    pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                    pListaErrori_ZoneRiscaldate.Add(pErrore)
                End If

            End If

            'Verifico la definizione delle strutture disperdenti

            boolZoneRiscaldateSenzaStrutture = False

            'Se la zona ha definita almeno una ramificazione annegata allora vuol dire che è stata definita completamente
            If pZonaRiscaldata.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).Count > 0 AndAlso pZonaRiscaldata.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)(0).coll_StruttureAnnegate.Count > 0 Then
                ' Only the first active heating ramification for StatoIMPIANTO_H is inspected, and
                ' only when it has embedded structures. Each of those structures must match, by
                ' id, a project structure of type L_Disperdente.
                For Each pStrutturaAnnegata As Archivi.cl_Ramificazione_StrutturaAnnegata In pZonaRiscaldata.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)(0).coll_StruttureAnnegate

                    ' Reset for every embedded structure, so each one is looked up on its own.
                    Dim boolEsistoStruttura As Boolean = False
                    ' gb_Strutture is read from index 1 to gb_numStrutture inclusive. The inner
                    ' Exit For stops at the first matching entry.
                    For b = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                        With progettoCorrente.IstanzaProprieta.gb_Strutture(b)
                            If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.L_Disperdente And .id = pStrutturaAnnegata.IDStruttura Then  'Ho trovato una corrispondenza (per cui continuo il programma)
                                boolEsistoStruttura = True
                                Exit For
                            End If
                        End With
                    Next

                    ' Exit For leaves the embedded-structure loop after the first unmatched one,
                    ' so a zone gets at most one such message however many structures fail to
                    ' match.
                    If Not boolEsistoStruttura Then
                        pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Le_strutture_disperdenti_conte & pZonaRiscaldata.Descrizione & My.Resources._non_sono_state_definite_corre, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|1", False)
                        pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                        pListaErrori_ZoneRiscaldate.Add(pErrore)
                        Exit For
                    End If
                Next
            End If

            '(Se è una zona di tipo residenziale (E1) allora mostro degli avvisi sulla non obbligatorietà)

            If pZonaRiscaldata.E_Residenziale AndAlso pZonaRiscaldata.boolACSassente AndAlso Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso Not Archivi.ClGlobal.prog.SuperBonus Then
                ' This warning is raised only for residential zones marked as having no DHW, and
                ' only when the project neither declares the building without a DHW plant nor has
                ' SuperBonus set. It carries a FAQ suggestion.
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.La_zona_riscaldata & pZonaRiscaldata.Descrizione & My.Resources._ha_una_destinazione_d_uso_residenziale_, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|1", True)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pErrore.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(TERMOLOG.Strumenti.clErrori11300.E_SUGGERIMENTO.ZONA_RESIDENZIALE_SENZA_ACS)
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If


            ' An empty Nu list skips the check. Otherwise Any flags the zone once if at least one
            ' value is zero or negative; for example, values 1.2, 0 and 0.8 give a single message.
            If pZonaRiscaldata.outINV.Qhw_2013_Nu.Count > 0 Then
                If (pZonaRiscaldata.outINV.Qhw_2013_Nu.Any(Function(x) x <= 0)) Then
                    ' C'è almeno un elemento <= 0
                    pErrore = New TERMOLOG.Strumenti.clErrore("Il parametro Nu per il calcolo del fabbisogno di ACS della zona [" & pZonaRiscaldata.Descrizione & My.Resources._è_nullo_o_negativo, pZonaRiscaldata.Descrizione & "|ZR|" & CStr(pZonaRiscaldata.Id) & "|1", True)
                    pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                    pListaErrori_ZoneRiscaldate.Add(pErrore)
                End If
            End If

        Next


        ' Checked after the loop, so an empty ZoneRiscaldate produces exactly this one message,
        ' with an empty locator.
        If ZoneRiscaldate.Count = 0 Then
            pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.L_edificio_è_privo_di_zone_ter, "", True)
            pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
            pListaErrori_ZoneRiscaldate.Add(pErrore)
        End If

        ' As the code uses them, boolStrutture_OK becomes True as soon as the zone has any
        ' dispersion. The ConTrasmittanza and ConAree flags become True when an offending
        ' dispersion is found. All three are reset for each zone.
        Dim boolStrutture_OK As Boolean = False
        Dim boolStrutture_ConTrasmittanza_OK As Boolean = False
        Dim boolStrutture_ConAree_OK As Boolean = False

        ' Second pass: the dispersion flags are gathered over all rooms of a zone, then each flag
        ' yields at most one message for that zone. Every message in this pass has an empty
        ' locator.
        For Each pZonaRiscaldata As clZonaRiscaldata_11300 In ZoneRiscaldate

            boolStrutture_OK = False
            boolStrutture_ConTrasmittanza_OK = False
            boolStrutture_ConAree_OK = False

            For Each pLocale As Archivi.Edificio.clLocale_11300 In pZonaRiscaldata.collLocali

                For Each pDispersione As Archivi.Edificio.clDispersione_11300 In pLocale.collDispersioni

                    boolStrutture_OK = True

                    ' Only a U of exactly 0 counts, and only for structure types whose enum value
                    ' is below L_Generico. The non-short-circuit And evaluates both sides.
                    If pDispersione.U = 0 And pDispersione.tipoStrutt < Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.L_Generico Then  'Verifico la trasmittanza, escludendo quelle di tipo 4 che non vanno testate
                        boolStrutture_ConTrasmittanza_OK = True
                    End If

                    ' Generic dispersions are left out of the area test. Any other type with an
                    ' AreaNetta of zero or less sets the flag.
                    If pDispersione.tipoStrutt <> Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.L_Generico Then  'Verifico l´area, escludendo quelle generiche che non hanno un area associata
                        If pDispersione.AreaNetta <= 0 Then
                            boolStrutture_ConAree_OK = True
                        End If
                    End If

                Next

                'Verifico che ci siano le finestre, altrimenti controllo che il locale serva anche come ricambio o ventilazione
                Dim boolServeComeServizio_Aeraz_O_Ricamb As Boolean = False
                ' A room with less than 0.1 of window area is tested for air-change flows. The
                ' services are tried in the order Ventilazione, Riscaldamento, Raffrescamento,
                ' stopping at the first that returns True.
                If pLocale.A_Finestre < 0.1 Then
                    'Verifica presenza portata ricambio

                    boolServeComeServizio_Aeraz_O_Ricamb = Errori_Rileva_Necessita_Aw_Locale_Per_Servizio(pLocale, Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione)
                    If Not boolServeComeServizio_Aeraz_O_Ricamb Then
                        boolServeComeServizio_Aeraz_O_Ricamb = Errori_Rileva_Necessita_Aw_Locale_Per_Servizio(pLocale, Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    End If
                    If Not boolServeComeServizio_Aeraz_O_Ricamb Then
                        boolServeComeServizio_Aeraz_O_Ricamb = Errori_Rileva_Necessita_Aw_Locale_Per_Servizio(pLocale, Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                    End If

                    ' One message is produced for each window-less room that provides air change
                    ' for one of the three services.
                    If boolServeComeServizio_Aeraz_O_Ricamb Then
                        pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Per_valutare_correttamente_la_0 & pLocale.Descrizione & My.Resources._per_la_zona & pZonaRiscaldata.Descrizione & "].", "", False)
                        pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                        pListaErrori_ZoneRiscaldate.Add(pErrore)
                    End If
                End If

            Next

            ' Raised when no room of the zone has a single dispersion.
            If boolStrutture_OK = False Then
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Non_hai_definito_le_strutture_ & pZonaRiscaldata.Descrizione & "].", "", False)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If

            If boolStrutture_ConAree_OK Then
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Alcune_strutture_disperdenti_a & pZonaRiscaldata.Descrizione & My.Resources._hanno_area_nulla_o_negativa, "", True)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If
            If boolStrutture_ConTrasmittanza_OK Then
                pErrore = New TERMOLOG.Strumenti.clErrore(My.Resources.Alcune_strutture_disperdenti_a & pZonaRiscaldata.Descrizione & My.Resources._hanno_trasmittanza_nulla, "", True)
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_ZoneRiscaldate.Add(pErrore)
            End If

        Next

    End Sub


    ''' <summary>
    ''' Returns True only when the room's record for the given service reports indirect flows and
    ''' the Aw of its L_RicambioAria flows sums to more than zero. For example, air-change flows of
    ''' 0.4 and 0.0 plus a flow of another type with 1.0 sum to 0.4, giving True; flows of other
    ''' types only give False.
    ''' </summary>
    Private Function Errori_Rileva_Necessita_Aw_Locale_Per_Servizio(locale As Archivi.Edificio.clLocale_11300, servizio As Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione) As Boolean

        On Error Resume Next

        ' The result starts as False, and only the aw > 0 branch changes it.
        Errori_Rileva_Necessita_Aw_Locale_Per_Servizio = False

        ' FindBy_Servizio is called twice: once for the flag and once to enumerate the flows.
        If locale.collVentilazione_Servizi.FindBy_Servizio(servizio).boolHoPortateIndirette Then
            Dim aw As Double = 0
            ' Flows of any other Tipologia are ignored in the sum.
            For Each portataIndiretta As Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta In locale.collVentilazione_Servizi.FindBy_Servizio(servizio).collPortateIndirette
                If portataIndiretta.Tipologia = Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta.E_Tipologia.L_RicambioAria Then
                    aw += portataIndiretta.Aw
                End If
            Next
            If aw > 0 Then
                Errori_Rileva_Necessita_Aw_Locale_Per_Servizio = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Sets HoDispersioni to whether any room in any heated zone has at least one dispersion. If
    ''' none is found, it adds a grave calculation error to gestioneProblematiche.
    ''' </summary>
    Private Sub Epix5_Controllo_AvereDispersioni()

        On Error Resume Next

        'Verifico se c'è almeno una dispersione nell'edificio
        HoDispersioni = False

        For Each pZonaRiscaldata As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each pLocale As Archivi.Edificio.clLocale_11300 In pZonaRiscaldata.collLocali
                If pLocale.collDispersioni.Count > 0 Then
                    HoDispersioni = True
                    ' Exit For leaves only the loop over rooms. The remaining zones are still
                    ' scanned, but the flag cannot return to False.
                    Exit For
                End If
            Next
        Next


        ' With no zones at all, the flag stays False, so this error is raised as well.
        If HoDispersioni = False Then
            Dim pErrore As New TERMOLOG.Strumenti.clErrore

            pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
            pErrore.Descrizione = My.Resources.Non_è_stata_assegnata_alcuna_d

            pErrore.Grave = True
            pErrore.ErroreDiCalcolo = True
            gestioneProblematiche.Add(pErrore)
            pErrore = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Adds a grave plant error when the transport service is not declared absent but the building
    ''' has no lift, escalator, goods lift or stairlift.
    ''' </summary>
    Private Sub Epix5_Controllo_AvereElementiTrasporto()


        On Error Resume Next

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then

            ' All four collections must be empty for the error. The non-short-circuit And
            ' evaluates every Count.
            If Edificio.Trasporto_Ascensori.Count = 0 And
            Edificio.Trasporto_ScaleMobili.Count = 0 And
            Edificio.Trasporto_MontaCarichi.Count = 0 And
            Edificio.Trasporto_MontaScale.Count = 0 Then

                Dim pErrore As New TERMOLOG.Strumenti.clErrore

                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                pErrore.Descrizione = My.Resources.Hai_attivato_il_servizio_di_tr

                pErrore.Grave = True
                pErrore.ErroreDiCalcolo = True
                gestioneProblematiche.Add(pErrore)
                pErrore = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Modalità anomale di funzionamento del programma:
    '''   questa verifica dovrebbe essere effettuata massivamente come estensione della importazione formato DBF caricati da Termocad, oppure quando si compila l´archivio climatizzazione
    ''' </summary>
    Public Sub Epix5_Controllo_CheOgniZRAbbiaRamificazioniAttive()

        On Error Resume Next


        ' These are String.Format templates: {0} is the zone description and {1} the service name.
        ' {1} appears three times in testoErroreRamificazione, and each occurrence is replaced.
        Dim testoErroreRamificazione As String
        Dim testoErroreVuoto As String
        testoErroreVuoto = "Manca l´impianto di riscaldamento collegato alla zona '{0}'. Torna nel menù climatizzazione invernale e inserisci il sistema impiantico e il generatore che scaldano la zona."
        testoErroreRamificazione = "Nel menu Zone per la zona '{0}' è indicata la presenza del servizio di '{1}' ma nel menu {1} non hai associato nessun sistema di {1}. Se il servizio è effettivamente presente collega il relativo sistema impiantistico, altrimenti disattiva il servizio dal menu Zone."

        Dim pErrore As TERMOLOG.Strumenti.clErrore

        'Verifico che ogni ZR abbia almeno una ramificazione associata alla climatizzazione Invernale.
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            ' A zone with no active heating ramification for StatoIMPIANTO_H gets one error.
            ' Otherwise every active ramification with an empty GUID_SI gets its own error, so
            ' three unlinked ramifications yield three errors.
            If zr.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).Count = 0 Then
                pErrore = New TERMOLOG.Strumenti.clErrore
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                pErrore.Descrizione = String.Format(testoErroreVuoto, zr.Descrizione)
                pErrore.Grave = True
                pErrore.ErroreDiCalcolo = True
                pErrore.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(TERMOLOG.Strumenti.clErrori11300.E_SUGGERIMENTO.No_Impianto_Invernale_per_zona)
                gestioneProblematiche.Add(pErrore)
                pErrore = Nothing
            Else
                For Each r As Archivi.cl_Ramificazione_H In zr.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)
                    If r.GUID_SI = "" Then
                        pErrore = New TERMOLOG.Strumenti.clErrore
                        pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                        pErrore.Descrizione = My.Resources.Almeno_una_delle_ramificazioni & zr.Descrizione & My.Resources._non_risulta_legata_ad_alcun_s
                        pErrore.Grave = True
                        pErrore.ErroreDiCalcolo = True
                        pErrore.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(TERMOLOG.Strumenti.clErrori11300.E_SUGGERIMENTO.No_Sistema_emissivo_per_ramificazione)
                        gestioneProblematiche.Add(pErrore)
                        pErrore = Nothing
                    End If
                Next

            End If
        Next

        'Verifico che le ZR con acs abbiano una ramificazione acs collegata ad un sistema di generazione.
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneConACS
            ' Each DHW zone is checked against its single active W ramification. A missing
            ' ramification uses the template with the ACS resource as {1}, while one with an empty
            ' GUID_SI gets the resource message. The suggestion code for the missing case is
            ' No_Impianto_Invernale_per_zona.
            If zr.Get_Ramificazione_W_Attiva(StatoIMPIANTO_W) Is Nothing Then
                pErrore = New TERMOLOG.Strumenti.clErrore
                pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                pErrore.Descrizione = String.Format(testoErroreRamificazione, zr.Descrizione, My.Resources.ACS)
                pErrore.Grave = True
                pErrore.ErroreDiCalcolo = True
                pErrore.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(TERMOLOG.Strumenti.clErrori11300.E_SUGGERIMENTO.No_Impianto_Invernale_per_zona)
                gestioneProblematiche.Add(pErrore)
                pErrore = Nothing
            Else
                If zr.Get_Ramificazione_W_Attiva(StatoIMPIANTO_W).GUID_SI = "" Then
                    pErrore = New TERMOLOG.Strumenti.clErrore
                    pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                    pErrore.Descrizione = My.Resources.La_ramificazione_attiva_della_ & zr.Descrizione & My.Resources._non_risulta_legata_ad_alcun_s0
                    pErrore.Grave = True
                    pErrore.ErroreDiCalcolo = True
                    pErrore.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(TERMOLOG.Strumenti.clErrori11300.E_SUGGERIMENTO.No_Sistema_emissivo_per_ramificazione)
                    gestioneProblematiche.Add(pErrore)
                    pErrore = Nothing
                End If
            End If
        Next

        'Verifico che le ZR con raffrescamento abbiano una ramificazione 
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            ' The cooling check is skipped entirely when the project declares no cooling plant.
            ' Otherwise it mirrors the heating check on ZoneRaffrescate: one templated error per
            ' zone without active C ramifications, else one error per ramification with an empty
            ' GUID_SI.
            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
                If zr.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C).Count = 0 Then
                    pErrore = New TERMOLOG.Strumenti.clErrore
                    pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                    pErrore.Descrizione = String.Format(testoErroreRamificazione, zr.Descrizione, My.Resources.Raffrescamento)
                    pErrore.Grave = True
                    pErrore.ErroreDiCalcolo = True
                    pErrore.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(TERMOLOG.Strumenti.clErrori11300.E_SUGGERIMENTO.No_Impianto_Invernale_per_zona)
                    gestioneProblematiche.Add(pErrore)
                    pErrore = Nothing
                Else
                    For Each r As Archivi.cl_Ramificazione_C In zr.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                        If r.GUID_SI = "" Then
                            pErrore = New TERMOLOG.Strumenti.clErrore
                            pErrore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                            pErrore.Descrizione = My.Resources.Almeno_una_delle_ramificazioni0 & zr.Descrizione & My.Resources._non_risulta_legata_ad_alcun_s1
                            pErrore.Grave = True
                            pErrore.ErroreDiCalcolo = True
                            pErrore.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(TERMOLOG.Strumenti.clErrori11300.E_SUGGERIMENTO.No_Sistema_emissivo_per_ramificazione)
                            gestioneProblematiche.Add(pErrore)
                            pErrore = Nothing
                        End If
                    Next

                End If
            Next

        End If
    End Sub

#End Region

End Class
