' Collects calculation problems into error lists before the calculation runs, in three checks:
' building structures and windows, heat generation plants, and general and climatic data. Each
' check takes a clGestioneProblematicheCalcolo and only appends clErrore entries to it, each with
' a category and, for most, a "name|TAG|Id" or section string naming where the problem is. The
' structure check reads materials and glazing from the relazione database named by
' nomeDB_RELAZIONE and prefers the in-memory opaque and window dictionaries when they hold
' entries. No check depends on another having run first.
Option Explicit On

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Partial Public Class cl11300_2017

    Inherits cl11300

    ''' <summary>
    ''' Checks opaque structures (material existence, thermal capacity, layer count), windows (glass
    ''' definition, shading factor) and, with analytic bordering zones, that each zone has
    ''' dispersions; every problem found is appended to the list passed in.
    ''' </summary>
    Private Sub Errori_Rileva_Strutture(ByVal pListaErrori_Strutture As clGestioneProblematicheCalcolo)

        Dim oStruttureDeclaredFROMDB As New clCollezioneMateriali
        ' Called on the same relazione database right before the declared materials are read from
        ' it, so the read comes after whatever it does to that data.
        clCollezioneMateriali.CorreggiCapacitaNulleRelazione(Me.nomeDB_RELAZIONE)
        oStruttureDeclaredFROMDB.RetrieveFromDBFastRelazione(Me.nomeDB_RELAZIONE)

        Dim STRUTTURE_DefinDaUtente As clCollezioneOpache
        ' Uses the in-memory opaque structures when the dictionary has entries; if it is Nothing
        ' or empty, the structures are loaded from the database instead.
        If Me.dictionaryOPACHE Is Nothing OrElse Me.dictionaryOPACHE.Count = 0 Then
            STRUTTURE_DefinDaUtente = New clCollezioneOpache
            STRUTTURE_DefinDaUtente.RetrieveFromDB(Me.nomeDB_RELAZIONE, progettoCorrente, False, False)
        Else
            STRUTTURE_DefinDaUtente = New clCollezioneOpache(Me.dictionaryOPACHE.Values.ToList)
        End If

        Dim oStruttureRequiredFROMDB As New clCollezioneOpache
        ' Loads only the structures of type Trasparenti; window glass names are later matched
        ' against these by description.
        oStruttureRequiredFROMDB.RetrieveFromDBFast(Me.nomeDB_RELAZIONE, clCollezioneOpache.ETIPOSTRUTTURA.Trasparenti, clCollezioneOpache.E_ORDINAOPACHE.Not_Specified, "", False)

        Dim oMat As Materiale
        Dim oErr As clErrore

        'verifica che i materiali delle strutture siano definiti
        For Each oStruttura As Opaca In STRUTTURE_DefinDaUtente
            ' Each material of the structure is looked up by Id among the materials declared in
            ' the database.
            For Each oMaterialeStruttura As Materiale In oStruttura.Materiali
                oMat = oStruttureDeclaredFROMDB.Find(oMaterialeStruttura.Id)

                If oMat Is Nothing Then
                    oErr = New clErrore(My.Resources.La_struttura & oStruttura.Nome & My.Resources._non_è_stata_definita_corretta, oStruttura.Nome & "|STRU|" & oStruttura.Id, True)
                    oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                    pListaErrori_Strutture.Add(oErr)
                    ' Leaves only the material loop, so a structure gets at most one
                    ' missing-material error and the outer loop moves on to the next structure.
                    Exit For
                End If

                ' Zero thermal capacity is reported only when the project uses analytic thermal
                ' capacity and the material's Tipo is not 0; oMat is known non-null here because
                ' the Nothing case exited above.
                If progettoCorrente.boolAnalitico_CapacitaTermica AndAlso oMat.Tipo <> 0 Then
                    If oMat.Capacita = 0 Then
                        oErr = New clErrore(My.Resources.Il_materiale & oMat.Nome & My.Resources._della_struttura & oStruttura.Nome & My.Resources._presenta_capacità_termica_nul, oStruttura.Nome & "|STRU|" & oStruttura.Id, True)
                        oErr.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.CAPACITA_TERMICA_NULLA)
                        oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                        pListaErrori_Strutture.Add(oErr)
                    End If
                End If
            Next
        Next
        oMat = Nothing
        oStruttureDeclaredFROMDB = Nothing


        Dim oFinestre As clCollezioneFinestre
        ' Same choice as for opaque structures: the window dictionary is used when it has entries,
        ' otherwise windows are read from the database ordered by name.
        If Me.dictionaryFINESTRE Is Nothing OrElse Me.dictionaryFINESTRE.Count = 0 Then
            oFinestre = New clCollezioneFinestre(folderTemp)
            oFinestre.RetrieveFromDB(Me.nomeDB_RELAZIONE, progettoCorrente, clCollezioneFinestre.E_ORDINA.Nome, "", False, False)
        Else
            oFinestre = New clCollezioneFinestre(folderTemp, Me.dictionaryFINESTRE.Values.ToList)
        End If

        Dim oVetro As Opaca
        Dim ggl_solare_cam_vt As Double
        ' Index 6 in the 0-based monthly irradiance arrays that the climate checks scan from 0 to
        ' 11; only this one month feeds the shading factor below.
        Dim IndxMese As Integer = 6

        For Each oFinestra As Finestra In oFinestre

            ' Windows whose final values were entered by the user skip every glass and shading
            ' check.
            If Not oFinestra.IndicatiDallUtenteValoriFinali Then

                'cerca w cam primo vetro tra strutture oStruttureRequiredFROMDB
                oVetro = oStruttureRequiredFROMDB.FindByDesc(oFinestra.primoVetro.NomeOpaca_Vetro)

                If oVetro Is Nothing Then
                    'non trovato
                    oErr = New clErrore(My.Resources.Il_vetro & oFinestra.primoVetro.NomeOpaca_Vetro & My.Resources._della_finestra & oFinestra.Nome & My.Resources._non_è_stato_definito_Verifica, oFinestra.Nome & "|FIN|" & oFinestra.Id, True)
                    oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                    pListaErrori_Strutture.Add(oErr)
                End If

                ' The second glass is looked up only for windows flagged Doppio; single windows
                ' never touch secondoVetro.
                If oFinestra.Doppio Then
                    'cerca w cam secondo vetro tra strutture oStruttureRequiredFROMDB
                    oVetro = oStruttureRequiredFROMDB.FindByDesc(oFinestra.secondoVetro.NomeOpaca_Vetro)

                    If oVetro Is Nothing Then
                        'non trovato 
                        oErr = New clErrore(My.Resources.Il_vetro & oFinestra.secondoVetro.NomeOpaca_Vetro & My.Resources._della_finestra & oFinestra.Nome & My.Resources._non_è_stato_definito_Verifica, oFinestra.Nome & "|FIN|" & oFinestra.Id, True)
                        oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                        pListaErrori_Strutture.Add(oErr)
                    End If
                End If


                ' The empty branch means only windows with mobile shading get the shading factor
                ' check.
                If oFinestra.boolNessunaSchermaturaMobile Then
                Else
                    Select Case oFinestra.cmbTipoSchermaturaSolare
                        Case Finestra.E_SCHERMATURA_SOLARE_TIPO.senzaSchermatura
                            ggl_solare_cam_vt = oFinestra.ggl_sh_su_ggl

                        Case Else
                            ' Share of direct over total horizontal irradiance for the chosen
                            ' month; for example direct 200 and diffuse 100 give 200 / 300 ≈
                            ' 0.667.
                            Dim irr_Diretta As Double = progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(IndxMese) / (progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(IndxMese) + progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(IndxMese))

                            ' Blends the diffuse and beam shaded factors by that share; with 0.667
                            ' the result is ggl_sh_d × 0.333 + ggl_sh_b × 0.667.
                            ggl_solare_cam_vt = (oFinestra.ggl_sh_d * (1.0 - irr_Diretta) + oFinestra.ggl_sh_b * irr_Diretta) / 1
                    End Select

                    ' A blended or unshaded factor of zero or below is reported as an
                    ' ERRORE-category problem for the window.
                    If ggl_solare_cam_vt <= 0 Then
                        ' ERRORE NON bloccante
                        oErr = New clErrore(My.Resources.Le_caratteristiche_delle_scher & oFinestra.Nome & My.Resources._non_sono_definite_correttamen, oFinestra.Nome & "|FIN|" & oFinestra.Id, True)
                        oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                        pListaErrori_Strutture.Add(oErr)
                    End If
                End If
            End If
        Next
        oFinestre = Nothing
        oVetro = Nothing


        Dim N_stratiNOgas As Integer
        '-------------------------------------------------------------------
        For Each opacaFromDB As Archivi.Elementi.Opaca In STRUTTURE_DefinDaUtente
            'ciclo per tutte le strutture opache trovate
            If Not opacaFromDB.Nome Is Nothing Then

                ' The count includes every material of the structure; the check below reports any
                ' structure with fewer than three.
                N_stratiNOgas = opacaFromDB.Materiali.Count
                If N_stratiNOgas < 3 Then

                    ' An Id of 0 gets the message about dispersions pointing to a non-existent
                    ' structure instead of a layer-count message.
                    If opacaFromDB.Id = 0 Then
                        oErr = New clErrore("Una o più dispersioni sono associate a una struttura inesistente. Controlla l'involucro con 'Analizza'", "|STRU|" & opacaFromDB.Id, True)
                    Else

                        If N_stratiNOgas = 0 Then
                            ' ERRORE NON bloccante
                            oErr = New clErrore(My.Resources.La_struttura_cite & opacaFromDB.Nome & My.Resources._cite_non_possiede_alcuno_stra, opacaFromDB.Nome & "|STRU|" & opacaFromDB.Id, True)
                        Else
                            ' Structures with one or two layers get this message, built with False
                            ' as the third argument where the other branches pass True; for
                            ' example two materials land here, zero materials land in the branch
                            ' above.
                            oErr = New clErrore(My.Resources.La_struttura_cite & opacaFromDB.Nome & My.Resources._cite_ha_meno_di_tre_strati_Ve, opacaFromDB.Nome & "|STRU|" & opacaFromDB.Id, False)
                        End If

                    End If
                    ' Every branch above assigns oErr, so the entry added here is the one just
                    ' built for this structure.
                    oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                    pListaErrori_Strutture.Add(oErr)
                End If
            End If
        Next
        STRUTTURE_DefinDaUtente = Nothing


        '-------------------------------------------------------------------
        Dim N_Zone As Integer = 0

        ' When the zone collection is Nothing, N_Zone stays 0 and the zone check is skipped.
        If Not Me.ZoneNON_e_SerreSolari Is Nothing Then
            N_Zone = Me.ZoneNON_e_SerreSolari.Count
        End If


        If N_Zone > 0 Then

            If progettoCorrente.boolAnalitico_ZoneConfinanti Then

                For Each _Zona As clZonaConfinante In Me.ZoneNON_e_SerreSolari
                    ' N_Zone is reused to hold this zone's dispersion count; a zone with none gets
                    ' a ZONE-category entry carrying its description.
                    N_Zone = 0
                    N_Zone = _Zona.collDispersioni.Count
                    If N_Zone = 0 Then
                        oErr = New clErrore(String.Format(My.Resources.Le_dispersioni_termiche_della_0, _Zona.Descrizione), "", False)

                        oErr.Categoria = clErrore.E_CATEGORIA.ZONE
                        oErr.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.Error_Schermature_solare_da_definire)
                        pListaErrori_Strutture.Add(oErr)
                    End If
                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Checks thermal plants: proportioning factors above 1, combined plants against the building's
    ''' centralised services, and, when isLogicalInterno(False) is True, that each provided service
    ''' has at least one plant.
    ''' </summary>
    Private Sub Errori_Rileva_Generazione(ByVal pListaErrori_Generatore As clGestioneProblematicheCalcolo)

        ' With this in effect, a run-time error in any statement makes execution continue with the
        ' next statement instead of reaching the caller.
        On Error Resume Next
        Dim oErr As clErrore

        For Each oCentrale As cl_CentraleTermica In Me.CentraliTermiche

            ' The factor is read from FattoriDiProporzionamento by the plant's GUID; any value
            ' above 1 is reported under general data.
            If Me.FattoriDiProporzionamento.Item(oCentrale.GUID) > 1 Then
                oErr = New clErrore(String.Format(My.Resources.Centrale_0_il_valore_di_ripart, oCentrale.Nome), "Dati generali", True)
                oErr.Categoria = clErrore.E_CATEGORIA.DATI_GENERALI
                pListaErrori_Generatore.Add(oErr)
            End If

        Next

        ' The combined-plant check runs only for a building with exactly one unit that has both a
        ' heating and a hot-water system and at least one of the two services centralised.
        If Me.Edificio.UnitàImmobiliari.Count = 1 Then

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then

                If Edificio.CENTRALIZZATO_Riscaldamento OrElse Edificio.CENTRALIZZATO_ACS Then
                    'cerca combined
                    For index As Integer = 0 To Me.CentraliTermiche.Count - 1
                        ' A plant serving both H and W is combined; if heating is not centralised,
                        ' or else hot water is not, the matching message is added and the search
                        ' stops at the first such plant.
                        If Me.CentraliTermiche(index).Serve_H AndAlso Me.CentraliTermiche(index).Serve_W Then

                            If Not Edificio.CENTRALIZZATO_Riscaldamento Then
                                oErr = New clErrore(String.Format(My.Resources.La_centrale_0_è_combinata_ma_h, Me.CentraliTermiche(index).Nome), "Dati generali", True)
                                oErr.Categoria = clErrore.E_CATEGORIA.DATI_GENERALI
                                pListaErrori_Generatore.Add(oErr)
                                Exit For

                            ElseIf Not Edificio.CENTRALIZZATO_ACS Then
                                oErr = New clErrore(String.Format(My.Resources.La_centrale_0_è_combinata_ma_h0, Me.CentraliTermiche(index).Nome), "Dati generali", True)
                                oErr.Categoria = clErrore.E_CATEGORIA.DATI_GENERALI
                                pListaErrori_Generatore.Add(oErr)
                                Exit For

                            End If
                        End If
                    Next
                End If
            End If
        End If

        If TERMOLOG.Strumenti.Programma.isLogicalInterno(False) Then


            'verify
            Dim almenocentrale As Boolean
            ' For each service the project does not mark as absent, the matching plant getter must
            ' return at least one plant, or a calculation error pointing to "Centrale||" is added.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then

                almenocentrale = CentraliTermiche.GetCentraliH().Count > 0
                If Not almenocentrale Then

                    oErr = New clErrore("Servizio Riscaldamento: non ho trovato nessuna centrale termica", "Generazione", True)
                    oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                    oErr.ErroreDiCalcolo = True
                    oErr.GoToDove = "Centrale||"
                    pListaErrori_Generatore.Add(oErr)
                End If
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then

                almenocentrale = CentraliTermiche.GetCentraliW().Count > 0
                If Not almenocentrale Then

                    oErr = New clErrore("Servizio ACS: non ho trovato nessuna centrale termica", "Generazione", True)
                    oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                    oErr.ErroreDiCalcolo = True
                    oErr.GoToDove = "Centrale||"
                    pListaErrori_Generatore.Add(oErr)
                End If
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then

                almenocentrale = CentraliTermiche.GetCentraliC().Count > 0
                If Not almenocentrale Then

                    oErr = New clErrore("Servizio Raffrescamento: non ho trovato nessuna centrale termica", "Generazione", True)
                    oErr.Categoria = clErrore.E_CATEGORIA.ERRORE
                    oErr.ErroreDiCalcolo = True
                    oErr.GoToDove = "Centrale||"
                    pListaErrori_Generatore.Add(oErr)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks manual S/V inputs for each building unit and the monthly climatic data of the
    ''' project's municipality, appending every problem found.
    ''' </summary>
    Private Sub Errori_Rileva_DatiGenerali(ByVal pListaErrori_DatiGenerali As clGestioneProblematicheCalcolo)

        On Error Resume Next
        Dim oErr As clErrore
        ' The volume, surface and S/V checks run only when SVAuto_2013 is False, and every entry
        ' points to "Relazione|SV".
        If Edificio.SVAuto_2013 = False Then

            For Each uniImmobiliare As UnitàImmobiliare In Me.Edificio.UnitàImmobiliari

                If uniImmobiliare.VolumeLordo_H_2013 <= 0 Then
                    oErr = New clErrore("Hai impostato il calcolo S/V su manuale" & vbCrLf & My.Resources.Il_volume_lordo_riscaldato_tot & uniImmobiliare.Nome & My.Resources._è_nullo_o_negativo, "Dati generali", True)
                    oErr.Categoria = clErrore.E_CATEGORIA.DATI_GENERALI
                    oErr.GoToDove = "Relazione|SV"
                    pListaErrori_DatiGenerali.Add(oErr)
                End If

                If uniImmobiliare.Superficie_2013 <= 0 Then
                    oErr = New clErrore("Hai impostato il calcolo S/V su manuale" & vbCrLf & My.Resources.La_superficie_disperdente_tota0 & uniImmobiliare.Nome & My.Resources._è_nulla_o_negativa, "Dati generali", True)
                    oErr.Categoria = clErrore.E_CATEGORIA.DATI_GENERALI
                    oErr.GoToDove = "Relazione|SV"
                    pListaErrori_DatiGenerali.Add(oErr)
                End If

                ' The S/V bounds are checked only when both volume and surface are non-zero;
                ' negative values already reported above still reach this test.
                If Not uniImmobiliare.VolumeLordo_H_2013 = 0 And Not uniImmobiliare.Superficie_2013 = 0 Then

                    ' Values below 0.01 count as too small and values above 2 as too large; for
                    ' example 0.3 passes both tests.
                    If uniImmobiliare.SsuV_2013 < 0.01 Then
                        oErr = New clErrore("Hai impostato il calcolo S/V su manuale" & vbCrLf & My.Resources.Il_valore_del_fattore_di_forma1 & uniImmobiliare.Nome & My.Resources._è_molto_piccolo_Verificare_i_, "Dati generali", True)
                        oErr.Categoria = clErrore.E_CATEGORIA.DATI_GENERALI
                        oErr.GoToDove = "Relazione|SV"
                        pListaErrori_DatiGenerali.Add(oErr)

                    ElseIf uniImmobiliare.SsuV_2013 > 2 Then

                        oErr = New clErrore("Hai impostato il calcolo S/V su manuale" & vbCrLf & My.Resources.Il_valore_del_fattore_di_forma1 & uniImmobiliare.Nome & My.Resources._è_molto_elevato_Verificare_i_, "Dati generali", True)
                        oErr.Categoria = clErrore.E_CATEGORIA.DATI_GENERALI
                        oErr.GoToDove = "Relazione|SV"
                        pListaErrori_DatiGenerali.Add(oErr)

                    End If
                End If

            Next
        End If

        'Verifica che i dati climatici siano stati inseriti

        Dim nzero As Boolean = True
        ' nzero stays True only if all 36 monthly values (direct, diffuse, temperature) are zero;
        ' the first non-zero value clears it and ends the loop, e.g. a non-zero January direct
        ' value stops at month 0.
        For mese As Integer = 0 To 11

            If progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(mese) <> 0 Then nzero = False
            If progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(mese) <> 0 Then nzero = False
            If progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese) <> 0 Then nzero = False
            If Not nzero Then Exit For
        Next


        ' All-zero data gives a single missing-climate-data entry; otherwise the second loop looks
        ' for negative irradiance and all-zero temperatures.
        If nzero Then
            oErr = New clErrore(My.Resources.Mancano_i_dati_climatici_e_di_ & progettoCorrente.Comune & "].", "Dati generali", True)
            oErr.Categoria = clErrore.E_CATEGORIA.DATI_CLIMATICI
            pListaErrori_DatiGenerali.Add(oErr)

        Else
            Dim presentanovaloriNaturaliNegativi As Boolean = False
            Dim presentanovaloritemperatureNull As Boolean = True
            ' Scans all twelve months again; the first month with negative direct or diffuse
            ' irradiance adds one entry, and the flag keeps later negative months from adding
            ' more.
            For mese As Integer = 0 To 11

                If progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese) <> 0 Then presentanovaloritemperatureNull = False
                If Not presentanovaloriNaturaliNegativi AndAlso (progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(mese) < 0 OrElse progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(mese) < 0) Then
                    presentanovaloriNaturaliNegativi = True
                    oErr = New clErrore(My.Resources.I_dati_delle_irradizione_solar & progettoCorrente.Comune & My.Resources._presentano_alcuni_valori_nega, "Dati generali", True)
                    oErr.Categoria = clErrore.E_CATEGORIA.DATI_CLIMATICI
                    pListaErrori_DatiGenerali.Add(oErr)

                    ' The loop goes on so that every month is still tested for a non-zero
                    ' temperature.
                End If

            Next
            ' Set only when every monthly temperature is zero; this entry passes False as the
            ' third argument where the other climatic entries pass True.
            If presentanovaloritemperatureNull Then
                oErr = New clErrore(My.Resources.I_dati_delle_temperature_mensi & progettoCorrente.Comune & My.Resources._presentano_alcuni_valori_null, "Dati generali", False)
                oErr.Categoria = clErrore.E_CATEGORIA.DATI_CLIMATICI
                pListaErrori_DatiGenerali.Add(oErr)

            End If
        End If


    End Sub

End Class
