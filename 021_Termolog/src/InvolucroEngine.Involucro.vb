' Computes envelope quantities for heated zones: monthly solar irradiation (a reference yearly
' average for Roma and a cache per tilt and orientation), zone thermal capacity, Ba factors
' towards adjoining heated buildings, and the transmission and ventilation sequence. Results are
' written into outINV objects held by the class, zones, rooms and dispersions. Each routine also
' builds a text log with a StringBuilder, often saved through swrScriviTXT.
' INVOLUCRO_CapacitaTermica picks the analytic or tabular path; the analytic path gets C1 and C2
' per dispersion from INVOLUCRO_Calcolo_Sfasamento_C1_C2, which reads the structure dictionaries.
' Every routine uses On Error Resume Next, so a failing statement is skipped and execution goes
' on.
Partial Public Class clInvolucro_2017
    Inherits clInvolucro

#Region "IRRADIAZIONE"

    ''' <summary>
    ''' Loads Roma from the database, computes the twelve monthly horizontal irradiations with
    ''' clSole, sums them and divides by 12. If the average comes out NaN, it copies Roma's data
    ''' from the archive into folderTemp and jumps back once to retry. The returned text holds the
    ''' log of every attempt.
    ''' </summary>
    Private Function INVOLUCRO_Media_Annuale_Su_Piano_Orizzontale_ROMA() As String
        ' Because errors are swallowed, a failed load or calculation does not stop the function; a
        ' NaN average is what triggers the retry.
        On Error Resume Next

        Dim sb As New System.Text.StringBuilder

        ' True while the one retry is still available; it is cleared before the jump, so a second
        ' NaN ends the function instead of looping.
        Dim eseguiAnalisiSenzaRoma As Boolean = True

        Dim comRoma As New Archivi.Elementi.Comune

' Target of the single retry; sb is not cleared, so the log keeps the first attempt's lines
' followed by the second's.
Ese_Analisi:
        comRoma.RetrieveFromDbSqlCE("Roma", Strumenti.Programma.Nome_db)

        sb.Append("Latitudine sessagesimale utilizzata [Comune di Roma]: ")
        sb.AppendLine(CStr(comRoma.Latitudine_sessagesimale))

        sb.AppendLine(String.Empty)
        sb.AppendLine("Calcolo IRRADIAZIONE MEDIA ANNUALE SUL PIANO ORIZZONTALE - Comune di Roma")

        ' Reset before summing, since NaN plus any value stays NaN and the retry would otherwise
        ' inherit the failed sum.
        outINV.Sole_MediaAnnuale_PianoOrizzontale_ROMA = 0

        Dim x As New Archivi.Solare.clSole(comRoma.Latitudine_sessagesimale)

        For i As Integer = 0 To 11
            ' Beta and gamma are passed as Nothing, so the value is on the horizontal plane, from
            ' Roma's 2013 diffuse and direct horizontal data and the project's monthly albedo;
            ' month i runs 0 to 11 while MonthName needs 1 to 12.
            x.Calcola_IRRADIANZA_PerBetaGamma(False, i, Nothing, Nothing, Archivi.clProgetto.function_Albedo(progettoCorrente.Albedo_Mensile(i)), comRoma.Irradiazione_Diffusa_H_2013(i), comRoma.Irradiazione_Diretta_H_2013(i), Nothing)

            sb.Append("Mese: ")
            sb.Append(MonthName(i + 1))
            sb.Append(" - Irradiazione su piano orizzontale: ")
            sb.AppendLine(CStr(x.H_GG_SenzaOstruzioni(i)))

            outINV.Sole_MediaAnnuale_PianoOrizzontale_ROMA += x.H_GG_SenzaOstruzioni(i)
        Next
        x = Nothing

        ' Example: monthly values summing to 180 give 15; a single NaN month makes the whole
        ' average NaN.
        outINV.Sole_MediaAnnuale_PianoOrizzontale_ROMA /= 12

        sb.Append("Irradiazione media annuale sul piano orizzontale - Comune di ROMA: ")
        sb.AppendLine(CStr(outINV.Sole_MediaAnnuale_PianoOrizzontale_ROMA))

        sb.AppendLine(String.Empty)

        'Ricontrollo Roma
        If Double.IsNaN(outINV.Sole_MediaAnnuale_PianoOrizzontale_ROMA) AndAlso eseguiAnalisiSenzaRoma Then

            sb.AppendLine("Errore nei dati - Aggiorno i dati di ROMA e riprovo")
            sb.AppendLine(String.Empty)

            ' Refreshes the Roma record that the retry will read back with RetrieveFromDbSqlCE.
            Archivi.Elementi.Comune.CopiaComune_DaArchivioaRelazione(folderTemp, "Roma")

            eseguiAnalisiSenzaRoma = False
            GoTo Ese_Analisi

        End If

        comRoma = Nothing

        Return sb.ToString()

    End Function

    ''' <summary>
    ''' Computes the twelve monthly irradiations for the dispersion's beta and gamma and stores the
    ''' clSole object in outINV.dct_Sole_per_beta_gamma under function_KEY_Sole_per_beta_gamma(beta,
    ''' gamma). Dispersions sharing the same pair reuse that entry, and for them an empty string is
    ''' returned.
    ''' </summary>
    Private Function INVOLUCRO_Irradiazione_Mese_per_beta_gamma( _
                                                                ByVal Provincia_Latitudine_sessagesimale As Double, _
                                                                disp As Archivi.Edificio.clDispersione_11300 _
                                                                ) As String
        On Error Resume Next

        Dim x As Archivi.Solare.clSole


        Dim sb As New System.Text.StringBuilder


        'Calcolo solo le prime volte i dati solari
        If outINV.dct_Sole_per_beta_gamma.ContainsKey(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)) Then Return sb.ToString

        'Calcolo irradiazione per beta e gamma
        x = New Archivi.Solare.clSole(Provincia_Latitudine_sessagesimale)

        ' Uses the project's calculation municipality data and the dispersion's angles in radians;
        ' obstructions are left for the per-element step, as the comment below says.
        For i As Integer = 0 To 11

            '2013 - nel calcolo considero inizialmente l'irradiazione senza ostruzioni
            'rimando la considerazione delle ostruzioni a quando considero l'irradiazione 
            'specifica per ogni elemento disperdente
            x.Calcola_IRRADIANZA_PerBetaGamma(False, i, disp.gamma_radianti, disp.beta_radianti, Archivi.clProgetto.function_Albedo(progettoCorrente.Albedo_Mensile(i)), progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(i), progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(i), Nothing)

            sb.Append("Mese: ")
            sb.Append(MonthName(i + 1))
            sb.Append(" - gamma: ")
            sb.Append(disp.gamma)
            sb.Append(" - beta: ")
            sb.AppendLine(CStr(disp.beta))

            sb.Append("Irradiazione orizz DIFFUSA di partenza: ")
            sb.AppendLine(CStr(progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(i)))

            sb.Append("Irradiazione orizz DIRETTA di partenza: ")
            sb.AppendLine(CStr(progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(i)))

            sb.Append("Irradiazione per gamma e beta: ")
            sb.AppendLine(CStr(x.H_GG_SenzaOstruzioni(i)))
            sb.AppendLine(String.Empty)

        Next

        ' Added only after all twelve months are computed, so the cache never holds a partially
        ' filled entry from this loop.
        outINV.dct_Sole_per_beta_gamma.Add(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma), x)
        x = Nothing

        Return sb.ToString

    End Function

#End Region

#Region "CAPACITA TERMICA"

    ''' <summary>
    ''' Both paths add each zone's capacity into outINV.Cm_sc_J_K; the choice depends only on
    ''' boolAnalitico_CapacitaTermica.
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_CapacitaTermica()
        On Error Resume Next

        If (progettoCorrente.boolAnalitico_CapacitaTermica) Then
            INVOLUCRO_CapacitaTermica_Analitico()
        Else
            INVOLUCRO_CapacitaTermica_Tabellare()
        End If

    End Sub

    Private Sub INVOLUCRO_CapacitaTermica_Analitico()
        On Error Resume Next
        Dim zr As Archivi.Edificio.clZonaRiscaldata_11300

        AggiornaStato(My.Resources.Calcolo_capacità_termica_anali)

        ' Each heated zone gets its own report file from the per-zone routine.
        For Each zr In ZoneRiscaldate_INV
            INVOLUCRO_CapacitaTermica_Analitico_ZoneRiscaldate(zr)
        Next

    End Sub

    ''' <summary>
    ''' For each room and each dispersion flagged Utilizzato_nel_Calcolo_CapacitaTermica, gets C1
    ''' and C2, sets C = (C1 + C2) × AreaNetta (halved for internal walls) and adds C × 1000 into
    ''' the zone's Cm_J_K. Example: C1 = 50, C2 = 0 and area 10 give C = 500 and 500000 added; as an
    ''' internal wall, 250 and 250000.
    ''' </summary>
    Private Sub INVOLUCRO_CapacitaTermica_Analitico_ZoneRiscaldate(ZR As Archivi.Edificio.clZonaRiscaldata_11300)

        On Error Resume Next

        Dim x As Archivi.Edificio.clDispersione_11300
        Dim sb As New System.Text.StringBuilder


        sb.Append("Zona riscaldata: ")
        sb.AppendLine(ZR.Descrizione)
        sb.AppendLine(String.Empty)


        For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali

            sb.Append("Locale: ")
            sb.AppendLine(loc.Descrizione)
            sb.AppendLine(String.Empty)

            For Each x In loc.collDispersioni.Where(Function(d) d.Utilizzato_nel_Calcolo_CapacitaTermica)

                sb.Append("Dispersione: ")
                sb.Append(x.Elemento_Disperdente)
                sb.Append(" - Area dispersione: ")
                sb.AppendLine(Format(x.AreaNetta, "#,##0.00"))

                sb.Append("Verso: ")
                sb.Append(x.Verso)
                sb.Append(" - Direzione: ")
                sb.AppendLine(x.Direzione)

                sb.Append("Gamma: ")
                sb.Append(x.gamma)
                sb.Append(" - Beta: ")
                sb.AppendLine(CStr(x.beta))

                ' Must run before C is formed because it fills C1 and C2; when no structure is
                ' found they keep whatever values they already had.
                INVOLUCRO_Calcolo_Sfasamento_C1_C2(x)

                'Moltiplico C1 e C2 per area
                If String.Equals(x.Verso, "Locale interno alla zona", StringComparison.CurrentCultureIgnoreCase) Then
                    'devo dividere per 2 poichè C/Cm riferito al locale del dischetto
                    'Cm voleva specificato per metro quadrato del locale - con l'assunzione che locale sia dischetto la Cm è la media delle capacità termiche - ciò equivale a dividere per 2 anche la cm totale
                    x.OutINV.C = (CSng((x.OutINV.C1 + x.OutINV.C2) * x.AreaNetta / 2.0))
                Else
                    x.OutINV.C = CSng((x.OutINV.C1 + x.OutINV.C2) * x.AreaNetta)
                End If

                ' The area sums are additive, so the zone and room totals build on the values they
                ' hold on entry.
                ZR.outINV.sommaAreaDisperdente_perCM += x.AreaNetta
                loc.outINV.sommaAreaDisperdente_perCM += x.AreaNetta

                sb.Append("C1 [kJ/K]: ")
                sb.AppendLine(CStr(x.OutINV.C1))

                sb.Append("C2 [kJ/K]: ")
                sb.AppendLine(CStr(x.OutINV.C2))

                sb.Append("C [kJ/K]: ")
                sb.AppendLine(CStr(x.OutINV.C))

                sb.AppendLine(String.Empty)

                ZR.outINV.Cm_J_K += x.OutINV.C * 1000

            Next

        Next

        ' The zone total feeds the building total only after all its rooms are processed.
        outINV.Cm_sc_J_K += ZR.outINV.Cm_J_K

        sb.Append("Capacità termica della zona [J/K]: ")
        sb.AppendLine(CStr(ZR.outINV.Cm_J_K))


        ' One file per zone, named with the zone's description.
        swrScriviTXT("CapacitaTermica_Analitica_Zona_" & ZR.Descrizione, sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub

    Private Sub INVOLUCRO_CapacitaTermica_Tabellare()
        On Error Resume Next
        Dim zr As Archivi.Edificio.clZonaRiscaldata_11300

        AggiornaStato(My.Resources.Calcolo_capacità_termica_tabel)

        For Each zr In ZoneRiscaldate_INV
            INVOLUCRO_CapacitaTermica_Tabellare_ZoneRiscaldate(zr)
        Next

    End Sub

    ''' <summary>
    ''' Gives every used dispersion the zone's input C'm per square metre, sets C = C'm × AreaNetta
    ''' and adds C × 1000 to the zone's Cm_J_K. Example: 165 × 20 m² gives 3300, so 3300000 is
    ''' added. A zone with no used dispersion gets its input × 1000 instead.
    ''' </summary>
    Private Sub INVOLUCRO_CapacitaTermica_Tabellare_ZoneRiscaldate(ZR As Archivi.Edificio.clZonaRiscaldata_11300)

        On Error Resume Next

        Dim x As Archivi.Edificio.clDispersione_11300
        Dim sb As New System.Text.StringBuilder
        ' Set as soon as any dispersion passes the filter; it decides which branch sets the zone
        ' capacity below.
        Dim dispUtilizzatoNelCalcolo As Boolean = False

        sb.Append("Zona riscaldata: ")
        sb.AppendLine(ZR.Descrizione)
        sb.AppendLine(String.Empty)


        For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali

            sb.Append("Locale: ")
            sb.AppendLine(loc.Descrizione)
            sb.AppendLine(String.Empty)

            For Each x In loc.collDispersioni.Where(Function(d) d.Utilizzato_nel_Calcolo_CapacitaTermica)

                dispUtilizzatoNelCalcolo = True

                sb.Append("Dispersione: ")
                sb.Append(x.Elemento_Disperdente)
                sb.Append(" - Area dispersione: ")
                sb.AppendLine(Format(x.AreaNetta, "#,##0.00"))

                sb.Append("Verso: ")
                sb.Append(x.Verso)
                sb.Append(" - Direzione: ")
                sb.AppendLine(x.Direzione)

                sb.Append("Gamma: ")
                sb.Append(x.gamma)
                sb.Append(" - Beta: ")
                sb.AppendLine(CStr(x.beta))

                ' The same per-area value applies to every dispersion of the zone, whatever its
                ' structure.
                x.OutINV.CprimoM = CSng(ZR.CmTabellare_INPUT_kJ_m2K)

                x.OutINV.C = CSng(x.OutINV.CprimoM * x.AreaNetta)


                ZR.outINV.sommaAreaDisperdente_perCM += x.AreaNetta
                loc.outINV.sommaAreaDisperdente_perCM += x.AreaNetta

                sb.Append("C'm [kJ/m²K]: ")
                sb.AppendLine(CStr(x.OutINV.CprimoM))

                sb.Append("C [kJ/K]: ")
                sb.AppendLine(CStr(x.OutINV.C))

                sb.AppendLine(String.Empty)

                ZR.outINV.Cm_J_K += x.OutINV.C * 1000

            Next

        Next

        ' In the else branch, input 165 gives Cm_J_K = 165000, which replaces any earlier zone
        ' value and is not added to outINV.Cm_sc_J_K.
        If dispUtilizzatoNelCalcolo Then
            outINV.Cm_sc_J_K += ZR.outINV.Cm_J_K
        Else
            'Posso non avere dispersioni poichè tutte verso edifici confinanti e il calcolo è tabellare
            ZR.outINV.Cm_J_K = ZR.CmTabellare_INPUT_kJ_m2K * 1000
        End If

        sb.Append("Capacità termica della zona [J/K]: ")
        sb.AppendLine(CStr(ZR.outINV.Cm_J_K))

        swrScriviTXT("CapacitaTermica_Tabellare_Zona_" & ZR.Descrizione, sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub

    ''' <summary>
    ''' Fills disp.OutINV.C1 and C2. For ground-contact dispersions, it finds the floor property for
    ''' IDStruttura, then the first opaque structure of floor or contro-terra type whose name
    ''' matches case-insensitively, and uses its id. Precalculated structures take C1 from Capacita;
    ''' all others read dict_CALCOLO_SFASAMENTO. In both cases C2 is filled only when Verso is the
    ''' ground value.
    ''' </summary>
    Private Function INVOLUCRO_Calcolo_Sfasamento_C1_C2( _
        disp As Archivi.Edificio.clDispersione_11300 _
         ) As Double
        On Error Resume Next

        Dim IDStrutturaUtilizzato As Integer = disp.IDStruttura

        'Capacita PROPRIETA CERTIFICATA 11079-2 2017 - pavimento a contatto col terreno
        If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then

            'Bisogna andare a prendere appropriate proprietà della struttura
            Dim ProprietaPavimentoControterra As Archivi.Elementi.Pavimento = dict_STRUTTURE_VERSO_TERRENO(disp.IDStruttura)
            ' Reset so that an unmatched name leaves 0 and the later lookup is skipped rather than
            ' using the floor's own IDStruttura.
            IDStrutturaUtilizzato = 0

            ' gb_Strutture is scanned from index 1 up to gb_numStrutture, and the first match
            ' wins.
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture

                With progettoCorrente.IstanzaProprieta.gb_Strutture(i)

                    If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_TRASPARENTE_O_OPACA And (.TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO Or .TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.Contro_Terra) Then
                        If .Nome.ToLower = ProprietaPavimentoControterra.PavimentoControterra.ToLower Then
                            IDStrutturaUtilizzato = .id
                            Exit For
                        End If
                    End If

                End With

            Next

        End If

        'Reperisco info anche per qualsiasi tipoProprieta (anche P_Controterra)
        If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then

            ' The precalculated branch uses IDStruttura directly, not IDStrutturaUtilizzato.
            Dim x As Archivi.Elementi.Precalcolata = dict_PRECALCOLATE(disp.IDStruttura)
            disp.OutINV.C1 = CSng(x.Capacita)

            ' Verso is compared as text, case-insensitively, with the string form of
            ' E_VERSO.TERRENO; other directions get C2 = 0.
            If disp.Verso.ToLower = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.TERRENO).ToLower Then
                disp.OutINV.C2 = CSng(x.Capacita)
            Else
                disp.OutINV.C2 = 0
            End If

        Else

            ' An id of 0 (no matching floor structure) skips the lookup entirely.
            If IDStrutturaUtilizzato > 0 Then

                Dim x As Archivi.Sfasamento.Sfasamento_Calcolo = dict_CALCOLO_SFASAMENTO(IDStrutturaUtilizzato)
                disp.OutINV.C1 = x.Risultati.CapacitaTermica1

                If disp.Verso.ToLower = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.TERRENO).ToLower Then
                    disp.OutINV.C2 = x.Risultati.CapacitaTermica2
                Else
                    disp.OutINV.C2 = 0
                End If

            End If

        End If


    End Function
#End Region

#Region "FONTI_RINNOVABILI"


#Region "TRASMISSIONE E VENTILAZIONE"

    ''' <summary>
    ''' For each heated zone and each adjoining building, computes per month Ba = (Ti − Tadj) / (Ti
    ''' − Te,m), only in heated or cooled months. Example: Ti 20, Tadj 16 and Te 5 give 4/15 ≈
    ''' 0.267. Months not flagged keep their stored values.
    ''' </summary>
    Private Sub INVOLUCRO_Ba_EdificiConfinantiRiscaldati()
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_ba_edifici_confinanti_)

        Dim sb As New System.Text.StringBuilder
        Dim OUT_INV_PerOgnuno As Archivi.Edificio.clZR_OUTPUT_INV_PerOgni_EdificioConfinante

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            For Each Z As Archivi.Edificio.clZonaConfinante In EdificiConfinanti_INV
                sb.Append("Zona riscaldata: ")
                sb.Append(ZR.Descrizione)
                sb.Append(" - Edificio confinante riscaldato: ")
                sb.AppendLine(Z.Descrizione)

                ' The zone's per-building output entry is found by the adjoining building's Id and
                ' must already exist in the collection.
                OUT_INV_PerOgnuno = ZR.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(Z.Id)

                For m As Short = 0 To 11

                    sb.Append("Mese: ")
                    sb.AppendLine(MonthName(m + 1))

                    If progettoCorrente.MeseRiscaldato(m) Then

                        ' Guards the division: when the outside monthly temperature reaches or
                        ' exceeds Ti, the factor is set to 0 instead.
                        If ZR.TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(m) > 0 Then
                            OUT_INV_PerOgnuno.Ba_Risc_2013(m) = CSng((ZR.TempIntRiscaldamento - Z.T_risc) / (ZR.TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(m)))
                        Else
                            OUT_INV_PerOgnuno.Ba_Risc_2013(m) = 0
                        End If

                        sb.Append("Ba_Risc_2013: ")
                        sb.AppendLine(CStr(OUT_INV_PerOgnuno.Ba_Risc_2013(m)))

                    End If

                    If progettoCorrente.MeseRaffrescato(m) Then

                        ' The same formula for cooling uses the zone's cooling setpoint and
                        ' T_raff; months where the outside is at least as warm as the setpoint
                        ' give 0.
                        If ZR.TempIntRaffrescamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(m) > 0 Then
                            OUT_INV_PerOgnuno.Ba_Raff_2013(m) = CSng((ZR.TempIntRaffrescamento - Z.T_raff) / (ZR.TempIntRaffrescamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(m)))
                        Else
                            OUT_INV_PerOgnuno.Ba_Raff_2013(m) = 0
                        End If

                        sb.Append("Ba_Raff_2013: ")
                        sb.AppendLine(CStr(OUT_INV_PerOgnuno.Ba_Raff_2013(m)))


                    End If

                    sb.AppendLine(String.Empty)

                Next

            Next
        Next

        OUT_INV_PerOgnuno = Nothing

        ' A single report covers every pair of zone and adjoining building.
        swrScriviTXT("Ba_EdificiConfinantiRiscaldati", sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub

    ''' <summary>
    ''' Runs the steps in a fixed order. First come H for the heated zones and Btr forced to 1 for
    ''' unheated zones and sunspaces. Then come a first ventilation pass with False, the per-zone
    ''' ventilation and the unheated-zone H and Btr. Last come a second ventilation pass with True
    ''' and the final H values.
    ''' </summary>
    Private Sub INVOLUCRO_TrasmissioneVentilazione()
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_a_tras)

        '1
        INVOLUCRO_Calcolo_H_ZoneRiscaldate()

        'Forzatura bTr per zone non riscaldate e serre solari 2019
        For Each x In ZoneNON_e_SerreSolari_INV
            ' Heating and cooling Btr are both set to 1 before the ventilation and unheated-zone
            ' steps read them.
            x.outINV_ZNR_Serra.Btr_x_Risc_2013 = 1
            x.outINV_ZNR_Serra.Btr_x_Raff_2013 = 1
        Next

        '2
        INVOLUCRO_CalcoloVentilazione(False)

        '3
        INVOLUCRO_Ventilazione_PerZR_PerZNR_Serra()
        INVOLUCRO_Calcolo_H_Btrx_ZoneNonRiscaldate_SerreSolari()

        '4
        INVOLUCRO_CalcoloVentilazione(True)

        '5
        INVOLUCRO_Calcolo_H_finali()


    End Sub


#End Region

#End Region


End Class
