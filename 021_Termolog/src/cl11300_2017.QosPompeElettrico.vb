' Evaluates heat-pump generators in a heating plant and splits electric energy among building
' units. Epix5_genCALCOLO_Qos_POMPE walks the plant's generators, chooses which services (H, W) to
' evaluate, and calls the per-service method. That method computes the seasonal COPGUE, stores it
' on the pump and compares it with a minimum. Only when the minimum is reached does it call the
' monthly method for each month, which writes the renewable share Qos_POMPE as output minus input.
' A separate shared routine collects replaced generators from the database, and the electric
' routines compute each unit's monthly share of an H or W system before the per-service electric
' steps run.
Imports TERMOLOG.Archivi
Imports System.Text
Imports System.Data.SqlServerCe

Imports TERMOLOG.Strumenti

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Metodi principali"

    ''' <summary>
    ''' Returns a text report for every heat pump in CT that matches the mode in cosa. Its side
    ''' effects happen in the callees: the seasonal COPGUE is written onto the pump object, and
    ''' monthly Qos values are written into the calculation outputs found by generator ID.
    ''' </summary>
    Private Function Epix5_genCALCOLO_Qos_POMPE(ByVal cosa As E_CONTROLLO_QOS, ByVal CT As cl_CentraleTermica) As String
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' continues with the next one. A failed lookup or cast therefore leaves variables at their
        ' previous or default values rather than stopping the loop.
        On Error Resume Next

        Dim outstr As New StringBuilder
        Dim genTmp_XML As clGeneratoreBase_XML
        Dim pompa As clPompaDiCalore
        Dim calc As clGeneratore_Calcolo_2013

        For Each genTmp_DB As clGeneratore_DB In CT.generatori_DB
            genTmp_XML = CT.generatori_XML.FindByGUID_XML(genTmp_DB.GUID_XML)
            If genTmp_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse genTmp_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then

                ' Puts the base XML object into a clPompaDiCalore variable, relying on the
                ' category test above for the object to be a heat pump.
                pompa = genTmp_XML

                Dim boolPompe As Boolean = False
                Dim stringa As String = ""
                ' POMPA_NORMALE keeps pumps whose LOMBARDIA_boolPompaSemplificata is False, and
                ' POMPA_SEMPLIFICATA keeps those where it is True. Any other cosa leaves boolPompe
                ' False, so the pump contributes only the blank line appended further down.
                Select Case cosa

                    Case E_CONTROLLO_QOS.POMPA_NORMALE
                        If pompa.LOMBARDIA_boolPompaSemplificata = False Then
                            boolPompe = True
                            stringa = "Pompa Naevlarix"
                        End If
                    Case E_CONTROLLO_QOS.POMPA_SEMPLIFICATA
                        If pompa.LOMBARDIA_boolPompaSemplificata = True Then
                            boolPompe = True
                            stringa = "Pompa Semplificata Lombardia"
                        End If


                End Select

                If boolPompe Then
                    outstr.AppendLine("Nome pompa di calore: " & genTmp_DB.NomeGeneratore & " - calcolo Qos - " & stringa)

                    Dim boolPompaElettrica As Boolean = False

                    If genTmp_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or genTmp_XML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                        boolPompaElettrica = DirectCast(genTmp_XML, clPompaDiCalore).PompaElettrica
                    Else
                        boolPompaElettrica = False
                    End If

                    ' The seasonal threshold starts at 1.15. For electric pumps it is divided by
                    ' 0.46: 1.15 / 0.46 = 2.5. This matches the per-service method, where an
                    ' electric pump's ratio uses factor 1 and a non-electric one is divided by
                    ' 0.46.
                    Dim ValoreMinimo As Double = 1.15
                    If boolPompaElettrica Then
                        ValoreMinimo = ValoreMinimo / 0.46
                        outstr.Append("E' una pompa elettrica - fp_EnEl_Off: ")
                        outstr.AppendLine(ValoreMinimo.ToString)
                    Else
                        outstr.AppendLine("NON E' una pompa elettrica")
                    End If
                    outstr.Append("Valore limite MINIMO per COPGUE medio stagionale: ")
                    outstr.AppendLine(ValoreMinimo)
                    outstr.AppendLine(String.Empty)

                    ' The calculation object matched by DB ID is the one whose outH/outW/outC
                    ' outputs are read and whose Qos_POMPE arrays are filled.
                    calc = CT.generatori_CALCOLO.FindBy_ID_DB(genTmp_DB.ID)
                    ' For summer-cooling calculations, H and W are each evaluated whenever the
                    ' plant serves them. Otherwise the service set comes from the plant
                    ' configuration below.
                    If Me.CosaCalcolo = clGlobal.E_COSA_CALCOLO.CLIMATIZZAZIONE_ESTIVA OrElse Me.CosaCalcolo = clGlobal.E_COSA_CALCOLO.CLIMATIZZAZIONE_ESTIVA_CERTIFICAZIONE Then

                        If CT.Serve_H Then
                            outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_SingoloServizio(CT, calc, pompa, boolPompaElettrica, ValoreMinimo, clDati.E_SINGOLO_SERVIZIO.H))
                        End If

                        If CT.Serve_W Then
                            outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_SingoloServizio(CT, calc, pompa, boolPompaElettrica, ValoreMinimo, clDati.E_SINGOLO_SERVIZIO.W))
                        End If

                    Else

                        ' Heating-only plants, and HC plants without instantaneous-W priority,
                        ' evaluate H only. W-only plants evaluate W. HC plants with that priority
                        ' evaluate H and then W. A configuration matching none of these adds no
                        ' service section.
                        If CT.Serve_SoloH Or (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False) Then
                            outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_SingoloServizio(CT, calc, pompa, boolPompaElettrica, ValoreMinimo, clDati.E_SINGOLO_SERVIZIO.H))
                        Else
                            If CT.Serve_SoloW Then
                                outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_SingoloServizio(CT, calc, pompa, boolPompaElettrica, ValoreMinimo, clDati.E_SINGOLO_SERVIZIO.W))
                            Else
                                If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
                                    outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_SingoloServizio(CT, calc, pompa, boolPompaElettrica, ValoreMinimo, clDati.E_SINGOLO_SERVIZIO.H))
                                    outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_SingoloServizio(CT, calc, pompa, boolPompaElettrica, ValoreMinimo, clDati.E_SINGOLO_SERVIZIO.W))
                                End If
                            End If
                        End If
                    End If
                End If


                ' Appended for every generator of the tested category, including those not
                ' selected by cosa, so each such pump leaves at least one blank line in the
                ' report.
                outstr.AppendLine(String.Empty)

            End If

        Next


        ' Drops the local references before returning the accumulated report text.
        genTmp_XML = Nothing
        pompa = Nothing
        calc = Nothing
        Return outstr.ToString
    End Function

    ''' <summary>
    ''' Works on one service: takes the matching output block of gen_CALCOLO, computes the seasonal
    ''' COPGUE, stores it on genPOMPA and tests it against ValoreMinimo. Monthly Qos is produced
    ''' only when the test passes. The ByRef objects are not reassigned; only their members change.
    ''' </summary>
    Private Function Epix5_genCALCOLO_Qos_POMPE_SingoloServizio(ByVal CT As cl_CentraleTermica, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByRef genPOMPA As clPompaDiCalore, ByVal boolPompaElettrica As Boolean, ByVal ValoreMinimo As Double, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String
        On Error Resume Next

        Dim outstr As New StringBuilder


        ' A service value not listed in the Select leaves outServizio as Nothing. The member reads
        ' that follow then raise errors that On Error Resume Next skips.
        Dim outServizio As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                outServizio = gen_CALCOLO.outH
                ' The service header is printed only when the plant serves more than this one
                ' service, so single-service plants get no header.
                If Not CT.Serve_SoloH Then
                    outstr.AppendLine("== H ==")
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W
                outServizio = gen_CALCOLO.outW
                If Not CT.Serve_SoloW Then
                    outstr.AppendLine("== W ==")
                End If

            Case clDati.E_SINGOLO_SERVIZIO.C
                outServizio = gen_CALCOLO.outC
                If Not CT.Serve_SoloC Then
                    outstr.AppendLine("== C ==")
                End If
        End Select

        'calcolo il COPGUE medio stagionale come rapporto tra  
        'l’energia termica totale utile fornita 
        'e l’energia elettrica totale consumata, valutata sull’intera stagione

        Dim Qgn_in As Double 'stagionale
        Dim fp_EnEl_Off As Double
        ' Electric pumps divide by their electric input with factor 1, while other pumps use the
        ' general seasonal input divided further by 0.46. Example: Qgn_out 3000 and Qgn_in 1000
        ' give 3.0 for an electric pump (passes 2.5), and 3000 / 1000 / 0.46 ≈ 6.52 otherwise
        ' (passes 1.15).
        If boolPompaElettrica Then
            Qgn_in = outServizio.Qgn_in_PompaElettrica_o_GeneratoreElettrico_Stagionale
            fp_EnEl_Off = 1
        Else
            Qgn_in = outServizio.Qgn_in_Stagionale
            fp_EnEl_Off = 0.46
        End If
        outstr.Append("Qgn,in stagionale: ")
        outstr.AppendLine(Qgn_in)
        outstr.Append("Qgn,out stagionale: ")
        outstr.AppendLine(outServizio.Qgn_out_Stagionale)
        ' Double division raises no exception. With Qgn_in zero the result is Infinity, which
        ' passes the threshold test, or NaN when Qgn_out is also zero, which fails it.
        Dim COP_Stagionale As Double = outServizio.Qgn_out_Stagionale / Qgn_in / fp_EnEl_Off
        outstr.Append("COPGUE medio stagionale: ")
        outstr.AppendLine(COP_Stagionale)

        outstr.AppendLine(String.Empty)

        '---- salvo in pompa il COPGUE medio stagionale  -----
        Select Case singoloServizio
            ' The COPGUE is stored on the pump before the threshold test, so it is saved whether
            ' or not the pump qualifies. The test rounds both sides to two decimals: 2.496 becomes
            ' 2.50 and passes a 2.5 threshold.
            Case clDati.E_SINGOLO_SERVIZIO.H
                genPOMPA.rcH.CopGueMedioStagionale = COP_Stagionale

            Case clDati.E_SINGOLO_SERVIZIO.W
                genPOMPA.rcW.CopGueMedioStagionale = COP_Stagionale

            Case clDati.E_SINGOLO_SERVIZIO.C
                genPOMPA.rcC.CopGueMedioStagionale = COP_Stagionale
        End Select
        '-----------------------------------------------------

        If Math.Round(COP_Stagionale, 2) >= Math.Round(ValoreMinimo, 2) Then
            'Se la Pompa di Calore ha COPGUE medio stagionale minimo ≥ valueNAZ 
            'come da relazione Tecnica
            'la ipotesi di calcolo è che la rinnovabile venga usata in tutti i mesi in cui 
            'vi siano carichi di riscaldamento e/o ACS con il sistema nel quale è installata la pompa di calore

            'inizio riscaldamento
            For nMese As Integer = 0 To 11

                ' Months are skipped only for H-only plants in months not heated, or C-only plants
                ' in months not cooled. For every other plant configuration all twelve months are
                ' processed.
                Dim mese_non_riscaldato_raffrescato As Boolean = False

                If CT.Serve_SoloH Then
                    mese_non_riscaldato_raffrescato = Not progettoCorrente.MeseRiscaldato(nMese)
                End If
                If CT.Serve_SoloC Then
                    mese_non_riscaldato_raffrescato = Not progettoCorrente.MeseRaffrescato(nMese)
                End If

                If mese_non_riscaldato_raffrescato = False Then

                    ' Repeats the caller's service-selection rules but acts only when the selected
                    ' service equals singoloServizio. Each qualifying month therefore appends
                    ' exactly one monthly block for this service.
                    If Me.CosaCalcolo = clGlobal.E_COSA_CALCOLO.CLIMATIZZAZIONE_ESTIVA OrElse Me.CosaCalcolo = clGlobal.E_COSA_CALCOLO.CLIMATIZZAZIONE_ESTIVA_CERTIFICAZIONE Then

                        If CT.Serve_H Then
                            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H Then
                                outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_Mensile_SingoloServizio(CT, gen_CALCOLO, boolPompaElettrica, nMese, clDati.E_SINGOLO_SERVIZIO.H))
                            End If
                        End If
                        If CT.Serve_W Then
                            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then
                                outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_Mensile_SingoloServizio(CT, gen_CALCOLO, boolPompaElettrica, nMese, clDati.E_SINGOLO_SERVIZIO.W))
                            End If
                        End If
                    Else

                        If CT.Serve_SoloH Or (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False) Then
                            If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H Then
                                outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_Mensile_SingoloServizio(CT, gen_CALCOLO, boolPompaElettrica, nMese, clDati.E_SINGOLO_SERVIZIO.H))
                            End If
                        Else
                            If CT.Serve_SoloW Then
                                If singoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then
                                    outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_Mensile_SingoloServizio(CT, gen_CALCOLO, boolPompaElettrica, nMese, clDati.E_SINGOLO_SERVIZIO.W))
                                End If
                            Else
                                If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
                                    If singoloServizio = clDati.E_SINGOLO_SERVIZIO.H Then
                                        outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_Mensile_SingoloServizio(CT, gen_CALCOLO, boolPompaElettrica, nMese, clDati.E_SINGOLO_SERVIZIO.H))
                                    End If
                                    If singoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then
                                        outstr.AppendLine(Epix5_genCALCOLO_Qos_POMPE_Mensile_SingoloServizio(CT, gen_CALCOLO, boolPompaElettrica, nMese, clDati.E_SINGOLO_SERVIZIO.W))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            'fine riscaldamento


        Else

            ' Labels the service in the message when the threshold is not reached. In that case no
            ' Qos_POMPE value is written, so those arrays keep whatever they already held.
            Dim strSS As String = ""
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    strSS = "H"
                Case clDati.E_SINGOLO_SERVIZIO.W
                    strSS = "W"
                Case clDati.E_SINGOLO_SERVIZIO.C
                    strSS = "C"
            End Select

            outstr.AppendLine("Non ho quota rinnovabile dalla pompa per " & strSS & " [CopGueMedioStagionale non è > ValoreMinimo].")
        End If


        Return outstr.ToString

    End Function
    ''' <summary>
    ''' Computes one month (nMese from 0 to 11) of the renewable share as Qgn_out minus the month's
    ''' input and stores it as Single in outServizio.Qos_POMPE. Example: Qgn_out 1200 and Qgn_in 400
    ''' give Qos 800. The text it returns describes the values.
    ''' </summary>
    Private Function Epix5_genCALCOLO_Qos_POMPE_Mensile_SingoloServizio(ByVal CT As cl_CentraleTermica, ByVal gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal boolPompaElettrica As Boolean, ByVal nMese As Integer, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As String
        On Error Resume Next

        Dim outstr As New StringBuilder

        Dim outServizio As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                outServizio = gen_CALCOLO.outH
                If Not CT.Serve_SoloH Then
                    outstr.AppendLine("== H ==")
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W
                outServizio = gen_CALCOLO.outW
                If Not CT.Serve_SoloW Then
                    outstr.AppendLine("== W ==")
                End If

            Case clDati.E_SINGOLO_SERVIZIO.C
                outServizio = gen_CALCOLO.outC
                If Not CT.Serve_SoloC Then
                    outstr.AppendLine("== C ==")
                End If
        End Select


        outstr.Append("Mese: ")
        ' MonthName expects 1 to 12, hence the +1 on the zero-based month index.
        outstr.AppendLine(MonthName(nMese + 1))

        Dim Qgn_in As Double 'mese 
        'energia elettrica consumata
        If boolPompaElettrica Then
            ' Follows the seasonal rule: electric pumps use the electric-input array, others the
            ' general Qgn_in array for the same month.
            Qgn_in = outServizio.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese)
        Else
            Qgn_in = outServizio.Qgn_in(nMese)
        End If

        '---------------------------------------------------------------------------------------
        outServizio.Qos_POMPE(nMese) = CSng(outServizio.Qgn_out(nMese) - Qgn_in)
        '-----------------------------------------------------------------------------------------

        outstr.Append("Qgn_out:")
        ' These values are reported after Qos_POMPE has been written. The Qos line reads back the
        ' stored Single, so it can show single-precision rounding compared with the Double inputs.
        outstr.AppendLine(outServizio.Qgn_out(nMese))
        outstr.Append("Qgn_in:")
        outstr.AppendLine(Qgn_in)
        outstr.Append("Q os:")
        outstr.AppendLine(outServizio.Qos_POMPE(nMese))

        outstr.AppendLine(String.Empty)

        Return outstr.ToString

    End Function
#End Region

#Region "Caricamento Generatori"
    ''' <summary>
    ''' Fills generatoriRISC_XML with the XML generators of heating plants whose DB generator state
    ''' appears in GUID_SOST. Plants that are W-only or whose state is "STATODIFATTO" are skipped.
    ''' Plants, folder and project are taken from ClGlobal.
    ''' </summary>
    Public Shared Sub CaricaGeneratori_RISCALDAMENTO_2017(ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, ByVal GUID_SOST As List(Of String), ByRef generatoriRISC_DB As clCollezioneGeneratore_DB, ByRef generatoriRISC_XML As clCollezioneGeneratoreBase_XML, ByVal StatoGENERATORI As String)

        On Error Resume Next

        ' The output collection is replaced at the start, so the caller receives a new, possibly
        ' empty, collection even when nothing matches.
        generatoriRISC_XML = New clCollezioneGeneratoreBase_XML

        ' A single connection serves the DB retrieval and input loading of every plant and is
        ' closed after the loop.
        Dim conn As SqlCeConnection = ClGlobal.ApriConnessioneDB(False)

        Dim collGeneratori_DB As clCollezioneGeneratore_DB

        For i As Integer = 0 To ClGlobal.edificio.CentraliTermiche.Count - 1

            If (ClGlobal.edificio.CentraliTermiche.Item(i).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W) Or (ClGlobal.edificio.CentraliTermiche.Item(i).Stato = "STATODIFATTO") Then
                Continue For
            End If

            collGeneratori_DB = New clCollezioneGeneratore_DB(ClGlobal.folderTemp, ClGlobal.edificio.CentraliTermiche.Item(i).GUID)
            collGeneratori_DB.RetrieveFromDB_2013(ClGlobal.prog, conn)

            Dim insertionPoint As Boolean = False
            Dim list_GUID_SOSTITUITI As New List(Of String)

            If collGeneratori_DB.Count > 0 Then

                'cerco se ho GENERATORI SOSTITUITI
                For Each gne As clGeneratore_DB In collGeneratori_DB
                    ' Only the generator's state is upper-cased, so GUID_SOST entries must already
                    ' be upper-case to match.
                    If GUID_SOST.Contains(gne.Stato.ToUpper) Then
                        insertionPoint = True
                        ' Stored upper-cased so it can be compared with the upper-cased XML GUIDs
                        ' in the filter below.
                        list_GUID_SOSTITUITI.Add(gne.GUID_XML.ToUpper)
                    End If
                Next

                If insertionPoint Then

                    ' Plant input is loaded only when at least one replaced generator was found.
                    ' Loading fills that plant's generatori_XML, which is then filtered down to
                    ' the replaced GUIDs.
                    ClGlobal.edificio.CentraliTermiche.Item(i).Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, conn)

                    For Each gne As clGeneratoreBase_XML In ClGlobal.edificio.CentraliTermiche.Item(i).generatori_XML
                        If list_GUID_SOSTITUITI.Contains(gne.GUID_XML.ToUpper) Then
                            generatoriRISC_XML.Add(gne)
                        End If
                    Next

                End If

            End If

        Next

        clHelperDBSqlCE.ChiudiDB(conn)
    End Sub
#End Region

#Region "Elettrico"

    ''' <summary>
    ''' percentuale elettrico per effettuare il riparto dell'elettrico
    ''' </summary>
    Private Sub Epix5_Elettrico()
        ' Order matters: the H and W unit percentages and the cooling percentages come first, then
        ' lighting and transport, and only then the per-service electric steps that use them.
        ' Cooling, lighting and transport steps are skipped when the building has no such system,
        ' and ventilation has only an electric step, subject to its own flag.
        On Error Resume Next


        Epix5_H_PercentualeElettrico_UnitaImmobiliari()


        Epix5_W_PercentualeElettrico_UnitaImmobiliari()

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            Epix5_C_PercentualeElettrico_UnitaImmobiliari()
        End If

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
            Epix5_Calcola_Illuminazione()
        End If

        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
            Epix5_Calcola_Trasporto() 'il calcolo del trasporto e miobilitàsta qui perchè serve al calcolo dell'elettrico grezzo
        End If

        Epix5_H_Elettrico_UnitaImmobiliari()

        Epix5_W_Elettrico_UnitaImmobiliari()

        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            Epix5_C_Elettrico_UnitaImmobiliari()
        End If

        If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
            Epix5_L_Elettrico_UnitaImmobiliari()
        End If
        If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
            Epix5_V_Elettrico_UnitaImmobiliari()
        End If
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
            Epix5_T_Elettrico_UnitaImmobiliari()
        End If

    End Sub

    ''' <summary>
    ''' For each unit and each H system serving it, sets percentuale_el for heated months to the
    ''' unit's share of that system. Mixed air-water systems use the effective-flow ratio, which is
    ''' the same every month. Other systems use the monthly Qprimo ratio. A zero denominator gives
    ''' 0.
    ''' </summary>
    Private Sub Epix5_H_PercentualeElettrico_UnitaImmobiliari()
        On Error Resume Next
        Me.AggiornaStato(My.Resources.Calcolo_percentuale_elettrico_0)


        Dim outstr As New StringBuilder

        Dim SI_h As cl_SistemaImpiantistico_H

        For Each UI As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            For Each OgniSi As Edificio.clUI_OUTPUT_PerOgni_SI_2013 In UI.coll_OUT_PerOgni_SI_H_2013 'OK

                SI_h = Me.SI_H_Dict.Item(OgniSi.GUID_SI)


                ' Units linked to a system that the dictionary does not resolve are skipped, and
                ' their percentages stay unset.
                If SI_h Is Nothing Then Continue For
                'per ogni Sistema Impiantistico con servizio H

                outstr.AppendLine("Unità immobiliare: " & UI.Nome & " - Sistema impiantistico H: " & SI_h.Nome)

                Dim Qprim_SI_H As Double = 0
                Dim Prtt_UI_H As Double = 0

                ' Scans all heated zones. Effective flow of every zone linked to this system is
                ' added to Qprim_SI_H, and only zones in this unit add to Prtt_UI_H. Example:
                ' system zones total 1000, unit zones 250, giving a share of 0.25.
                For Each zr As Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                    If zr.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(OgniSi.GUID_SI) IsNot Nothing Then
                        outstr.AppendLine("Zona riscaldata: " & zr.Descrizione & " - Portata effettiva per questo SI H: " & zr.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(OgniSi.GUID_SI).PortataEffettiva_H)
                        Qprim_SI_H += zr.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(OgniSi.GUID_SI).PortataEffettiva_H

                        'sono all'interno dell'unità immobiliare
                        If zr.GUID_UI = UI.GUID Then
                            Prtt_UI_H += zr.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(OgniSi.GUID_SI).PortataEffettiva_H
                        End If


                    End If
                Next

                outstr.Append("Portata effettiva tutte le ZR che hanno a che fare con questo SI H: ")
                outstr.AppendLine(Qprim_SI_H)
                outstr.Append("Portata effettiva ZR della UI che hanno a che fare con questo SI H: ")
                outstr.AppendLine(Prtt_UI_H)
                outstr.AppendLine(String.Empty)


                For nMese As Integer = 0 To 11

                    ' Months not heated are left untouched, so their percentuale_el keeps its
                    ' previous value.
                    If progettoCorrente.MeseRiscaldato(nMese) Then

                        outstr.Append("Mese: ")
                        outstr.AppendLine(MonthName(nMese + 1))

                        If SI_h.IsAeraulicoMistoAriaAcqua Then
                            If Qprim_SI_H > 0 Then
                                OgniSi.percentuale_el(nMese) = Prtt_UI_H / Qprim_SI_H
                            Else
                                OgniSi.percentuale_el(nMese) = 0
                            End If
                        Else

                            ' Sums this month's Qprimo over the unit's zones linked to this system
                            ' and divides by the system's outFABB.Qprimo. Example: 300 / 1200
                            ' gives a share of 0.25.
                            Dim Qprimo_UI_H As Double = 0
                            For Each zona_riscaldata As Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
                                If zona_riscaldata.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(OgniSi.GUID_SI) IsNot Nothing Then
                                    outstr.AppendLine("Zona riscaldata: " & zona_riscaldata.Descrizione & " - Qprimo per questo SI H: " & zona_riscaldata.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(OgniSi.GUID_SI).Qprimo(nMese))
                                    Qprimo_UI_H += zona_riscaldata.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(OgniSi.GUID_SI).Qprimo(nMese)
                                End If
                            Next

                            outstr.Append("Qprimo SI H: ")
                            outstr.AppendLine(SI_h.outFABB.Qprimo(nMese))
                            outstr.Append("Qprimo ZR della UI che hanno a che fare con questo SI H: ")
                            outstr.AppendLine(Qprimo_UI_H)

                            'il Qprimo che ho aggiornato sta in outFABB
                            If SI_h.outFABB.Qprimo(nMese) > 0 Then
                                OgniSi.percentuale_el(nMese) = Qprimo_UI_H / SI_h.outFABB.Qprimo(nMese)
                            Else
                                OgniSi.percentuale_el(nMese) = 0
                            End If

                        End If

                        outstr.Append("percentuale_el: ")
                        outstr.AppendLine(OgniSi.percentuale_el(nMese))
                        outstr.AppendLine(String.Empty)
                    End If
                Next

                outstr.AppendLine(String.Empty)
            Next

            outstr.AppendLine(String.Empty)
        Next

        SI_h = Nothing

        ' The accumulated trace is written out under this name before the builder is cleared.
        swrScriviTXT("H_PercentualeElettrico_UnitaImmobiliari", outstr.ToString)
        outstr.Clear()
        outstr = Nothing
    End Sub

    ''' <summary>
    ''' For each unit and each W system serving it, sets percentuale_el for all twelve months, with
    ''' no heated-month check. The value is the unit's zones' Qhw share of the system's Qhw.
    ''' Example: unit zones 40 and system 160 give 0.25. A zero system Qhw gives 0.
    ''' </summary>
    Private Sub Epix5_W_PercentualeElettrico_UnitaImmobiliari()
        On Error Resume Next
        Me.AggiornaStato(My.Resources.Calcolo_percentuali_elettrico_)

        Dim outstr As New StringBuilder

        Dim SI_W As cl_SistemaImpiantistico_W
        Dim sommaQw As Double

        For Each UI As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari


            For Each OgniSi As Edificio.clUI_OUTPUT_PerOgni_SI_2013 In UI.coll_OUT_PerOgni_SI_W_2013

                SI_W = Me.SI_W_Dict.Item(OgniSi.GUID_SI)

                If SI_W Is Nothing Then Continue For
                'per ogni Sistema Impiantistico con servizio W

                outstr.AppendLine("Unità immobiliare: " & UI.Nome & " - Sistema impiantistico W: " & SI_W.Nome)

                For nMese As Integer = 0 To 11

                    outstr.Append("Mese: ")
                    outstr.AppendLine(MonthName(nMese + 1))

                    ' Reset each month so each month's share uses only that month's Qhw values.
                    sommaQw = 0

                    For Each zona_riscaldata As Edificio.clZonaRiscaldata_11300 In Me.ZoneConACS.Get_Zone_DiUI(UI.GUID)
                        ' A zone counts only when its W branch active for StatoIMPIANTO_W belongs
                        ' to this system's GUID. Zones fed by another W system are excluded.
                        If zona_riscaldata.Get_Ramificazione_W_Attiva(StatoIMPIANTO_W).GUID_SI = SI_W.GUID Then
                            outstr.AppendLine("Zona con ACS: " & zona_riscaldata.Descrizione & " - Qhw per questo SI W: " & zona_riscaldata.Get_Ramificazione_W_Attiva(StatoIMPIANTO_W).outERO_2013.Qhw(nMese))
                            sommaQw += zona_riscaldata.Get_Ramificazione_W_Attiva(StatoIMPIANTO_W).outERO_2013.Qhw(nMese)
                        End If
                    Next

                    outstr.Append("Qhw SI W: ")
                    outstr.AppendLine(SI_W.outERO.Qhw(nMese))
                    outstr.Append("Qhw ZR della UI che hanno a che fare con questo SI W: ")
                    outstr.AppendLine(sommaQw)


                    If SI_W.outERO.Qhw(nMese) > 0 Then
                        OgniSi.percentuale_el(nMese) = sommaQw / SI_W.outERO.Qhw(nMese)
                    Else
                        OgniSi.percentuale_el(nMese) = 0
                    End If

                    outstr.Append("percentuale_el: ")
                    outstr.AppendLine(OgniSi.percentuale_el(nMese))
                    outstr.AppendLine(String.Empty)

                Next

                outstr.AppendLine(String.Empty)
            Next

            outstr.AppendLine(String.Empty)
        Next

        SI_W = Nothing

        ' The W trace is saved under its own name, keeping the H and W reports separate.
        swrScriviTXT("W_PercentualeElettrico_UnitaImmobiliari", outstr.ToString)
        outstr.Clear()
        outstr = Nothing

    End Sub

#End Region

End Class
