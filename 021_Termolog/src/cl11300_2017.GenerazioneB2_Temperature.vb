' Runs the generation-subsystem calculation for every thermal plant and its generators, and
' optionally writes a per-plant text trace. Epix5_Generazione_SecondaParte_H_W walks each plant
' and each of its generators, and sends each generator to a routine chosen by its category and
' calculation method, passing the shared swrScrivi writer ByRef.
' Epix5_Generazione_Semplificato_Biomassa runs the simplified biomass method as fixed stages:
' sizing once, a first monthly pass, a second stage once, then a third and fourth monthly pass,
' each stage reading what the previous one stored in gen_CALCOLO. The temperature routine stores
' the monthly generator water temperature Teta_gnUtilizzato in the per-service output, and the
' Teta_a_gn function returns the monthly air temperature around a generator from its placement.
' Results go into the gen_CALCOLO output objects, and problems are reported through
' gestioneProblematiche.
Partial Public Class cl11300_2017
    Inherits cl11300


    ''' <summary>
    ''' With On Error Resume Next in force, a statement that raises an error is skipped and the loop
    ''' carries on. So one faulty plant or generator does not stop the others from being calculated.
    ''' </summary>
    Private Sub Epix5_Generazione_SecondaParte_H_W()
        'per ogni centrale termica, devo assegnargli DM 26/06
        On Error Resume Next

        ' Each plant gets its own trace file, created, written and closed within one pass of this
        ' loop.
        For Each CT As Archivi.cl_CentraleTermica In CentraliTermiche

            Dim nomeFileTXT As String

            ' The file name is built only when tracing is on. Every write below is guarded by the
            ' same AbilitaTXT flag, so the name and the writer are never used when tracing is off.
            If AbilitaTXT Then nomeFileTXT = CreaNomeTxt_2013("Generazione_" & CT.Nome, False)

            ' Passing False to the StreamWriter overwrites any trace left by an earlier run for
            ' the same plant name.
            If AbilitaTXT Then swrScrivi = New IO.StreamWriter(nomeFileTXT & ".txt", False)

            If AbilitaTXT Then swrScrivi.WriteLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)

            'per le CT che servono un edificio non dotato di impianto, devo lasciare le caselle vuote

            If (CT.Serve_H And progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013) Then

                ' The colon keeps Close inside the single-line If, so the writer is closed only
                ' when it was opened. The skipped plant's file then holds only the header line and
                ' a blank line.
                If AbilitaTXT Then swrScrivi.WriteLine("") : swrScrivi.Close()
                ' Skips every generator of this plant, leaving its results empty for a building
                ' declared without a heating system.
                Continue For

            End If
            If (CT.Serve_W And progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013) Then

                ' Same early exit as the heating case, for a building declared without a domestic
                ' hot water system.
                If AbilitaTXT Then swrScrivi.WriteLine("") : swrScrivi.Close()
                Continue For

            End If

            ' dichiarazione necessaria qualora esistesse un metodo B3 in presenza di clima IT se
            ' ci fosse un SI Dissipativo SI potrei evitare di fare cmq il calcolo nel B3 ed il programma diventa più performante
            ' MA DEVO FARE QOS o lo faccio comunque che qualche volta non si in sa mai?

            Dim Presenza_SitemaImpiantistico_Dissipativo As Boolean = False

            ' For a plant serving H (alone or with W), the heating system type decides.
            ' Serve_SoloW is checked after it, so a W-only plant uses the hot water system type.
            ' Any other plant keeps False.
            If CT.Serve_H Then Presenza_SitemaImpiantistico_Dissipativo = (CT.Tipologia_SI_H(Archivi.ClGlobal.edificio) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Dissipativo)
            ' The flag is used only in the biomass branch below, to reject B2/B3 methods when a
            ' dissipative system is present.
            If CT.Serve_SoloW Then Presenza_SitemaImpiantistico_Dissipativo = (CT.Tipologia_SI_W(Archivi.ClGlobal.edificio) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Dissipativo)

            'per ogni generatore presente nella centrale termica
            For Each genDB In CT.generatori_DB

                'trovo gli oggetti per poter accedere ai risultati di calcolo
                Dim genXML As Archivi.clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(genDB.GUID_XML)
                ' The input object is looked up by its XML GUID and the result object by the DB
                ' ID. Both must match genDB for the routines below to read and write the right
                ' generator.
                Dim gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(genDB.ID)


                ' Each generator block in the trace starts with its name and its category text,
                ' resolved together with its service.
                If AbilitaTXT Then swrScrivi.WriteLine("Nome generatore: " & genDB.NomeGeneratore & " - Categoria: " & Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(genDB.Categoria, genXML.Servizio))

                Select Case genDB.Categoria

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE


                        ' For fossil-fuel generators, a plant flagged for Prospetto31 on W uses
                        ' that routine whatever calculation method the generator states.
                        If CT.Prospetto31_W(Edificio) Then

                            Epix5_Generazione_CombustibileFossile_Prospetto31(CT, swrScrivi, gen_CALCOLO, genXML)

                        Else

                            ' Only the Semplificato, Analitico_B2 and Analitico_B3 values lead to
                            ' a calculation. Any other method value leaves this generator without
                            ' generation results.
                            Select Case DirectCast(genXML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione


                                Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato
                                    Epix5_Generazione_Semplificato_CombustibileFossile(CT, swrScrivi, gen_CALCOLO, genXML)

                                Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                    Epix5_Generazione_B2_CombustibileFossile_o_Biomassa(CT, swrScrivi, gen_CALCOLO, genXML)

                                Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                    ' B3 is the only method that also receives genDB.
                                    Epix5_Generazione_B3_CombustibileFossile_o_Biomassa(CT, swrScrivi, gen_CALCOLO, genXML, genDB)

                            End Select

                        End If

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA

                        ' Biomass has no Prospetto31 shortcut. The stated method picks the routine
                        ' directly, and B2/B3 share the fossil-fuel routines.
                        Select Case DirectCast(genXML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione

                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato
                                Epix5_Generazione_Semplificato_Biomassa(CT, swrScrivi, gen_CALCOLO, genXML)

                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                                Epix5_Generazione_B2_CombustibileFossile_o_Biomassa(CT, swrScrivi, gen_CALCOLO, genXML)

                            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                                Epix5_Generazione_B3_CombustibileFossile_o_Biomassa(CT, swrScrivi, gen_CALCOLO, genXML, genDB)

                        End Select

                        ' The check runs after the calculation, so results are still produced. A
                        ' B2 or B3 biomass generator on a dissipative system is then flagged as a
                        ' severe calculation error.
                        If Presenza_SitemaImpiantistico_Dissipativo Then

                            If DirectCast(genXML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione <> Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato Then

                                ' GoToDove is built as "Generatori|" followed by the plant GUID, a
                                ' pipe and the generator GUID, so the message can point to the
                                ' generator concerned. The description puts the plant and
                                ' generator names before the resource text.
                                Dim _err As New Strumenti.clErrore With {
                                .Categoria = Strumenti.clErrore.E_CATEGORIA.GENERATORE,
                                .Descrizione = String.Format("{0} - {1} - " & My.Resources.Resources.In_presenza_di_un_sistema_diretto, CT.Nome, genDB.NomeGeneratore),
                                .Grave = True,
                                .GoToDove = "Generatori|" & CT.GUID & "|" & genXML.GUID_XML,
                                .ErroreDiCalcolo = True
                            }
                                gestioneProblematiche.Aggiungi(_err)
                                ' Only the local reference is cleared. The error object stays
                                ' reachable through gestioneProblematiche.
                                _err = Nothing

                            End If

                        End If


                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                        'teleriscaldamento
                        Epix5_Generazione_Teleriscaldamento(CT, swrScrivi, gen_CALCOLO, genXML)

                    ' Both heat pump categories share one branch. Only pumps flagged for the
                    ' simplified LOMBARDIA method are calculated here, and the others get only a
                    ' trace note.
                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
                         Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                        If CType(genXML, Archivi.clPompaDiCalore).LOMBARDIA_boolPompaSemplificata Then

                            Epix5_Generazione_PompaCalore_Semplificata_LOMBARDIA(CT, swrScrivi, gen_CALCOLO, genXML)

                        Else

                            If AbilitaTXT Then swrScrivi.WriteLine("E' una pompa di calore, non viene gestita in questa routine.")
                            If AbilitaTXT Then swrScrivi.WriteLine("")

                        End If

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        ' Cogenerators are only noted in the trace and get no generation
                        ' calculation in this routine.
                        If AbilitaTXT Then swrScrivi.WriteLine("E' un cogeneratore, non viene gestito in questa routine.")
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        Epix5_Generazione_GeneratoreElettrico(CT, swrScrivi, gen_CALCOLO, genXML)

                End Select

                ' Clearing both references at the end of each pass means a failed FindBy lookup on
                ' the next generator cannot reuse this generator's objects.
                genXML = Nothing
                gen_CALCOLO = Nothing

            Next


            'qos solo se presenti pompe

            If AbilitaTXT Then swrScrivi.WriteLine("")

            'se ci sono delle pompe di calore, calcolo il contributo solare

            If CT.generatori_DB.UsoCategoria(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) Or CT.generatori_DB.UsoCategoria(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) Then

                ' The solar contribution Qos is computed whenever the plant has any heat pump of
                ' either category, simplified or not. The call runs even with tracing off, and its
                ' returned text is only written when tracing is on.
                Dim stringa As String = Epix5_genCALCOLO_Qos_POMPE(E_CONTROLLO_QOS.POMPA_SEMPLIFICATA, CT)

                If AbilitaTXT Then swrScrivi.WriteLine(stringa)
            End If


            ' Closes the plant's trace after all generators and the Qos line. Plants that took an
            ' early exit closed their file above.
            If AbilitaTXT Then swrScrivi.WriteLine("") : swrScrivi.Close()
        Next

    End Sub

    ''' <summary>
    ''' Calculates one biomass generator with the simplified method in four ordered stages. The
    ''' later stages rely on values stored in gen_CALCOLO by the earlier ones, so the order of the
    ''' blocks must be kept.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_Biomassa(ByVal CT As Archivi.cl_CentraleTermica, ByRef swrScrivi As System.IO.StreamWriter, ByRef gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013, ByVal gen_XML As Archivi.clGeneratoreBase_XML)

        On Error Resume Next

        ' The plant's service picks the service passed to each stage. For an HW plant, the same HW
        ' test is repeated identically in every stage.
        Select Case CT.Servizio

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW


                ' In an HW plant without priority for instantaneous W production, a generator
                ' serving HW is calculated once as H. Otherwise it is calculated for each service
                ' it serves: a W-only generator in an HW plant runs only the W path, and a
                ' generator serving both runs H then W.
                If Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW AndAlso gen_XML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                    Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                Else

                    If gen_XML.Serve_H Then Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                    If gen_XML.Serve_W Then Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                End If

        End Select


        ' Months are indexed 0 to 11, and the monthly stages are called once per month that passes
        ' the filter below.
        For nMese As Integer = 0 To 11

            ' Only H-only plants skip unheated months and only C-only plants skip uncooled months.
            ' W and HW plants run all twelve months.
            Dim MeseNonServito As Boolean = False
            'solo  se il C serve un edificio non dotato di impianto mi aspetto di trovare proprietà C vuote, riprendo in ogni caso anche il valore di Pint.H 
            If CT.Serve_SoloH Then MeseNonServito = Not progettoCorrente.MeseRiscaldato(nMese)
            If CT.Serve_SoloC Then MeseNonServito = Not progettoCorrente.MeseRaffrescato(nMese)
            ' A skipped month gets no first-pass values, and the same filter in the fourth-stage
            ' loop skips it again.
            If Not MeseNonServito Then

                Select Case CT.Servizio

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                        If Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW AndAlso gen_XML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                            Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)

                        Else

                            If gen_XML.Serve_H Then Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)
                            If gen_XML.Serve_W Then Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_PrimaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi, gen_XML.NomeGeneratore, gen_XML.GUID_XML)

                        End If

                End Select
            End If
        Next

        'seconda parte, aspetto Tr+5  ****************************

        Select Case CT.Servizio

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                ' The second stage runs once per service, after all twelve first-pass months, so
                ' it can use the whole monthly series.
                Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW


                If Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW AndAlso gen_XML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                    Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                Else

                    If gen_XML.Serve_H Then Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                    If gen_XML.Serve_W Then Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_SecondaParte(CT, gen_CALCOLO, gen_XML, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                End If

        End Select

        'dettaglio per mese

        For nMese As Integer = 0 To 11

            Dim MeseNonServito As Boolean = False
            'solo  se il C serve un edificio non dotato di impianto mi aspetto di trovare proprietà C vuote, riprendo in ogni caso anche il valore di Pint.H 
            If CT.Serve_SoloH Then MeseNonServito = Not progettoCorrente.MeseRiscaldato(nMese)
            If CT.Serve_SoloC Then MeseNonServito = Not progettoCorrente.MeseRaffrescato(nMese)
            If Not MeseNonServito Then

                Select Case CT.Servizio

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        ' For each month, the third stage runs before the fourth for the same
                        ' service. The biomass-specific fourth stage also receives gen_XML.
                        Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Epix5_Generazione_Semplificato_Biomassa_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                        Epix5_Generazione_Semplificato_Biomassa_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW


                        ' Same HW rule as the earlier stages. An HW generator without W priority
                        ' runs only the H pair, and otherwise each served service runs its own
                        ' pair.
                        If Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW AndAlso gen_XML.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                            Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            Epix5_Generazione_Semplificato_Biomassa_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                        Else

                            If gen_XML.Serve_H Then

                                Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                Epix5_Generazione_Semplificato_Biomassa_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                            End If

                            If gen_XML.Serve_W Then

                                Epix5_Generazione_Semplificato_CombustibileFossile_Biomassa_SingoloServizio_TerzaParte(CT, gen_CALCOLO, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                Epix5_Generazione_Semplificato_Biomassa_SingoloServizio_QuartaParte(CT, gen_CALCOLO, gen_XML, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                            End If

                        End If

                End Select

            End If
        Next

    End Sub

    ''' <summary>
    ''' Sets Teta_gnUtilizzato for one month and one service, the water temperature used for a
    ''' combustion or biomass generator under B2/B3. It is written into the output object of the
    ''' chosen service.
    ''' </summary>
    Private Sub Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(ByVal CT As Archivi.cl_CentraleTermica, ByRef gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013, ByVal gen_XML As Archivi.clGeneratoreBase_XML, ByVal nMese As Integer, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, ByRef swrScrivi As System.IO.StreamWriter)

        On Error Resume Next

        ' If singoloServizio matches no case, the output stays Nothing and the statements that use
        ' it fail and are skipped under Resume Next.
        Dim gen_CALCOLO_Output As Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        Select Case singoloServizio

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                gen_CALCOLO_Output = gen_CALCOLO.outH
                ' The "== H ==" sub-header is written only when the plant serves more than H, to
                ' separate services in a shared trace. The W and C cases follow the same rule.
                If Not CT.Serve_SoloH Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                gen_CALCOLO_Output = gen_CALCOLO.outW
                If Not CT.Serve_SoloW Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                gen_CALCOLO_Output = gen_CALCOLO.outC
                If Not CT.Serve_SoloC Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If

        End Select


        ' Months with no output from this generator for this service are left unchanged and
        ' produce no trace lines.
        If gen_CALCOLO_Output.Qgn_out(nMese) > 0 Then

            ' Both temperatures start at 0. A service the generator does not serve leaves its
            ' temperature at 0, and the blend below can then use that 0.
            Dim TEMP_RITORNO_GENERATORE As Double = 0
            Dim TEMP_RITORNO_BOLLITORE As Double = 0

            If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1, False))

            Dim eunGeneratoreACondensazione As Boolean = False


            ' Any generator that is not fossil fuel is cast as biomass, so only these two types
            ' are expected here.
            If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                eunGeneratoreACondensazione = DirectCast(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione
            Else
                eunGeneratoreACondensazione = DirectCast(gen_XML, Archivi.clGeneratore_Biomassa).EunGeneratoreACondensazione
            End If


            If gen_XML.Serve_H Then
                ' The heating system is found through the plant's GUID_SI_H. Its distribution
                ' results provide the monthly return temperatures.
                Dim si_H As Archivi.cl_SistemaImpiantistico_H = SistemiImpiantistici_H.Find(CT.GUID_SI_H)

                If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                    'TEMP LATO H
                    If CT.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW And Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then

                        ' In an HW plant without W priority, a month with no heating hours has no
                        ' heating-side distribution temperature. The generator's W water
                        ' temperature Teta_w_gn_w is used instead.
                        If si_H.outDURATA.Durata_RISCALDAMENTO(nMese) > 0 Then
                            If eunGeneratoreACondensazione Then
                                ' Condensing generators take the distribution return temperature
                                ' T_r_av_pr, and the others take the average T_av_pr, because
                                ' return temperature governs condensation.
                                TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_r_av_pr(nMese)
                            Else
                                TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_av_pr(nMese)
                            End If
                        Else
                            TEMP_RITORNO_GENERATORE = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Teta_w_gn_w
                        End If
                    Else
                        If eunGeneratoreACondensazione Then
                            TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_r_av_pr(nMese)
                        Else
                            TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_av_pr(nMese)
                        End If
                    End If
                Else
                    'TEMP LATO H
                    If CT.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW And Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                        ' Same selection as the fossil-fuel branch. Only the cast used to read
                        ' Teta_w_gn_w differs.
                        If si_H.outDURATA.Durata_RISCALDAMENTO(nMese) > 0 Then
                            If eunGeneratoreACondensazione Then
                                TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_r_av_pr(nMese)
                            Else
                                TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_av_pr(nMese)
                            End If
                        Else
                            TEMP_RITORNO_GENERATORE = CType(gen_XML, Archivi.clGeneratore_Biomassa).Teta_w_gn_w
                        End If
                    Else
                        If eunGeneratoreACondensazione Then
                            TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_r_av_pr(nMese)
                        Else
                            TEMP_RITORNO_GENERATORE = si_H.outDISIdro.T_av_pr(nMese)
                        End If
                    End If
                End If

                ' The fallback applies only to non-analytic distribution and only when no
                ' temperature was found. It uses the terminals' mean, e.g. Tf 70 and Tr 50 give
                ' (70 + 50) / 2 = 60.
                If Not si_H.Distribuzione_E_Analitica Then
                    If TEMP_RITORNO_GENERATORE = 0 Then
                        TEMP_RITORNO_GENERATORE = (DirectCast(si_H, Archivi.cl_SistemaImpiantistico).outTemp.Tf + DirectCast(si_H, Archivi.cl_SistemaImpiantistico).outTemp.Tr) / 2
                        If AbilitaTXT Then swrScrivi.WriteLine("ATTENZIONE, TemperaturaMedia_SingoloServizio = 0. Uso T dei terminali: " & TEMP_RITORNO_GENERATORE.ToString)
                    End If
                End If

            End If

            ' The W side always takes the generator's own Teta_w_gn_w, whatever the month.
            If gen_XML.Serve_W Then
                'TEMP LATO W
                If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                    TEMP_RITORNO_BOLLITORE = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Teta_w_gn_w
                Else
                    TEMP_RITORNO_BOLLITORE = CType(gen_XML, Archivi.clGeneratore_Biomassa).Teta_w_gn_w
                End If
            End If

            ' The generator's own service decides, not singoloServizio. For example, an HW
            ' generator in a plant without W priority is called only for H, and its H output then
            ' gets the blended value.
            Select Case gen_XML.Servizio
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = TEMP_RITORNO_GENERATORE
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = TEMP_RITORNO_BOLLITORE
                Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                    ' No W demand this month means the H temperature alone.
                    If gen_CALCOLO.outW.Qgn_out(nMese) <= 0 Then
                        gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = TEMP_RITORNO_GENERATORE

                    ElseIf gen_CALCOLO.outH.Qgn_out(nMese) <= 0 AndAlso gen_CALCOLO.outW.Qgn_out(nMese) > 0 Then
                        ' H output of zero or less while W is positive means only the W
                        ' temperature applies.
                        gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = TEMP_RITORNO_BOLLITORE

                    ElseIf gen_CALCOLO.outH.Qgn_out(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) Then
                        ' Equal H and W outputs also take the W temperature.
                        gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = TEMP_RITORNO_BOLLITORE
                    Else

                        If eunGeneratoreACondensazione Then

                            If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                                ' With mixed H and W demand, a condensing generator uses its
                                ' design return temperature TemperaturaRitornoProgetto instead of
                                ' a blend.
                                gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).TemperaturaRitornoProgetto
                            Else
                                gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = CType(gen_XML, Archivi.clGeneratore_Biomassa).TemperaturaRitornoProgetto
                            End If

                        Else

                            If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                                ' With W priority, the higher of the two temperatures is kept,
                                ' e.g. 45 and 60 give 60.
                                gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = Math.Max(TEMP_RITORNO_GENERATORE, TEMP_RITORNO_BOLLITORE)
                            Else
                                ' Blends by energy, taking outH.Qgn_out as the total and
                                ' outW.Qgn_out as the W share. Example: T_H 50, T_W 60, QH 1000,
                                ' QW 200 gives (50·800 + 60·200) / 1000 = 52. The earlier branches
                                ' keep QH positive and unequal to QW here.
                                gen_CALCOLO_Output.Teta_gnUtilizzato(nMese) = ((TEMP_RITORNO_GENERATORE * (gen_CALCOLO.outH.Qgn_out(nMese) - gen_CALCOLO.outW.Qgn_out(nMese))) + (TEMP_RITORNO_BOLLITORE * gen_CALCOLO.outW.Qgn_out(nMese))) / gen_CALCOLO.outH.Qgn_out(nMese)
                            End If

                        End If

                    End If
            End Select

            ' Traces the value stored for the month, even when the service case left the two
            ' temperatures at 0.
            If AbilitaTXT Then swrScrivi.WriteLine("Teta_gnUtilizzato: " & gen_CALCOLO_Output.Teta_gnUtilizzato(nMese))

            If AbilitaTXT Then swrScrivi.WriteLine("")

        End If

    End Sub

    ''' <summary>
    ''' Returns the monthly air temperature around a generator from its cmbUbicazioneGeneratore
    ''' placement. Fossil fuel and biomass follow the same three cases and differ only in the cast.
    ''' A placement outside 0 to 2 leaves the function at its default return value of 0.
    ''' </summary>
    Private Function Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn(ByVal gen_XML As Archivi.clGeneratoreBase_XML, ByVal nMese As Integer) As Double

        'Ti calcolo così eviti il tiro alla fune su E06 e simili
        'https://mite.gov.it/sites/default/files/2020-04/Elenco_negativita_gestite_2019_180419.pdf
        'sempre uguale su tutti i generatori di una centrale

        On Error Resume Next

        ' Any generator that is not fossil fuel is read as biomass, so the function expects only
        ' these two generator types.
        If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then

            Select Case DirectCast(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).cmbUbicazioneGeneratore

                Case 0
                    'all'esterno
                    Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)

                ' The site's monthly mean plus 5, e.g. a mean of 6.5 gives 11.5.
                Case 1
                    'all'interno
                    Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese) + 5

                ' Returns 20 in every month, independent of the site climate.
                Case 2
                    'fissatoA20
                    Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn = 20
            End Select

        Else
            'il caso gen_XML Is Archivi.clGeneratore_Biomassa può capitare per le CT servizio H_W ma non per una CT Solo H.

            Select Case DirectCast(gen_XML, Archivi.clGeneratore_Biomassa).cmbUbicazioneGeneratore

                Case 0
                    'all'esterno
                    Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)

                ' Same rule as the fossil-fuel branch: a monthly mean of 3.0 gives 8.0.
                Case 1
                    'all'interno
                    Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese) + 5

                Case 2
                    'fissatoA20
                    Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn = 20
            End Select

        End If

    End Function

End Class
