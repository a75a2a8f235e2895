' Computes the generation stage for two cases: a building with no heating system and the reference
' building of a project. For each thermal plant in CentraliTermiche and each month from 0 to 11,
' it assigns the output heat Qgn_out to generator result objects and divides it by a generation
' efficiency to get the input energy Qgn_in. The figures for each step are also written into a
' StringBuilder report, which swrScriviTXT saves as a text file. The routines read and write
' shared state: CentraliTermiche, ZoneRiscaldate, progettoCorrente and the per-plant and
' per-generator output arrays. Every routine runs under On Error Resume Next, so a failing
' statement is skipped and any value it would have set keeps its previous content.
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clUnitaImmobiliare
Imports TERMOLOG.Archivi.clImpiantoTermicoCombinato
Imports System.Text

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "EPIX 5"


#Region "Legge 90"
    ''' <summary>
    ''' Handles the case with no heating system. The whole monthly load of each plant that serves
    ''' the requested service goes onto its first generator (index 0). That generator's fixed
    ''' efficiency for the service comes from clFunzioni_11300.
    ''' </summary>
    Private Sub Epix5_Generazione_EdificioSenzaImpianto_H_W_Legge90(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        AggiornaStato(My.Resources.Generazione_senza_impianto)
        Dim relazione As New StringBuilder
        Dim genCALCOLO_OUT As TERMOLOG.Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        ' Plants that do not serve the requested service are skipped, and nothing is written for
        ' them.
        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In CentraliTermiche
            'controllo quale servizio bisogna calcolare
            Dim CONDIZIONE As Boolean = False
            ' CONDIZIONE stays False for any service value other than H or W, so no plant is
            ' processed in that case.
            Select Case singoloServizio
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    CONDIZIONE = CT.Serve_H
                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    CONDIZIONE = CT.Serve_W
            End Select
            If CONDIZIONE Then
                relazione.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)

                'nome gene e CATEGORIA
                relazione.AppendLine("Nome generatore: " & CT.generatori_DB(0).NomeGeneratore & " - Categoria: " & TERMOLOG.Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(CT.generatori_DB(0).Categoria, CT.Servizio))
                relazione.AppendLine(String.Empty)

                Select Case singoloServizio
                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        genCALCOLO_OUT = CT.generatori_CALCOLO(0).outH
                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        genCALCOLO_OUT = CT.generatori_CALCOLO(0).outW
                End Select

                ' Eta_gn depends only on the service, so it is set once per plant and then copied
                ' into every computed month.
                genCALCOLO_OUT.Eta_gn = clFunzioni_11300.Legge90_SENZA_IMPIANTO_H_W_Eta_gn(singoloServizio)


                For i As Integer = 0 To 11
                    Dim CONDIZIONE2 As Boolean = False
                    ' Only the heating service filters months. Non-heated months are skipped for
                    ' H, while for W CONDIZIONE2 stays False and every month with positive output
                    ' is computed.
                    If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
                        CONDIZIONE2 = progettoCorrente.MeseRiscaldato(i) = False
                    End If
                    ' Months where the plant's output is zero or negative are skipped, and their
                    ' array entries are left as they were.
                    If (CONDIZIONE2 = False) And CT.out_Qgn_out(i) > 0 Then
                        relazione.Append("Mese: ")
                        relazione.AppendLine(MonthName(i + 1, False))

                        genCALCOLO_OUT.Qgn_out(i) = CT.out_Qgn_out(i)

                        genCALCOLO_OUT.Etag_gn(i) = genCALCOLO_OUT.Eta_gn
                        ' Input energy is output divided by efficiency. For example, Qgn_out 1000
                        ' with Eta_gn 0.8 gives Qgn_in 1250.
                        genCALCOLO_OUT.Qgn_in(i) = genCALCOLO_OUT.Qgn_out(i) / genCALCOLO_OUT.Eta_gn
                        ' The line above copies the plant value into the generator, so this share
                        ' works out to 1: the single generator carries the whole plant load.
                        genCALCOLO_OUT.Percentuale_Qgn_out(i) = genCALCOLO_OUT.Qgn_out(i) / CT.out_Qgn_out(i)

                        relazione.Append("QgnOut: ")
                        relazione.AppendLine(CT.out_Qgn_out(i))
                        relazione.Append("Etag_gn: ")
                        relazione.AppendLine(genCALCOLO_OUT.Etag_gn(i))
                        relazione.Append("Qgn_in: ")
                        relazione.AppendLine(genCALCOLO_OUT.Qgn_in(i))
                        relazione.Append("Percentuale_Qgn_out: ")
                        relazione.AppendLine(genCALCOLO_OUT.Percentuale_Qgn_out(i))
                        relazione.AppendLine(String.Empty)
                    End If
                Next
            End If
        Next
        ' The report name includes the service enum name, giving for example
        ' "Generazione_EdificioSenzaImpianto_H_Legge90".
        swrScriviTXT("Generazione_EdificioSenzaImpianto_" & singoloServizio.ToString & "_Legge90", relazione.ToString)
        relazione.Clear()
        relazione = Nothing
    End Sub

#End Region


#Region "EPIX H"
    ''' <summary>
    ''' Computes the climatic correction factor FCclima_H for each heated zone, then a
    ''' volume-weighted average for each heating plant. This runs only when CosaCalcolo equals
    ''' progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013; otherwise nothing is computed or
    ''' written.
    ''' </summary>
    Private Sub Epix5_H_Generazione_FCClima()
        On Error Resume Next
        AggiornaStato("Calcolo FCclima")
        Dim relazione As New StringBuilder

        'Generazione
        'se non è edificio senza impianto allora faccio il calcolo
        If CosaCalcolo = progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
            relazione.AppendLine("-Elenco zone riscaldate-")
            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                ' The factor is (internal temperature − seasonal mean temperature) / (internal
                ' temperature − TRif). For example, 20, 8 and 5 give 12 / 15 = 0.8.
                ZR.outFC.FCclima_H = (ZR.TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaStagionale_RISC_CALCOLO) / (ZR.TempIntRiscaldamento - progettoCorrente.istanzaComune.TRif)
                relazione.AppendLine("Zona riscaldata: " & ZR.Descrizione & ", FCclima:" & ZR.outFC.FCclima_H)
            Next

            relazione.AppendLine(String.Empty)
            relazione.AppendLine("-Elenco centrali termiche-")
            Dim FCclima_H_por_Vol As Double
            Dim Somma_Vol_ZR As Double
            For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In CentraliTermiche
                If CT.Serve_H Then
                    relazione.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)
                    ' Both accumulators are reset for each plant so that sums from the previous
                    ' plant do not carry over.
                    FCclima_H_por_Vol = 0
                    Somma_Vol_ZR = 0
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                        ' Only zones that use this plant under the current StatoIMPIANTO_H
                        ' contribute to its average.
                        If ZR.Get_Utilizza_Una_CT_H(CT, StatoIMPIANTO_H) Then
                            FCclima_H_por_Vol += ZR.outFC.FCclima_H * ZR.VolumeLordo
                            Somma_Vol_ZR += ZR.VolumeLordo
                        End If
                    Next
                    ' Volume-weighted average. For example, a zone with FC 0.8 and 300 m³ plus a
                    ' zone with FC 0.6 and 100 m³ give (240 + 60) / 400 = 0.75. With no matching
                    ' zone, the Double division 0/0 gives NaN and raises no error.
                    CT.outH.FCclima_H = FCclima_H_por_Vol / Somma_Vol_ZR

                    relazione.Append("Somma FCclima * VLordo ZR H: ")
                    relazione.AppendLine(FCclima_H_por_Vol)
                    relazione.Append("Somma VLordo ZR H: ")
                    relazione.AppendLine(Somma_Vol_ZR)
                    relazione.Append("FCclima H: ")
                    relazione.AppendLine(CT.outH.FCclima_H)
                    relazione.AppendLine(String.Empty)
                End If
            Next
            ' The report is written only inside the condition above, so no file is produced when
            ' the condition is false.
            swrScriviTXT("H_" & "Generazione_FCClima", relazione.ToString)
            relazione.Clear()
            relazione = Nothing
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Computes the reference-building generation. It first loads the saved results of the
    ''' Legge90_STATO_DI_FATTO calculation. Then, for each plant, month and generator, it calls the
    ''' single-service routine for every service the plant serves, which splits the plant output by
    ''' the saved per-generator shares. Finally, plants that use vapour-compression heat pumps or
    ''' fossil-fuel generators get the Qos pump step.
    ''' </summary>
    Private Sub Epix5_Generazione_EDIFICIO_RIFERIMENTO_PROGETTO()
        On Error Resume Next
        AggiornaStato(My.Resources.Generazione_edificio_di_riferi)
        Dim relazione As New StringBuilder

        Dim Risultati_Legge90_STATO_DI_FATTO As New clSalvataggio_DettagliImpianto_2013(TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, Edificio, progettoCorrente, folderTemp, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        Risultati_Legge90_STATO_DI_FATTO.CaricaDaXML()

        Dim genXML As TERMOLOG.Archivi.clGeneratoreBase_XML
        Dim genCALCOLO As TERMOLOG.Archivi.clGeneratore_Calcolo_2013
        Dim genCALCOLO_Legge90_STATO_DI_FATTO As TERMOLOG.Archivi.clGeneratore_Calcolo_2013
        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In CentraliTermiche
            relazione.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)
            For i As Integer = 0 To 11
                Dim CONDIZIONE As Boolean = False
                ' H-only plants skip non-heated months, and C-only plants skip non-cooled months.
                ' Plants serving several services compute every month in which their total output
                ' is positive.
                If CT.Serve_SoloH Then
                    CONDIZIONE = progettoCorrente.MeseRiscaldato(i) = False
                End If

                If CT.Serve_SoloC Then
                    CONDIZIONE = progettoCorrente.MeseRaffrescato(i) = False
                End If
                If (CONDIZIONE = False) And CT.out_Qgn_out(i) > 0 Then
                    relazione.Append("Mese: ")
                    relazione.AppendLine(MonthName(i + 1, False))

                    If CT.Serve_H Then
                        relazione.Append("QgnOut H da distribuire in questo mese: ")
                        relazione.AppendLine(CT.outH.Qgn_out(i))
                    End If
                    If CT.Serve_W Then
                        relazione.Append("QgnOut W da distribuire in questo mese: ")
                        relazione.AppendLine(CT.outW.Qgn_out(i))
                    End If
                    If CT.Serve_C Then
                        relazione.Append("QgnOut C da distribuire in questo mese: ")
                        relazione.AppendLine(CT.outC.Qgn_out(i))
                    End If

                    ' The total is printed after the per-service lines, so the report shows both
                    ' the breakdown and its sum.
                    relazione.Append("QgnOut TOTALE da distribuire in questo mese: ")
                    relazione.AppendLine(CT.out_Qgn_out(i))
                    relazione.AppendLine(String.Empty)

                    For Each gen As TERMOLOG.Archivi.clGeneratore_DB In CT.generatori_DB
                        'nome gene e CATEGORIA
                        relazione.AppendLine("Nome generatore: " & gen.NomeGeneratore & " - Categoria: " & TERMOLOG.Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(gen.Categoria, CT.Servizio))

                        ' The generator in the DB list is matched to its XML description by
                        ' GUID_XML and to its calculation object by DB ID. The saved state-of-fact
                        ' counterpart is then found through the plant GUID and the same DB ID.
                        genXML = CT.generatori_XML.FindByGUID_XML(gen.GUID_XML)
                        genCALCOLO = CT.generatori_CALCOLO.FindBy_ID_DB(gen.ID)
                        genCALCOLO_Legge90_STATO_DI_FATTO = Risultati_Legge90_STATO_DI_FATTO.CentraliTermiche.Find(CT.GUID).generatori_CALCOLO.FindBy_ID_DB(genCALCOLO.ID_DB)

                        If CT.Serve_H Then
                            ' genCALCOLO is passed ByRef, and the called function writes this
                            ' month's results into its outH, outW or outC arrays. The text it
                            ' returns is appended to this report.
                            relazione.AppendLine(Epix5_Generazione_EDIFICIO_RIFERIMENTO_PROGETTO_SingoloServizio(Risultati_Legge90_STATO_DI_FATTO, CT, CT.outH.Qgn_out(i), genXML, genCALCOLO, genCALCOLO_Legge90_STATO_DI_FATTO, i, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H))
                        End If
                        If CT.Serve_W Then
                            relazione.AppendLine(Epix5_Generazione_EDIFICIO_RIFERIMENTO_PROGETTO_SingoloServizio(Risultati_Legge90_STATO_DI_FATTO, CT, CT.outW.Qgn_out(i), genXML, genCALCOLO, genCALCOLO_Legge90_STATO_DI_FATTO, i, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W))
                        End If
                        If CT.Serve_C Then
                            relazione.AppendLine(Epix5_Generazione_EDIFICIO_RIFERIMENTO_PROGETTO_SingoloServizio(Risultati_Legge90_STATO_DI_FATTO, CT, CT.outC.Qgn_out(i), genXML, genCALCOLO, genCALCOLO_Legge90_STATO_DI_FATTO, i, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C))
                        End If



                        relazione.AppendLine(String.Empty)
                    Next
                    relazione.AppendLine(String.Empty)
                End If
            Next
        Next
        ' The loop references are released only after every plant has been processed.
        genXML = Nothing
        genCALCOLO = Nothing
        genCALCOLO_Legge90_STATO_DI_FATTO = Nothing
        'per tutte le CT, nel caso in cui ci siano pompe elettriche metto a 0
        Risultati_Legge90_STATO_DI_FATTO = Nothing

        ' This second pass runs after all months and generators have been filled in, so the Qos
        ' step reads completed generator results.
        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In CentraliTermiche
            If CT.generatori_DB.UsoCategoria(TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) Or
                CT.generatori_DB.UsoCategoria(TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE) Then
                relazione.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)
                ' Uses the POMPA_NORMALE check mode and appends the text returned by the Qos
                ' routine.
                relazione.AppendLine(Epix5_genCALCOLO_Qos_POMPE(TERMOLOG.cl11300_2017.E_CONTROLLO_QOS.POMPA_NORMALE, CT))
            End If
        Next
        ' Both passes end up in a single "Generazione" report.
        swrScriviTXT("Generazione", relazione.ToString)
        relazione.Clear()
        relazione = Nothing
    End Sub

    ''' <summary>
    ''' Returns the report block for one generator, one month and one service, and fills the chosen
    ''' output object of gen_CALCOLO. The generator's Qgn_out is the plant's service output times
    ''' the generator's share saved in the state-of-fact results. For example, a plant H output of
    ''' 5000 with a share of 0.6 gives 3000.
    ''' </summary>
    Private Function Epix5_Generazione_EDIFICIO_RIFERIMENTO_PROGETTO_SingoloServizio(ByVal Risultati_Legge90_STATO_DI_FATTO As clSalvataggio_DettagliImpianto_2013, ByVal CT As TERMOLOG.Archivi.cl_CentraleTermica, ByVal Qgn_out_CT As Double, ByVal gen_XML As TERMOLOG.Archivi.clGeneratoreBase_XML, ByRef gen_CALCOLO As TERMOLOG.Archivi.clGeneratore_Calcolo_2013, ByVal gen_CALCOLO_Legge90_STATO_DI_FATTO As TERMOLOG.Archivi.clGeneratore_Calcolo_2013, ByVal nMese As Integer, ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO) As String

        On Error Resume Next
        Dim relazione As New StringBuilder

        Dim genCALCOLO_OUT As TERMOLOG.Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Dim fattoreIN As Double
        ' Picks the output object and the saved share for the service. The heading is printed only
        ' for plants serving more than one service, where several blocks appear in a row.
        Select Case singoloServizio
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                genCALCOLO_OUT = gen_CALCOLO.outH
                'Fattore in
                fattoreIN = gen_CALCOLO_Legge90_STATO_DI_FATTO.outH.Percentuale_Qgn_out(nMese)
                If CT.Serve_SoloH = False Then
                    relazione.AppendLine("== H ==")
                End If
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                genCALCOLO_OUT = gen_CALCOLO.outW
                'Fattore in
                fattoreIN = gen_CALCOLO_Legge90_STATO_DI_FATTO.outW.Percentuale_Qgn_out(nMese)
                If CT.Serve_SoloW = False Then
                    relazione.AppendLine("== W ==")
                End If
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                genCALCOLO_OUT = gen_CALCOLO.outC
                'Fattore in
                fattoreIN = gen_CALCOLO_Legge90_STATO_DI_FATTO.outC.Percentuale_Qgn_out(nMese)
                If CT.Serve_SoloC = False Then
                    relazione.AppendLine("== C ==")
                End If
        End Select

        'Qgn_out
        genCALCOLO_OUT.Qgn_out(nMese) = Qgn_out_CT * fattoreIN

        Dim P_EtaGn As Double
        ' The efficiency depends on the fuel list iCombustibili, the generator's XML description
        ' and the service, not on the month.
        P_EtaGn = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_Eta_gn(iCombustibili, gen_XML, singoloServizio)

        ' For example, 3000 / 0.9 gives a Qgn_in of about 3333.33 for the month.
        genCALCOLO_OUT.Qgn_in(nMese) = genCALCOLO_OUT.Qgn_out(nMese) / P_EtaGn
        If gen_XML.categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
            ' Only direct-fired absorption heat pumps also get separate thermal and electric
            ' inputs. For example, 3000 gives 3000 / 0.55 ≈ 5454.55 thermal and 3000 / 0.25 =
            ' 12000 electric.
            genCALCOLO_OUT.Qgn_in_th(nMese) = genCALCOLO_OUT.Qgn_out(nMese) / 0.55
            genCALCOLO_OUT.Qgn_in_el(nMese) = genCALCOLO_OUT.Qgn_out(nMese) / 0.25
        End If

        ' These helpers run after Qgn_out and Qgn_in are set for the month, so they see this
        ' month's values. Qel is printed only after they have run.
        relazione.AppendLine(Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, genCALCOLO_OUT, gen_XML))
        relazione.AppendLine(Epix5_genCALCOLO_Qel(nMese, genCALCOLO_OUT, gen_XML))
        relazione.Append("Percentuale_Qgn_out: ")
        relazione.AppendLine(fattoreIN)
        relazione.Append("Qgn_out: ")
        relazione.AppendLine(genCALCOLO_OUT.Qgn_out(nMese))
        relazione.Append("Eta_gn: ")
        relazione.AppendLine(P_EtaGn)
        relazione.Append("Qgn_in: ")
        relazione.AppendLine(genCALCOLO_OUT.Qgn_in(nMese))

        If gen_XML.categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then

            relazione.Append("Qgn_in_th: ")
            relazione.AppendLine(genCALCOLO_OUT.Qgn_in_th(nMese))
            relazione.Append("Qgn_in_el: ")
            relazione.AppendLine(genCALCOLO_OUT.Qgn_in_el(nMese))
        End If

        relazione.Append("Qel: ")
        relazione.AppendLine(genCALCOLO_OUT.Qel(nMese))


        Return relazione.ToString
    End Function

    ''' <summary>
    ''' For HW plants without priority for instantaneous W production, computes the monthly H and W
    ''' factors that split the output carried by combined generators. The output of generators that
    ''' do not serve HW is subtracted from the plant totals, and the remainders are turned into
    ''' shares. One report file is written per plant.
    ''' </summary>
    Private Sub Epix5_CentraliTermiche_HW_ProduzioneSenzaPriorita_W_Fattori()
        On Error Resume Next
        Dim relazione As New StringBuilder
        Dim genDB As TERMOLOG.Archivi.clGeneratore_DB
        Dim genXML As TERMOLOG.Archivi.clGeneratoreBase_XML
        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In CentraliTermiche
            If CT.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False Then
                relazione.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)
                For i As Integer = 0 To 11
                    'Qgn_out_H
                    Dim Qgn_out_H_WHERE_CategoriaGeneratore_NON_W As Double = 0.0R
                    Dim Qgn_out_W_WHERE_CategoriaGeneratore_NON_W As Double = 0.0R
                    For Each gen As TERMOLOG.Archivi.clGeneratore_Calcolo_2013 In CT.generatori_CALCOLO
                        'carico generatore db
                        genDB = CT.generatori_DB.FindById(gen.ID_DB)

                        'carico generatore xml
                        genXML = CT.generatori_XML.FindByGUID_XML(genDB.GUID_XML)

                        ' Generators whose XML service is HW are excluded from the sums, so the
                        ' sums hold only generators serving a single service.
                        If genXML.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                            Continue For
                        End If


                        If genXML.Serve_H Then
                            'H
                            Qgn_out_H_WHERE_CategoriaGeneratore_NON_W += gen.outH.Qgn_out(i)
                        End If
                        If genXML.Serve_W Then
                            'W
                            Qgn_out_W_WHERE_CategoriaGeneratore_NON_W += gen.outW.Qgn_out(i)
                        End If
                    Next

                    Dim Qgn_out_H As Double
                    Dim Qgn_out_W As Double

                    ' Remainder carried by the combined generators. For example, plant H 6000
                    ' minus dedicated H 1000 gives 5000, and plant W 2000 minus 0 gives 2000. The
                    ' factors are then 5000 / 7000 ≈ 0.714 and 2000 / 7000 ≈ 0.286.
                    Qgn_out_H = CT.outH.Qgn_out(i) - Qgn_out_H_WHERE_CategoriaGeneratore_NON_W
                    Qgn_out_W = CT.outW.Qgn_out(i) - Qgn_out_W_WHERE_CategoriaGeneratore_NON_W

                    'rapporto
                    CT.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(i) = Qgn_out_H / (Qgn_out_H + Qgn_out_W)
                    ' Each factor is capped at 1 on its own. For example, remainders of 5000 and
                    ' −1000 give 1.25, which is capped to 1, while the W factor of −0.25 stays.
                    ' When both remainders are zero, the division gives NaN.
                    If CT.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(i) > 1 Then CT.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(i) = 1
                    CT.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(i) = Qgn_out_W / (Qgn_out_H + Qgn_out_W)
                    If CT.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(i) > 1 Then CT.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(i) = 1
                    relazione.Append("Mese: ")
                    relazione.AppendLine(MonthName(i + 1, False))
                    relazione.AppendLine(String.Empty)
                    relazione.Append("Qgn_out H: ")
                    relazione.AppendLine(CT.outH.Qgn_out(i))
                    relazione.Append("Qgn_out H dei generatori combinati: ")
                    relazione.AppendLine(Qgn_out_H)
                    relazione.Append("Qgn_out W: ")
                    relazione.AppendLine(CT.outW.Qgn_out(i))
                    relazione.Append("Qgn_out W dei generatori combinati: ")
                    relazione.AppendLine(Qgn_out_W)
                    relazione.Append("fattore H: ")
                    relazione.AppendLine(CT.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(i))
                    relazione.Append("fattore W: ")
                    relazione.AppendLine(CT.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(i))
                    relazione.AppendLine(String.Empty)
                    ' The printed sum equals 1 unless a cap applied or the division was undefined.
                    relazione.Append("PROVA fattore H + fattore W [deve essere 1]: ")
                    relazione.AppendLine(CT.outHW_SenzaPriorita.fattoreH_HW_ProduzioneSenzaPriorita_W(i) + CT.outHW_SenzaPriorita.fattoreW_HW_ProduzioneSenzaPriorita_W(i))
                    relazione.AppendLine(String.Empty)
                Next
                relazione.AppendLine(String.Empty)
                ' The file name includes the plant name so that each plant gets its own report.
                ' The builder is cleared afterwards so the next plant's file starts empty.
                swrScriviTXT("CentraliTermiche_HW_ProduzioneSenzaPriorita_W_Fattori_Centrale_Termica_" & CT.Nome, relazione.ToString)
                relazione.Clear()
            End If
        Next
        relazione = Nothing
    End Sub

#End Region


End Class
