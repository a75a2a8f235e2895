' Turns the hourly results of the EN ISO 52016 engine into the monthly plant totals of the base
' 11300 calculation. CaricamentoDati computes the hourly envelope first, and CalcoloIMPIANTO then
' runs the plant steps. The hourly step loads each heated zone's results into the shared engine
' and walks the selected time steps. For each step it adds the values into month slots of the
' plant systems, of each generator of the thermal plants, and of the per-service calculation units
' of the building or its first unit.
Imports System.Drawing
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClDefinizioni
Imports System.Collections.Generic
Imports TERMOLOG.Archivi
Imports RensaTra.General.Utility
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elemento
Imports TERMOLOG.Archivi.Inquinanti
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Computi
Imports TERMOLOG.LibrerieEvidenzia

'============================================================
''' <summary>
''' This is the plant calculation in hourly mode. It sums the hourly engine results of each heated
''' zone into monthly and per-service totals.
''' </summary>
Public Class cl11300_Orario
    Inherits cl11300_2017
    'in questo oggetto ho i risultati orari
    Dim MotoreOrario As clEN_ISO_DIS_52016

    ''' <summary>
    ''' The engine is passed in already built; this class only reads its hourly output and may
    ''' switch which zone's results it holds.
    ''' </summary>
    Public Sub New(ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                   ByVal _progettoCorrente As TERMOLOG.Archivi.clProgetto,
                   ByVal _foldertemp As String,
                   ByRef motore As clEN_ISO_DIS_52016)
        ' The first string argument is empty, and the mode is ORARIO, so the base calculation runs
        ' in hourly mode for this object.
        MyBase.New(String.Empty, _Edificio, _progettoCorrente, _foldertemp, E_COSA_CALCOLO.ORARIO, "STATODIFATTO", "STATODIFATTO", True)
        ' Keeps the engine reference. CalcoloINVOLUCRO and the hourly steps below both use this
        ' same object.
        MotoreOrario = motore
    End Sub

    ''' <summary>
    ''' The envelope is computed before the base data loading, and only when no envelope instance
    ''' exists yet, so repeated loads reuse the first one.
    ''' </summary>
    Protected Overrides Sub CaricamentoDati()
        If istanzaINVOLUCRO Is Nothing Then CalcoloINVOLUCRO()
        MyBase.CaricamentoDati()
    End Sub


    ''' <summary>
    ''' Resets the progress counter, then the totals, and then runs durations, hourly accumulation
    ''' and XML saving in that order. Every hourly step adds with +=, so the totals must be prepared
    ''' by AzzeroDati before IMPIANTO_CalcolaRisultati_Orari runs.
    ''' </summary>
    Protected Overrides Sub CalcoloIMPIANTO()
        nProgr = 0
        If MostraStato Then
            progressBar.maximum = 0
            ' Example: three heated zones with cooling give 2 + 1 + 12 × 3 = 39 steps; without
            ' cooling the maximum is 38.
            progressBar.maximum += 2 + IIf(progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013, 0, 1)
            progressBar.maximum += 12 * ZoneRiscaldate.Count
            progressBar.value = 0
        End If
        AzzeroDati()


        Epix5_Durate_SistemiImpiantistici()

        IMPIANTO_CalcolaRisultati_Orari()


        Epix5_DettaglioImpianto_SalvaXML()

    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a statement that fails is skipped and the rest still run, so a
    ''' failure here leaves istanzaINVOLUCRO as whatever the failing steps left.
    ''' </summary>
    Private Sub CalcoloINVOLUCRO()
        On Error Resume Next
        '******************************************
        '   INVOLUCRO
        '******************************************
        istanzaINVOLUCRO = New clInvolucro_Orario(Edificio, progettoCorrente, folderTemp, MotoreOrario, "")

        ' The envelope calculation shares this object's progress bar, status label and display
        ' flag, so its progress shows on the same controls.
        With istanzaINVOLUCRO
            .MostraStato = MostraStato
            .progressBar = progressBar
            .lblStato = lblStato
            .CaricaDati_e_Calcola(Nothing)
        End With

    End Sub

#Region "calcolo impianto: passo 3: dati orari"
    ''' <summary>
    ''' Every zone adds into the same month totals, so the results are sums over all heated zones.
    ''' An error inside one zone is skipped and the loop moves on.
    ''' </summary>
    Private Sub IMPIANTO_CalcolaRisultati_Orari()
        On Error Resume Next
        For Each ZR In ZoneRiscaldate
            IMPIANTO_CalcolaRisultati_Orari_ZR(ZR)
        Next
    End Sub
    Private Sub IMPIANTO_CalcolaRisultati_Orari_ZR(ZR As clZonaRiscaldata_11300)
        On Error Resume Next
        ' The engine holds one zone's results at a time; it reloads only when the loaded GUID
        ' differs from this zone's.
        If MotoreOrario.GUIDZona <> ZR.GUID Then
            MotoreOrario.CaricaRisultatiZona(ZR.GUID)
        End If
        ' With no hourly output loaded, the zone contributes nothing and the totals stay as they
        ' were.
        If MotoreOrario.output_t Is Nothing OrElse MotoreOrario.output_t.Length <= 0 Then
            Return
        End If
        ' Records which month indexes have already triggered a status update.
        Dim eseguito As New List(Of Integer)
        Dim nMese As Int16 = 0
        ' Default range: start at step 336 and end at the last loaded step. With both engine
        ' bounds at zero and 8760 steps loaded, the loop runs from 336 to 8759.
        Dim FromTimeStep As Integer = 336
        Dim ToTimeStep As Integer = MotoreOrario.output_t.Length - 1

        ' If the engine sets either bound above zero, the start comes from the engine, and the
        ' end comes from the engine only when it is above zero; otherwise the end stays the last step loaded.
        If MotoreOrario.general.FromTimeStep > 0 OrElse MotoreOrario.general.ToTimeStep > 0 Then
            ' Example: engine bounds 0 and 5000 give steps 0 to 5000; bounds 100 and 0 give step
            ' 100 to the last loaded step.
            FromTimeStep = MotoreOrario.general.FromTimeStep
            If MotoreOrario.general.ToTimeStep > 0 Then ToTimeStep = MotoreOrario.general.ToTimeStep
        End If

        ' For each step, plant-system values are added first, then the generators of the thermal
        ' plants, then the calculation units, all into the same month slot.
        For i As Integer = FromTimeStep To ToTimeStep
            Dim output As clEN_ISO_DIS_52016_Output_t = MotoreOrario.output_t(i)
            ' The output month is 1-based and the arrays are 0-based, so month 3 is added at index
            ' 2.
            nMese = output.month - 1
            ' The status text is updated once for each distinct month index met in this zone, not
            ' once per step.
            If Not eseguito.Contains(nMese) Then
                eseguito.Add(nMese)
                AggiornaStato(My.Resources.Calcolo_risultati_motore_orari)
            End If

            '*******************************************
            ' CICLO SUI SISTEMI IMPIANTISTICI
            '*******************************************
            For Each si In output.Output_Impianto.SI
                IMPIANTO_CalcolaRisultati_Orari_SI(si, nMese)
            Next

            '*******************************************
            ' CICLO SULLE CENTRALI TERMICHE
            '*******************************************
            For Each ct In output.Output_Impianto.CT
                IMPIANTO_CalcolaRisultati_Orari_CT(ct, nMese)
            Next

            '*******************************************
            ' CICLO SULLE UNITA' DI CALCOLO
            '*******************************************
            IMPIANTO_CalcolaRisultati_Orari_UDC(output.Output_Impianto.UDC, nMese)

        Next


    End Sub
    ''' <summary>
    ''' Routes one system's hourly values by service: heating and cooling go to their dictionaries
    ''' by GUID, and hot water goes to its distribution output. A system whose GUID is not in the
    ''' matching dictionary is skipped.
    ''' </summary>
    Private Sub IMPIANTO_CalcolaRisultati_Orari_SI(si As clEN_ISO_DIS_52016_SistemaImpiantistico, nMese As Integer)
        On Error Resume Next
        Select Case si.Servizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                If Not SI_H_Dict.ContainsKey(si.GUID) Then Return
                With SI_H_Dict(si.GUID)

                    ' The system type picks the distribution output that receives the values. Only
                    ' the aeraulic and hydronic types carry the auxiliary distribution term.
                    Select Case CType(SI_H_Dict(si.GUID), cl_SistemaImpiantistico).Tipologia
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                            .outDISAria.Qd_in(nMese) += si.Qd_in
                            .outDISAria.Qgn_out(nMese) += si.Qgn_out
                            .outDISAria.Qaux_d_pr(nMese) += si.Qaux_d
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                            .outDISDir.Qd_in(nMese) += si.Qd_in
                            .outDISDir.Qgn_out(nMese) += si.Qgn_out
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                            .outDISIdro.Qd_in(nMese) += si.Qd_in
                            .outDISIdro.Qgn_out(nMese) += si.Qgn_out
                            .outDISIdro.Qaux_d_pr(nMese) += si.Qaux_d
                    End Select

                    .outFABB.Qhr(nMese) += si.Qhr

                    ' Fi_des has no month index, so it is added at every processed step. Its value
                    ' is the sum over all steps and zones.
                    .outFI.Fi_des += si.Fi_des
                End With
            Case clDati.E_SINGOLO_SERVIZIO.C
                If Not SI_C_Dict.ContainsKey(si.GUID) Then Return
                With SI_C_Dict(si.GUID)

                    ' Same routing by system type as for heating, applied to the cooling
                    ' dictionary.
                    Select Case CType(SI_C_Dict(si.GUID), cl_SistemaImpiantistico).Tipologia
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

                            .outDISAria.Qd_in(nMese) += si.Qd_in
                            .outDISAria.Qgn_out(nMese) += si.Qgn_out
                            .outDISAria.Qaux_d_pr(nMese) += si.Qaux_d
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                            .outDISDir.Qd_in(nMese) += si.Qd_in
                            .outDISDir.Qgn_out(nMese) += si.Qgn_out
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                            .outDISIdro.Qd_in(nMese) += si.Qd_in
                            .outDISIdro.Qgn_out(nMese) += si.Qgn_out
                            .outDISIdro.Qaux_d_pr(nMese) += si.Qaux_d
                    End Select

                    .outFABB.Qhr(nMese) += si.Qhr

                    .outFI.Fi_des += si.Fi_des
                End With
            Case clDati.E_SINGOLO_SERVIZIO.W
                If Not SI_W_Dict.ContainsKey(si.GUID) Then Return
                ' Hot water has no type split; input, output and recirculation auxiliary energy
                ' all go to the single distribution output.
                With SI_W_Dict(si.GUID)
                    .outDIS.Qd_W_in(nMese) += si.Qd_in
                    .outDIS.Qgn_W_out(nMese) += si.Qgn_out
                    .outDIS.Qaux_W_d_ricircolo(nMese) += si.Qaux_d
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Finds the thermal plant by GUID and each of its generators by database ID. It then adds the
    ''' heating, hot-water and cooling terms of that generator to the same month. If a lookup fails,
    ''' error handling skips that generator's additions.
    ''' </summary>
    Private Sub IMPIANTO_CalcolaRisultati_Orari_CT(ct As clEN_ISO_DIS_52016_CentraleTermica, nMese As Integer)
        On Error Resume Next
        ' A plant with no generators adds nothing for this step.
        If ct.Generatori.Count = 0 Then Return
        For Each g_WORK In ct.Generatori
            With CentraliTermiche.Find(ct.GUID).generatori_CALCOLO.FindBy_ID_DB(g_WORK.ID)
                .outH.Qgn_in(nMese) += g_WORK.H_Qgn_in
                .outH.Qgn_out(nMese) += g_WORK.H_Qgn_out
                .outH.Qaux_gn(nMese) += g_WORK.H_Qaux
                .outH.Qel(nMese) += g_WORK.H_Qel
                .outH.Qos_POMPE(nMese) += g_WORK.H_Qos_POMPE
                .outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese) += g_WORK.H_Qgn_in_elettrico

                .outW.Qgn_in(nMese) += g_WORK.W_Qgn_in
                .outW.Qgn_out(nMese) += g_WORK.W_Qgn_out
                .outW.Qaux_gn(nMese) += g_WORK.W_Qaux
                .outW.Qel(nMese) += g_WORK.W_Qel
                .outW.Qos_POMPE(nMese) += g_WORK.W_Qos_POMPE
                .outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese) += g_WORK.W_Qgn_in_elettrico

                .outC.Qgn_in(nMese) += g_WORK.C_Qgn_in
                .outC.Qgn_out(nMese) += g_WORK.C_Qgn_out
                .outC.Qaux_gn(nMese) += g_WORK.C_Qaux
                .outC.Qel(nMese) += g_WORK.C_Qel
                .outC.Qos_POMPE(nMese) += g_WORK.C_Qos_POMPE
                .outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese) += g_WORK.C_Qgn_in_elettrico

            End With

        Next

    End Sub
    ''' <summary>
    ''' Picks where each service's energy carriers go. When the matching centralised flag is set,
    ''' they go to the building-level units; otherwise they go to the first property unit. Heating,
    ''' lighting, ventilation and transport follow the heating flag, hot water follows its own flag,
    ''' and cooling follows its own flag.
    ''' </summary>
    Private Sub IMPIANTO_CalcolaRisultati_Orari_UDC(udc As clEN_ISO_DIS_52016_UnitaDiCalcolo, nMese As Integer)
        On Error Resume Next
        '**********************************************************************************
        ' ELETTRICITA' TOTALE DA INSERIRE SUL MAIN
        '**********************************************************************************
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_H, nMese, Edificio.out_UnitaCalcoloH_2013)
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_L, nMese, Edificio.out_UnitaCalcoloL_2013)
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_V, nMese, Edificio.out_UnitaCalcoloV_2013)
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_T, nMese, Edificio.out_UnitaCalcoloT_2013)
        Else
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_H, nMese, Edificio.UnitàImmobiliari(0).out_UnitaCalcoloH_2013)
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_L, nMese, Edificio.UnitàImmobiliari(0).out_UnitaCalcoloL_2013)
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_V, nMese, Edificio.UnitàImmobiliari(0).out_UnitaCalcoloV_2013)
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_T, nMese, Edificio.UnitàImmobiliari(0).out_UnitaCalcoloT_2013)
        End If

        If Edificio.CENTRALIZZATO_ACS Then
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_W, nMese, Edificio.out_UnitaCalcoloW_2013)
        Else
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_W, nMese, Edificio.UnitàImmobiliari(0).out_UnitaCalcoloW_2013)
        End If

        If Edificio.CENTRALIZZATO_Raffrescamento Then
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_C, nMese, Edificio.out_UnitaCalcoloC_2013)
        Else
            IMPIANTO_CalcolaRisultati_Orari_UDC(udc.Servizio_C, nMese, Edificio.UnitàImmobiliari(0).out_UnitaCalcoloC_2013)
        End If

        ' Uncovered electricity and the photovoltaic-related totals always go to the first
        ' property unit, whatever the centralised flags say.
        With Edificio.UnitàImmobiliari(0)
            .outCG_H_2013.Qel_ScopertoDaCG(nMese) += udc.Servizio_H.Qel_ScopertoDaCG
            .outCG_W_2013.Qel_ScopertoDaCG(nMese) += udc.Servizio_W.Qel_ScopertoDaCG
            .outCG_C_2013.Qel_ScopertoDaCG(nMese) += udc.Servizio_C.Qel_ScopertoDaCG
            .outCG_L_2013.Qel_ScopertoDaCG(nMese) += udc.Servizio_L.Qel_ScopertoDaCG
            .outCG_V_2013.Qel_ScopertoDaCG(nMese) += udc.Servizio_V.Qel_ScopertoDaCG
            .outCG_T_2013.Qel_ScopertoDaCG(nMese) += udc.Servizio_T.Qel_ScopertoDaCG

            .outPhv_H_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese) += udc.Servizio_H.Qel_AlLordo_Phv_EsclusaGenerazione
            .outPhv_W_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese) += udc.Servizio_W.Qel_AlLordo_Phv_EsclusaGenerazione
            .outPhv_C_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese) += udc.Servizio_C.Qel_AlLordo_Phv_EsclusaGenerazione
            .outPhv_L_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese) += udc.Servizio_L.Qel_AlLordo_Phv_EsclusaGenerazione
            .outPhv_V_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese) += udc.Servizio_V.Qel_AlLordo_Phv_EsclusaGenerazione
            .outPhv_T_2013.Qel_AlLordo_Phv_EsclusaGenerazione(nMese) += udc.Servizio_T.Qel_AlLordo_Phv_EsclusaGenerazione

            .outPhv_H_2013.Qel_AlLordo_Phv(nMese) += udc.Servizio_H.Qel_AlLordo_Phv
            .outPhv_W_2013.Qel_AlLordo_Phv(nMese) += udc.Servizio_W.Qel_AlLordo_Phv
            .outPhv_C_2013.Qel_AlLordo_Phv(nMese) += udc.Servizio_C.Qel_AlLordo_Phv
            .outPhv_L_2013.Qel_AlLordo_Phv(nMese) += udc.Servizio_L.Qel_AlLordo_Phv
            .outPhv_V_2013.Qel_AlLordo_Phv(nMese) += udc.Servizio_V.Qel_AlLordo_Phv
            .outPhv_T_2013.Qel_AlLordo_Phv(nMese) += udc.Servizio_T.Qel_AlLordo_Phv
        End With

    End Sub

    ''' <summary>
    ''' Adds one service's ten energy-carrier quantities to the given output's month slot. A service
    ''' whose HaConsumo is false adds nothing. The additions change the passed output object, which
    ''' is the building or unit output chosen by the caller.
    ''' </summary>
    Private Sub IMPIANTO_CalcolaRisultati_Orari_UDC(udc As clEN_ISO_DIS_52016_UnitaDiCalcolo_PerServizio, nMese As Integer, ByRef udc_servizio As cl_UnitaDiCalcolo_OUTPUT_PerServizio)
        On Error Resume Next
        If Not udc.HaConsumo Then Return
        With udc_servizio


            .Qdel_i_GAS_NATURALE(nMese) += udc.Qdel_i_GAS_NATURALE
            .Qdel_i_GASOLIO(nMese) += udc.Qdel_i_GASOLIO
            .Qdel_i_GPL(nMese) += udc.Qdel_i_GPL
            .Qdel_i_OLIO_COMBUSTIBILE(nMese) += udc.Qdel_i_OLIO_COMBUSTIBILE
            .Qdel_i_BIOMASSA_SOLIDA(nMese) += udc.Qdel_i_BIOMASSA_SOLIDA
            .Qdel_i_TELERISCALDAMENTO(nMese) += udc.Qdel_i_TELERISCALDAMENTO
            .Qdel_i_TELERAFFRESCAMENTO(nMese) += udc.Qdel_i_TELERAFFRESCAMENTO
            .Qdel_i_CARBONE(nMese) += udc.Qdel_i_CARBONE
            .Qdel_i_RIFIUTI_SOLIDI_URBANI(nMese) += udc.Qdel_i_RIFIUTI_SOLIDI_URBANI
            .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(nMese) += udc.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA
        End With
    End Sub

#End Region


End Class
'============================================================
