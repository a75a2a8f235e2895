' Distributes, month by month, a thermal plant's generated-output demand (Qgn_out) for heating
' (H), hot water (W) or cooling (C) among its generators in the order of the plant's generator
' list. Each generator's calculation record is filled, and the amount still left to distribute is
' tracked per service. Heat pumps and cogenerators go to dedicated routines. Every other
' generator, plus heat pumps flagged LOMBARDIA_boolPompaSemplificata, goes to a single-generator
' or multigeneration routine chosen by the generator count. In combined HW plants without
' hot-water priority, the joint demand travels in the H remainder and is split by a running
' hot-water share that each generator updates for the next. Whatever is still left after the last
' generator of a month is added to the last generator recorded for that service, and an optional
' text trace, a heat-pump summary and a progress step close the run.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports Termolog.ArchiviUI

#End Region ' Imports

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Metodi"

#Region "Metodi Privati"

    ''' <summary>
    ''' Works on the plant passed as CT and on class-level state: the trace writer swrScrivi, the
    ''' AbilitaTXT and MostraStato switches, the alfaCoge array, the gestioneProblematiche list,
    ''' progressBar and lblStato. Results are written into the calculation records held in
    ''' CT.generatori_CALCOLO, which are looked up by each generator's database ID. Records are
    ''' never created here.
    ''' </summary>
    Private Sub Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_o_SINGOLO_GENERATORE(ByVal CT As cl_CentraleTermica)
        ' With On Error Resume Next, any run-time error is passed over and execution continues at
        ' the following statement. Typical causes are a failed CType cast or a member access on a
        ' lookup that returned Nothing. One failing generator or month therefore does not stop the
        ' remaining ones, and values computed before the error stay in place.
        On Error Resume Next

        ' The trace file is opened only when AbilitaTXT is set. Every later write and the final
        ' Close test the same flag, so swrScrivi is only used while tracing is on.
        If AbilitaTXT Then
            Dim Temp As String = CreaNomeTxt_2013("MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_o_SINGOLO_GENERATORE_" & CT.Nome, False)
            ' The False argument makes the StreamWriter overwrite an existing file of the same
            ' name instead of appending to it, so each run leaves only its own trace for this
            ' plant.
            swrScrivi = New System.IO.StreamWriter(Temp & ".txt", False)
        End If

        ' Passed to the cogenerator routine, and reset to True at the start of every month. It is
        ' cleared after the month's first cogenerator has been handled, so that routine sees True
        ' only for the first cogenerator of each month.
        Dim boolPrimoAncoraDaDistribuire As Boolean = True
        ' Last generator that served each service in the current month. This method only ever
        ' assigns Nothing to them, so they become non-Nothing only through the routines they are
        ' passed to. After the generator loop, any demand still left is added to them, and then
        ' they are reset for the next month.
        Dim ultimoGeneratoreH As clGeneratore_Calcolo_2013 = Nothing
        Dim ultimoGeneratoreW As clGeneratore_Calcolo_2013 = Nothing
        Dim ultimoGeneratoreC As clGeneratore_Calcolo_2013 = Nothing
        ' Per-month remainders, indices 0 to 11, of the demand still to be shared among
        ' generators. Each generator branch stores the returned or recombined leftover here, and
        ' the next generator in the list works on that value.
        Dim Qgn_Out_AncoraDaDistribuireTraGeneratori_H(11) As Double
        Dim Qgn_Out_AncoraDaDistribuireTraGeneratori_W(11) As Double
        Dim Qgn_Out_AncoraDaDistribuireTraGeneratori_C(11) As Double
        ' Per-month plant totals for each service. They are copied from the starting remainders
        ' and passed to each generator routine next to the current remainder, so every routine
        ' gets both the month's whole demand and what is still uncovered.
        Dim Qgn_Out_AncoraDaDistribuire_H(11) As Double
        Dim Qgn_Out_AncoraDaDistribuire_W(11) As Double
        Dim Qgn_Out_AncoraDaDistribuire_C(11) As Double

        For i As Integer = 0 To 11
            ' VB's And binds tighter than Or, so this test reads Serve_SoloH Or (HW And not
            ' hot-water priority). In that combined case, H and W demand are summed into the H
            ' array and the W array stays at zero for the whole run. Example: outH 300 MJ and outW
            ' 100 MJ give an H remainder of 400 MJ.
            If CT.Serve_SoloH Or (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False Then 'solo H
                Qgn_Out_AncoraDaDistribuireTraGeneratori_H(i) = CT.outH.Qgn_out(i) + CT.outW.Qgn_out(i)
            ElseIf CT.Serve_SoloW Then 'solo W
                Qgn_Out_AncoraDaDistribuireTraGeneratori_W(i) = CT.outW.Qgn_out(i)
            ElseIf (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
                ' With hot-water priority, the two services are kept in separate arrays and later
                ' handled by separate calls, each on its own remainder.
                Qgn_Out_AncoraDaDistribuireTraGeneratori_H(i) = CT.outH.Qgn_out(i)
                Qgn_Out_AncoraDaDistribuireTraGeneratori_W(i) = CT.outW.Qgn_out(i)
            ElseIf CT.Serve_SoloC Then
                ' Cooling-only plants fill only the C array. A plant that matches none of the
                ' branches keeps all three arrays at zero, so the demand test further down skips
                ' every month for it.
                Qgn_Out_AncoraDaDistribuireTraGeneratori_C(i) = CT.outC.Qgn_out(i)
            End If

            ' Totals and remainders start equal. From here on, the remainders shrink as generators
            ' cover demand, while the totals keep the month's starting values as reference.
            Qgn_Out_AncoraDaDistribuire_H(i) = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(i)
            Qgn_Out_AncoraDaDistribuire_W(i) = Qgn_Out_AncoraDaDistribuireTraGeneratori_W(i)
            Qgn_Out_AncoraDaDistribuire_C(i) = Qgn_Out_AncoraDaDistribuireTraGeneratori_C(i)
        Next

        If AbilitaTXT Then swrScrivi.WriteLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)

        ' Each month is processed on its own: the first-cogenerator flag, the skip decision, the
        ' hot-water share and the last-generator references are all set up or cleared inside this
        ' loop.
        For m As Integer = 0 To 11 'questo ciclo è per ogni mese
            boolPrimoAncoraDaDistribuire = True

            Dim Skip As Boolean = False
            ' A month is skipped when the H-only system's heating duration for that month is zero,
            ' or when the C-only system's cooling duration is zero.
            If CT.Serve_SoloH Then Skip = (SistemiImpiantistici_H.Find(CT.GUID_SI_H).outDURATA.Durata_RISCALDAMENTO(m) = 0)
            If CT.Serve_SoloC Then Skip = (SistemiImpiantistici_C.Find(CT.GUID_SI_C).outDURATA.Durata_RAFFRESCAMENTO(m) = 0)
            ' A month is also skipped when the project marks the building as having no heating
            ' plant (for H-only plants) or no hot-water plant (for W-only plants). These two tests
            ' only ever set Skip to True.
            If CT.Serve_SoloH And progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then Skip = True
            If CT.Serve_SoloW And progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then Skip = True

#Region "CALCOLI"

            ' Generators are visited only if the month is not skipped and at least one remainder
            ' is positive. Otherwise the remainders keep their starting values, and no generator
            ' record is written by this method for that month.
            If (Skip = False) And ((Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) > 0) Or (Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) > 0) Or (Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m) > 0)) Then 'Qgn_Out CT > 0
                If AbilitaTXT Then swrScrivi.WriteLine("")
                ' MonthName takes months numbered 1 to 12, hence m + 1 for the zero-based month
                ' index.
                If AbilitaTXT Then swrScrivi.WriteLine("CICLO I GENERATORI PER IL MESE DI: " & MonthName((m + 1)).ToUpper)

#Region "Stampa come 2013 Visual Termolog"

                ' The trace header follows the same service branches and precedence as the
                ' initialization above, so it prints exactly the arrays that were filled.
                If CT.Serve_SoloH Or (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False Then 'solo H
                    If AbilitaTXT Then swrScrivi.WriteLine("QgnOut totale da distribuire H: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m))
                ElseIf CT.Serve_SoloW Then 'solo W
                    If AbilitaTXT Then swrScrivi.WriteLine("QgnOut totale da distribuire W: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m))
                ElseIf (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then 'H+W
                    If AbilitaTXT Then swrScrivi.WriteLine("QgnOut totale da distribuire H: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m))
                    If AbilitaTXT Then swrScrivi.WriteLine("QgnOut totale da distribuire W: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m))
                ElseIf CT.Serve_SoloC Then 'solo C
                    If AbilitaTXT Then swrScrivi.WriteLine("QgnOut totale da distribuire C: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m))
                End If

                If AbilitaTXT Then swrScrivi.WriteLine("")

#End Region 'Stampa come 2013 Visual Termolog

                ' Hot-water share of the merged H+W demand. It is computed only for HW plants
                ' without priority, where both services travel in the H remainder. Each generator
                ' branch that splits the merged remainder updates this share for the generator
                ' that follows.
                Dim frazionePompaCoge As Double = 0
                If ((CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False) Then 'H+W
                    ' Example: outH 300 MJ and outW 100 MJ give 100 / 400 = 0.25. A zero total
                    ' gives 0, so there is no division by zero.
                    If (CT.outH.Qgn_out(m) + CT.outW.Qgn_out(m)) = 0 Then frazionePompaCoge = 0 Else frazionePompaCoge = CT.outW.Qgn_out(m) / (CT.outH.Qgn_out(m) + CT.outW.Qgn_out(m))
                    If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out H della centrale: " & CT.outH.Qgn_out(m))
                    If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out W della centrale: " & CT.outW.Qgn_out(m))
                    If AbilitaTXT Then swrScrivi.WriteLine("frazionePompaCoge: " & frazionePompaCoge)
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                End If

                'Visual Termolog - 2013

                Dim iCont As Integer = 0
                ' Per-generator flags, recomputed for every generator below and passed to the
                ' heat-pump and multigeneration routines. They say whether the current generator
                ' is the last one in the list able to take each service.
                Dim boolServeRCH_CT As Boolean
                Dim boolServeW_CT As Boolean
                Dim boolServeC_CT As Boolean
                ' Reduction factor for biomass generators, reassigned for every generator that is
                ' processed. It is 1 for any other category, so multiplying by it then leaves the
                ' remainder unchanged.
                Dim riduzi As Double = 1
                ' Generators are taken in the order of CT.generatori_DB. iCont is the 1-based
                ' position of the current one and is compared with Count to find the last entry.
                For Each gen In CT.generatori_DB
                    iCont += 1

                    ' Once every remainder has reached zero, the following generators are passed
                    ' over for this month, though iCont still counts them.
                    If (Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) > 0) Or (Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) > 0) Or (Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m) > 0) Then
                        ' The category is printed as text through
                        ' DaEnumAStringa_E_CATEGORIA_GENERATORE, which also receives the plant's
                        ' service.
                        If AbilitaTXT Then swrScrivi.WriteLine("Nome generatore: " & gen.NomeGeneratore & " - Categoria: " & clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(gen.Categoria, CT.Servizio) & " - Priorità: " & gen.Priorita)

                        ' Each database entry is paired with its XML description by GUID and with
                        ' its calculation record by database ID. All monthly results for this
                        ' generator are written into that record.
                        Dim genXML As clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(gen.GUID_XML)
                        Dim genCALCOLO_2013 As clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(gen.ID)

                        ' All three flags start True for each generator. Only the tests below can
                        ' turn them off.
                        boolServeRCH_CT = True
                        boolServeW_CT = True
                        boolServeC_CT = True

                        ' For HW plants, the last generator in the list takes every service. For
                        ' earlier ones, a flag stays True only if no later generator offers the
                        ' same service. The first later generator that offers it turns the flag
                        ' False, and the inner If keeps it False. Flags for services the current
                        ' generator does not offer stay True.
                        If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                            If iCont = CT.generatori_DB.Count Then
                                boolServeRCH_CT = True
                                boolServeW_CT = True
                            Else
                                ' x runs from iCont to Count - 1. With zero-based indexing, these
                                ' are exactly the generators after the current one, whose own
                                ' index is iCont - 1.
                                For x As Integer = iCont To CT.generatori_DB.Count - 1
                                    Dim y As clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(CT.generatori_DB(x).GUID_XML)
                                    If genXML.Serve_H = True Then If boolServeRCH_CT = True Then boolServeRCH_CT = (y.Serve_H = False)
                                    If genXML.Serve_C = True Then If boolServeC_CT = True Then boolServeC_CT = (y.Serve_C = False)
                                    If genXML.Serve_W = True Then If boolServeW_CT = True Then boolServeW_CT = (y.Serve_W = False)
                                Next
                            End If
                        Else
                            ' In single-service plants, every flag is True only for the last
                            ' generator in the list. Example: with three generators, the flags are
                            ' False, False and True.
                            boolServeRCH_CT = (iCont = CT.generatori_DB.Count)
                            boolServeC_CT = (iCont = CT.generatori_DB.Count)
                            boolServeW_CT = (iCont = CT.generatori_DB.Count)
                        End If

                        ' The XML entry is cast to the biomass type. Its
                        ' RiduzioneBiomassaPolivalente gives the factor, using the building and
                        ' the current project.
                        If genXML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                            riduzi = CType(genXML, Archivi.clGeneratore_Biomassa).RiduzioneBiomassaPolivalente(Edificio, progettoCorrente)
                            If AbilitaTXT Then swrScrivi.WriteLine("Generatore a Biomassa con riduzione: " & riduzi)
                        Else
                            riduzi = 1
                        End If


                        ' These trace lines show the remainder after the biomass factor. The
                        ' cooling line prints the C remainder without the factor.
                        If CT.Serve_SoloH Or (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False Then 'solo H
                            If AbilitaTXT Then swrScrivi.WriteLine("QgnOut ancora da distribuire H: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * riduzi)
                        ElseIf CT.Serve_SoloW Then 'solo W
                            If AbilitaTXT Then swrScrivi.WriteLine("QgnOut ancora da distribuire W: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) * riduzi)
                        ElseIf (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then 'H+W
                            If AbilitaTXT Then swrScrivi.WriteLine("QgnOut ancora da distribuire H: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * riduzi)
                            If AbilitaTXT Then swrScrivi.WriteLine("QgnOut ancora da distribuire W: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) * riduzi)
                        ElseIf CT.Serve_SoloC Then 'solo C
                            If AbilitaTXT Then swrScrivi.WriteLine("QgnOut ancora da distribuire C: [MJ] " & Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m))
                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine("")

                        ' Set for heat pumps flagged LOMBARDIA_boolPompaSemplificata and for every
                        ' category that is neither heat pump nor cogenerator. Those generators
                        ' then go through the generic single or multigeneration path further down.
                        Dim boolCalcoloGeneratoreGenerico As Boolean = False

                        ' Both heat-pump categories share this branch. They differ only in what
                        ' the called routines do with the XML data.
                        If genXML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse genXML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
#Region "Calcolo Pompa di calore o cogeneratore (con parte di bollitore)"

                            ' In cooling-only plants, both heat-pump categories go to the cooling
                            ' routine. Its return value replaces the C remainder for the month,
                            ' and ultimoGeneratoreC and boolServeC_CT are passed along with it.
                            If CT.Serve_SoloC Then
                                ' pompe di calore solo raffrescamento
                                Select Case genXML.categoria
                                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE,
                                         clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                                        ' Solo Raffrescamento

                                        Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m) = Epix14_POMPA_RAFFRESCAMENTO_MULTIGENERAZIONE_CON_PRIORITA(CT, Qgn_Out_AncoraDaDistribuire_C(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m), ultimoGeneratoreC, m, genCALCOLO_2013, genXML, gen, swrScrivi, boolServeC_CT)

                                End Select

                            Else
                                ' Flags passed to the heat-pump service routines. They are created
                                ' False for each heat-pump generator, so nothing carries over from
                                ' the previous one.
                                Dim boolMeseSucessivoSpentoPdcRiscGSHP As Boolean = False
                                Dim boolMeseSucessivoSpentoPdcACSGSHP As Boolean = False
                                Dim boolMeseSucessivoSpentoPdcCoolGSHP As Boolean = False


                                ' The XML entry is cast to the heat-pump type to read the
                                ' simplified flag. A simplified pump skips the dedicated routines
                                ' below and takes the generic path instead.
                                If CType(genXML, clPompaDiCalore).LOMBARDIA_boolPompaSemplificata = True Then

                                    ' caso (pdc e gshp) LOMBARDIA
                                    boolCalcoloGeneratoreGenerico = True

                                Else

                                    ' Passes this generator's data for month m to the heat-pump
                                    ' calculation. It runs before any of the service routines
                                    ' below.
                                    Epix5_POMPA_PassaggioDati(CT, m, genXML, swrScrivi)

                                    ' Gestione doppio servizio hp/gshp

                                    Dim riscaldamentoimpostatoHtemp As RisCalcoloPompa = Nothing
                                    ' Both start as Nothing for every heat-pump generator. The
                                    ' same references go to the hot-water and heating calls of
                                    ' this generator within the month.
                                    Dim boolGenerazioneTestImpostato As Dictionary(Of Integer, Double) = Nothing

                                    ' For single-service plants, the routine's return value
                                    ' becomes the new remainder of that service for the month.
                                    Select Case CT.Servizio
                                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                            Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = Epix14_POMPA_RISCALDAMENTO_MULTIGENERAZIONE_CON_PRIORITA(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m), ultimoGeneratoreH, m, genCALCOLO_2013, genXML, swrScrivi, boolServeRCH_CT, boolMeseSucessivoSpentoPdcRiscGSHP, boolMeseSucessivoSpentoPdcCoolGSHP, boolGenerazioneTestImpostato)

                                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                            Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) = Epix14_POMPA_ACS_MULTIGENERAZIONE_CON_PRIORITA(CT, Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m), ultimoGeneratoreW, m, genCALCOLO_2013, genXML, swrScrivi, boolServeW_CT, boolMeseSucessivoSpentoPdcACSGSHP, riscaldamentoimpostatoHtemp, boolGenerazioneTestImpostato)

                                        Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                                            ' Caso HW
                                            '-----------------------
                                            'HW c/ acs prioritaria
                                            '-----------------------
                                            If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then

                                                ' With hot-water priority, the hot-water call runs
                                                ' first and the heating call second. Each runs only
                                                ' if the generator offers that service, and each
                                                ' updates its own remainder.
                                                If genXML.Serve_W Then Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) = Epix14_POMPA_ACS_MULTIGENERAZIONE_CON_PRIORITA(CT, Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m), ultimoGeneratoreW, m, genCALCOLO_2013, genXML, swrScrivi, boolServeW_CT, boolMeseSucessivoSpentoPdcACSGSHP, riscaldamentoimpostatoHtemp, boolGenerazioneTestImpostato)
                                                If genXML.Serve_H Then Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = Epix14_POMPA_RISCALDAMENTO_MULTIGENERAZIONE_CON_PRIORITA(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m), ultimoGeneratoreH, m, genCALCOLO_2013, genXML, swrScrivi, boolServeRCH_CT, boolMeseSucessivoSpentoPdcRiscGSHP, boolMeseSucessivoSpentoPdcCoolGSHP, boolGenerazioneTestImpostato)

                                                '-----------------------
                                                'HW c/ acs NON prioritaria
                                                '-----------------------
                                            Else
                                                ' The merged remainder is split by the current
                                                ' hot-water share. Example: a remainder of 400 MJ
                                                ' with share 0.25 gives 100 MJ for W and 300 MJ for
                                                ' H.
                                                Dim Qgn_Out_CT_W As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * frazionePompaCoge
                                                Dim Qgn_Out_CT_H As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * (1 - frazionePompaCoge)
                                                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori - parte W: " & Qgn_Out_CT_W)
                                                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori - parte H: " & Qgn_Out_CT_H)
                                                If AbilitaTXT Then swrScrivi.WriteLine("")

                                                ' The plant total is split by the same share, so
                                                ' each service call gets a total part and a
                                                ' remainder part that match.
                                                Dim Qgn_Out_Gen_W As Double = Qgn_Out_AncoraDaDistribuire_H(m) * frazionePompaCoge
                                                Dim Qgn_Out_Gen_H As Double = Qgn_Out_AncoraDaDistribuire_H(m) * (1 - frazionePompaCoge)
                                                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_CT - parte W: " & Qgn_Out_Gen_W)
                                                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_CT - parte H: " & Qgn_Out_Gen_H)
                                                If AbilitaTXT Then swrScrivi.WriteLine("")

                                                ' Each part starts as the unserved amount. If the
                                                ' generator does not offer that service, the part
                                                ' passes unchanged to the next generator.
                                                Dim disavanzoW As Double = Qgn_Out_CT_W
                                                If genXML.Serve_W Then disavanzoW = Epix14_POMPA_ACS_MULTIGENERAZIONE_CON_PRIORITA(CT, Qgn_Out_Gen_W, Qgn_Out_CT_W, ultimoGeneratoreW, m, genCALCOLO_2013, genXML, swrScrivi, boolServeW_CT, boolMeseSucessivoSpentoPdcACSGSHP, riscaldamentoimpostatoHtemp, boolGenerazioneTestImpostato)
                                                Dim disavanzoH As Double = Qgn_Out_CT_H
                                                If genXML.Serve_H Then disavanzoH = Epix14_POMPA_RISCALDAMENTO_MULTIGENERAZIONE_CON_PRIORITA(CT, Qgn_Out_Gen_H, Qgn_Out_CT_H, ultimoGeneratoreH, m, genCALCOLO_2013, genXML, swrScrivi, boolServeRCH_CT, boolMeseSucessivoSpentoPdcRiscGSHP, boolMeseSucessivoSpentoPdcCoolGSHP, boolGenerazioneTestImpostato)

                                                ' Recomputes the hot-water share from what is left
                                                ' of each part. Example: 30 MJ of W and 90 MJ of H
                                                ' left give 30 / 120 = 0.25. Both parts at zero give
                                                ' 0.
                                                If (disavanzoH + disavanzoW) = 0 Then frazionePompaCoge = 0 Else frazionePompaCoge = disavanzoW / (disavanzoH + disavanzoW)
                                                If AbilitaTXT Then swrScrivi.WriteLine("disavanzoW: " & disavanzoW)
                                                If AbilitaTXT Then swrScrivi.WriteLine("disavanzoH: " & disavanzoH)
                                                If AbilitaTXT Then swrScrivi.WriteLine("frazionePompaCoge (per la pompa/cogeneratore successivo se c'è): " & frazionePompaCoge)
                                                If AbilitaTXT Then swrScrivi.WriteLine("")

                                                ' The two leftovers are merged back into the H
                                                ' remainder, since in this case the W remainder
                                                ' array is not used.
                                                Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = disavanzoW + disavanzoH
                                                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori_H (H+W): " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m))

                                                ' caso temporaneo 2013-09-23

                                                'Solo per il servizio W di sicurezza ripristino i valori

                                                genCALCOLO_2013.outH.Qgn_in(m) += genCALCOLO_2013.outW.Qgn_in(m)
                                                ' Moves this generator's hot-water results into its
                                                ' heating results for the month. For a merged HW
                                                ' plant, the generator's whole output is therefore
                                                ' reported under H. Example: outH.Qgn_out 200 and
                                                ' outW.Qgn_out 60 become 260 and 0.
                                                genCALCOLO_2013.outH.Qaux_gn(m) += genCALCOLO_2013.outW.Qaux_gn(m)
                                                genCALCOLO_2013.outH.Qgn_out(m) += genCALCOLO_2013.outW.Qgn_out(m)
                                                genCALCOLO_2013.outH.Qaux_GS(m) += genCALCOLO_2013.outW.Qaux_GS(m)
                                                genCALCOLO_2013.outH.Qaux_GU(m) += genCALCOLO_2013.outW.Qaux_GU(m)
                                                genCALCOLO_2013.outH.Qel(m) += genCALCOLO_2013.outW.Qel(m)
                                                genCALCOLO_2013.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m) += genCALCOLO_2013.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m)

                                                ' The hot-water side is zeroed only after all the
                                                ' additions above. Zeroing first would add zeros and
                                                ' lose the hot-water values.
                                                genCALCOLO_2013.outW.Qgn_in(m) = 0
                                                genCALCOLO_2013.outW.Qaux_gn(m) = 0
                                                genCALCOLO_2013.outW.Qgn_out(m) = 0
                                                genCALCOLO_2013.outW.Qaux_GS(m) = 0
                                                genCALCOLO_2013.outW.Qaux_GU(m) = 0
                                                genCALCOLO_2013.outW.Qel(m) = 0
                                                genCALCOLO_2013.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m) = 0
                                            End If
                                    End Select
                                End If

                            End If
#End Region 'Calcolo Pompa di calore o cogeneratore (con parte di bollitore)
                        ElseIf genXML.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE Then
#Region "Calcolo cogeneratore (con escluso bollitore)"

                            ' Passes this cogenerator's data for month m to the cogenerator
                            ' calculation before any service call. alfaCoge for the month is reset
                            ' to 0 just after that.
                            Epix5_COGENERATORE_PassaggioDati(m, genXML, swrScrivi)
                            alfaCoge(m) = 0
                            Select Case CT.Servizio
                                'CASO SERVIZI SINGOLI (H oppure W)
                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                    ' For single-service plants, the cogenerator routine's return
                                    ' value is the new remainder of that service.
                                    ' boolPrimoAncoraDaDistribuire goes with it.
                                    Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = Epix5_COGENERATORE_SingoloServizio(gen.GUID_XML, CT,
                                                                                                                       Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m), boolPrimoAncoraDaDistribuire,
                                                                                                                       genXML, genCALCOLO_2013, m,
                                                                                                                       clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)

                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                    Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) = Epix5_COGENERATORE_SingoloServizio(gen.GUID_XML, CT,
                                                                                                                       Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m), boolPrimoAncoraDaDistribuire,
                                                                                                                       genXML, genCALCOLO_2013, m,
                                                                                                                       clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                                    '-----------------------
                                    'HW c/ acs prioritaria
                                    '-----------------------
                                    If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then

                                        ' With hot-water priority, the heating call runs before
                                        ' the hot-water call here, the reverse of the heat-pump
                                        ' branch. Each call runs only if the generator offers the
                                        ' service.
                                        If genXML.Serve_H Then Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = Epix5_COGENERATORE_SingoloServizio(gen.GUID_XML, CT,
                                                                                                                                                  Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m), boolPrimoAncoraDaDistribuire,
                                                                                                                                                  genXML, genCALCOLO_2013, m,
                                                                                                                                                  clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                        If genXML.Serve_W Then Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) = Epix5_COGENERATORE_SingoloServizio(gen.GUID_XML, CT,
                                                                                                                                                  Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m), boolPrimoAncoraDaDistribuire,
                                                                                                                                                  genXML, genCALCOLO_2013, m,
                                                                                                                                                  clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                                        '-----------------------
                                        'HW c/ acs NON prioritaria
                                        '-----------------------
                                    Else
                                        ' Same split as in the heat-pump branch: the merged
                                        ' remainder and the plant total are divided by the current
                                        ' hot-water share. Here the H part is handled before the W
                                        ' part.
                                        Dim Qgn_Out_CT_W As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * frazionePompaCoge
                                        Dim Qgn_Out_CT_H As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * (1 - frazionePompaCoge)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori - parte W: " & Qgn_Out_CT_W)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori - parte H: " & Qgn_Out_CT_H)
                                        If AbilitaTXT Then swrScrivi.WriteLine("")

                                        Dim Qgn_Out_Gen_W As Double = Qgn_Out_AncoraDaDistribuire_H(m) * frazionePompaCoge
                                        Dim Qgn_Out_Gen_H As Double = Qgn_Out_AncoraDaDistribuire_H(m) * (1 - frazionePompaCoge)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_CT - parte W: " & Qgn_Out_Gen_W)
                                        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_CT - parte H: " & Qgn_Out_Gen_H)
                                        If AbilitaTXT Then swrScrivi.WriteLine("")

                                        Dim disavanzoH As Double = Qgn_Out_CT_H
                                        If genXML.Serve_H Then disavanzoH = Epix5_COGENERATORE_SingoloServizio(gen.GUID_XML, CT,
                                                                                                               Qgn_Out_Gen_H, Qgn_Out_CT_H, boolPrimoAncoraDaDistribuire,
                                                                                                               genXML, genCALCOLO_2013, m,
                                                                                                               clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                        Dim disavanzoW As Double = Qgn_Out_CT_W
                                        If genXML.Serve_W Then disavanzoW = Epix5_COGENERATORE_SingoloServizio(gen.GUID_XML, CT,
                                                                                                               Qgn_Out_Gen_W, Qgn_Out_CT_W, boolPrimoAncoraDaDistribuire,
                                                                                                               genXML, genCALCOLO_2013, m,
                                                                                                               clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                                        ' The share for the next generator is what is left of W
                                        ' over what is left in all. If both are zero, it is 0.
                                        If (disavanzoH + disavanzoW) = 0 Then frazionePompaCoge = 0 Else frazionePompaCoge = disavanzoW / (disavanzoH + disavanzoW)
                                        If AbilitaTXT Then swrScrivi.WriteLine("disavanzoW: " & disavanzoW)
                                        If AbilitaTXT Then swrScrivi.WriteLine("disavanzoH: " & disavanzoH)
                                        If AbilitaTXT Then swrScrivi.WriteLine("frazionePompaCoge (per la pompa/cogeneratore successivo se c'è): " & frazionePompaCoge)
                                        If AbilitaTXT Then swrScrivi.WriteLine("")

                                        ' The leftovers are merged back into the H remainder for
                                        ' the next generator.
                                        Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = disavanzoW + disavanzoH
                                        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori_H (H+W): " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m))

                                        ' caso temporaneo 2013-09-23

                                        'Solo per il servizio W di sicurezza ripristino i valori

                                        genCALCOLO_2013.outH.Qgn_in(m) += genCALCOLO_2013.outW.Qgn_in(m)
                                        ' Same folding as in the heat-pump branch: the
                                        ' cogenerator's hot-water results are added to its heating
                                        ' results, then zeroed.
                                        genCALCOLO_2013.outH.Qaux_gn(m) += genCALCOLO_2013.outW.Qaux_gn(m)
                                        genCALCOLO_2013.outH.Qgn_out(m) += genCALCOLO_2013.outW.Qgn_out(m)
                                        genCALCOLO_2013.outH.Qaux_GS(m) += genCALCOLO_2013.outW.Qaux_GS(m)
                                        genCALCOLO_2013.outH.Qaux_GU(m) += genCALCOLO_2013.outW.Qaux_GU(m)
                                        genCALCOLO_2013.outH.Qel(m) += genCALCOLO_2013.outW.Qel(m)
                                        genCALCOLO_2013.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m) += genCALCOLO_2013.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m)

                                        genCALCOLO_2013.outW.Qgn_in(m) = 0
                                        genCALCOLO_2013.outW.Qaux_gn(m) = 0
                                        genCALCOLO_2013.outW.Qgn_out(m) = 0
                                        genCALCOLO_2013.outW.Qaux_GS(m) = 0
                                        genCALCOLO_2013.outW.Qaux_GU(m) = 0
                                        genCALCOLO_2013.outW.Qel(m) = 0
                                        genCALCOLO_2013.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(m) = 0
                                    End If

                            End Select

                            ' Cleared after every cogenerator, whichever service branch ran, so
                            ' only the month's first cogenerator sees True.
                            If boolPrimoAncoraDaDistribuire Then boolPrimoAncoraDaDistribuire = False

                            '--------------------------------------------------------
                            'Verifica controllo cogeneratore valri Beta Alfa e Gamma
                            '--------------------------------------------------------
                            If CType(genXML, clCogeneratori).HoGiaScrittoErroreBetaEccessivo = False Then
                                ' Each cogenerator reports its Beta error at most once.
                                ' HoGiaScrittoErroreBetaEccessivo is set after the first report,
                                ' so later months and calls do not add it again. The entry is
                                ' marked Grave and counts as a calculation error.
                                If CType(genXML, clCogeneratori).HoErroreBetaEccessivo = True Then
                                    Dim gesPro As New clErrore
                                    gesPro.Categoria = clErrore.E_CATEGORIA.Prestazioni_Energetiche_Requisiti_Minimi
                                    gesPro.Descrizione = My.Resources.Il_valore_di_Beta_è_troppo_ele & genXML.NomeGeneratore & My.Resources._è_sovradimensionato_pertanto_
                                    gesPro.Grave = True
                                    gesPro.ErroreDiCalcolo = True
                                    gestioneProblematiche.Add(gesPro)
                                    gesPro = Nothing

                                    CType(genXML, clCogeneratori).HoGiaScrittoErroreBetaEccessivo = True
                                End If
                            End If

                            If CType(genXML, clCogeneratori).HoGiaScrittoWarningAccumuloNonCongruo = False Then
                                ' The Alfa storage warning is reported once per cogenerator in the
                                ' same way. It is marked not Grave but is still flagged as a
                                ' calculation error.
                                If CType(genXML, clCogeneratori).HoWarningAccumuloNonCongruo = True Then
                                    Dim gesPro As New clErrore
                                    gesPro.Categoria = clErrore.E_CATEGORIA.Prestazioni_Energetiche_Requisiti_Minimi
                                    gesPro.Descrizione = My.Resources.Il_valore_di_Alfa_è_inferiore_ & genXML.NomeGeneratore & My.Resources._non_è_congruo_confronta_parag
                                    gesPro.Grave = False
                                    gesPro.ErroreDiCalcolo = True
                                    gestioneProblematiche.Add(gesPro)
                                    gesPro = Nothing

                                    CType(genXML, clCogeneratori).HoGiaScrittoWarningAccumuloNonCongruo = True
                                End If
                            End If

#End Region 'Calcolo cogeneratore (con escluso bollitore)

                        Else
                            ' Any category that is neither heat pump nor cogenerator takes the
                            ' generic path.
                            boolCalcoloGeneratoreGenerico = True
                        End If

                        ' With a single generator, the remainder is passed already multiplied by
                        ' riduzi. With several generators, the remainder and riduzi go separately,
                        ' together with the last-generator reference and the serve flag for that
                        ' service.
                        If boolCalcoloGeneratoreGenerico Then
                            Select Case CT.Servizio
                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                    If (Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) > 0) Then

                                        ' A plant with exactly one generator uses the
                                        ' single-generator routine. Any other count uses
                                        ' multigeneration.
                                        If CT.generatori_DB.Count = 1 Then
                                            '////////////////////////////SINGOLO GENERATORE 
                                            Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * riduzi, genCALCOLO_2013, gen, m,
                                                                                     clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                        Else
                                            Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m), riduzi,
                                                                                                                   genCALCOLO_2013, gen, ultimoGeneratoreH, m, boolServeRCH_CT,
                                                                                                                   clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                        End If
                                    End If

                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                    If (Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) > 0) Then
                                        If CT.generatori_DB.Count = 1 Then
                                            '////////////////////////////SINGOLO GENERATORE
                                            Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) * riduzi, genCALCOLO_2013, gen, m,
                                                                                     clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                        Else
                                            Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m), riduzi,
                                                                                                                   genCALCOLO_2013, gen, ultimoGeneratoreW, m, boolServeW_CT,
                                                                                                                   clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                        End If
                                    End If

                                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                                    If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                                        ' With hot-water priority, each service is sent only if
                                        ' its remainder is positive and the generator offers it.
                                        ' AndAlso skips the service test when the remainder is
                                        ' already zero.
                                        If (Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) > 0) AndAlso (genXML.Serve_H) Then
                                            If CT.generatori_DB.Count = 1 Then
                                                '////////////////////////////SINGOLO GENERATORE
                                                Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * riduzi, genCALCOLO_2013, gen, m,
                                                                                         clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                            Else
                                                Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m), riduzi,
                                                                                                                       genCALCOLO_2013, gen, ultimoGeneratoreH, m, boolServeRCH_CT,
                                                                                                                       clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                            End If

                                        End If

                                        If (Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) > 0) AndAlso (genXML.Serve_W) Then
                                            If CT.generatori_DB.Count = 1 Then
                                                '////////////////////////////SINGOLO GENERATORE
                                                Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) * riduzi, genCALCOLO_2013, gen, m,
                                                                                         clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                            Else
                                                Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_W(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m), riduzi,
                                                                                                                       genCALCOLO_2013, gen, ultimoGeneratoreW, m, boolServeW_CT,
                                                                                                                       clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                            End If

                                        End If

                                    Else 'hw con acs non prioritaria

                                        ' A generator whose own service is HW takes the whole
                                        ' merged remainder in one heating call. The hot-water
                                        ' share of its output is worked out afterwards.
                                        If genXML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                                            If (Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) > 0) Then
                                                ' Keeps the merged remainder from before the call.
                                                ' It is used below to scale this generator's H
                                                ' output.
                                                Dim Qgn_Out_totaleGenerato_H As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m)

                                                If CT.generatori_DB.Count = 1 Then
                                                    '////////////////////////////SINGOLO GENERATORE
                                                    Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * riduzi, genCALCOLO_2013, gen, m,
                                                                                             clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                                Else
                                                    Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_AncoraDaDistribuire_H(m), Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m), riduzi,
                                                                                                                           genCALCOLO_2013, gen, ultimoGeneratoreH, m, boolServeRCH_CT,
                                                                                                                           clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                                End If

                                                Dim Qgn_Out_AncoraDaDistribuire_W_LaParteDelCalderoneDaApplicareAlDisavanzoH As Double = Qgn_Out_AncoraDaDistribuire_H(m) * frazionePompaCoge
                                                ' UtilizzoGeneratore is the W part of the plant
                                                ' total minus the part of it matching this
                                                ' generator's H output. Example: total 400 MJ at
                                                ' share 0.25 gives 100 MJ. With 400 MJ to distribute
                                                ' before the call and outH.Qgn_out 240 MJ, it is 100
                                                ' - 240 x 100 / 400 = 40 MJ.
                                                Dim UtilizzoGeneratore As Double = Qgn_Out_AncoraDaDistribuire_W_LaParteDelCalderoneDaApplicareAlDisavanzoH - genCALCOLO_2013.outH.Qgn_out(m) * Qgn_Out_AncoraDaDistribuire_W_LaParteDelCalderoneDaApplicareAlDisavanzoH / Qgn_Out_totaleGenerato_H
                                                ' The generator's W output is set to its H output
                                                ' times the share still in use. In the example, that
                                                ' is 240 x 0.25 = 60 MJ.
                                                CType(genCALCOLO_2013, clGeneratore_Calcolo_2013).outW.Qgn_out(m) = CType(genCALCOLO_2013, clGeneratore_Calcolo_2013).outH.Qgn_out(m) * frazionePompaCoge
                                                ' The new share for the next generator is
                                                ' UtilizzoGeneratore over the H remainder as read
                                                ' after the call. If 160 MJ is left, it is 40 / 160
                                                ' = 0.25. A zero remainder gives 0.
                                                If Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = 0 Then
                                                    frazionePompaCoge = 0
                                                Else
                                                    frazionePompaCoge = UtilizzoGeneratore / Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m)
                                                End If
                                                If AbilitaTXT Then swrScrivi.WriteLine("frazionePompaCoge (per il generatore successivo se c'è): " & frazionePompaCoge)
                                                If AbilitaTXT Then swrScrivi.WriteLine("")

                                                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori_H (H+W): " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m))

                                            End If

                                        Else
                                            ' Caso HW

                                            Dim Qgn_Out_CT_W As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * frazionePompaCoge
                                            ' For a generator whose own service is not HW, the
                                            ' merged remainder and the total are split by the
                                            ' share, and each part goes through its own call,
                                            ' heating first.
                                            Dim Qgn_Out_CT_H As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) * (1 - frazionePompaCoge)
                                            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori - parte W: " & Qgn_Out_CT_W)
                                            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori - parte H: " & Qgn_Out_CT_H)
                                            If AbilitaTXT Then swrScrivi.WriteLine("")

                                            Dim Qgn_Out_Gen_W As Double = Qgn_Out_AncoraDaDistribuire_H(m) * frazionePompaCoge
                                            Dim Qgn_Out_Gen_H As Double = Qgn_Out_AncoraDaDistribuire_H(m) * (1 - frazionePompaCoge)
                                            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_CT - parte W: " & Qgn_Out_Gen_W)
                                            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_CT - parte H: " & Qgn_Out_Gen_H)
                                            If AbilitaTXT Then swrScrivi.WriteLine("")

                                            Dim disavanzoH As Double = Qgn_Out_CT_H

                                            ' A part is sent only if it is positive and the
                                            ' generator offers that service. Otherwise it moves on
                                            ' unchanged.
                                            If (disavanzoH > 0) AndAlso (genXML.Serve_H) Then
                                                If CT.generatori_DB.Count = 1 Then
                                                    '////////////////////////////SINGOLO GENERATORE
                                                    Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_Gen_H, disavanzoH * riduzi, genCALCOLO_2013, gen, m,
                                                                                             clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                                Else
                                                    ' The part variables are handed to the routine and
                                                    ' read back below as what remains of each part.
                                                    Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_Gen_H, disavanzoH, riduzi,
                                                                                                                           genCALCOLO_2013, gen, ultimoGeneratoreH, m, boolServeRCH_CT,
                                                                                                                           clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                                End If

                                            End If
                                            Dim disavanzoW As Double = Qgn_Out_CT_W

                                            If (disavanzoW > 0) AndAlso (genXML.Serve_W) Then
                                                If CT.generatori_DB.Count = 1 Then
                                                    '////////////////////////////SINGOLO GENERATORE
                                                    Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_Gen_W, disavanzoW * riduzi, genCALCOLO_2013, gen, m,
                                                                                             clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                                Else
                                                    Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_Gen_W, disavanzoW, riduzi,
                                                                                                                           genCALCOLO_2013, gen, ultimoGeneratoreW, m, boolServeW_CT,
                                                                                                                           clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                                End If


                                            End If

                                            ' Share for the next generator, from the remaining
                                            ' parts. If both are zero, it is 0.
                                            If (disavanzoH + disavanzoW) = 0 Then frazionePompaCoge = 0 Else frazionePompaCoge = disavanzoW / (disavanzoH + disavanzoW)
                                            If AbilitaTXT Then swrScrivi.WriteLine("disavanzoW: " & disavanzoW)
                                            If AbilitaTXT Then swrScrivi.WriteLine("disavanzoH: " & disavanzoH)
                                            If AbilitaTXT Then swrScrivi.WriteLine("frazionePompaCoge (per il generatore successivo se c'è): " & frazionePompaCoge)
                                            If AbilitaTXT Then swrScrivi.WriteLine("")

                                            ' Merged back into the H remainder for the next
                                            ' generator.
                                            Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = disavanzoW + disavanzoH
                                            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_Out_AncoraDaDistribuireTraGeneratori_H (H+W): " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m))

                                        End If 'acs non prioritaria
                                    End If

                            End Select
                        End If


                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If

                Next ' END Ciclo generatori

                If AbilitaTXT Then swrScrivi.WriteLine("")

                If AbilitaTXT Then swrScrivi.WriteLine("-fine ciclo sui generatori per questo mese-")
                If AbilitaTXT Then swrScrivi.WriteLine("")



                ' Demand left after the whole list is added to the last generator recorded for the
                ' service, if there is one. Example: 50 MJ left and 200 MJ already served become
                ' 250 MJ on that generator.
                If (Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) > 0) Then
                    If Not ultimoGeneratoreH Is Nothing Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Il Qgn out da distribuire tra i generatori non è esaurito, rimane un ammontare di " & Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) & " ancora da distribuire.")
                        If AbilitaTXT Then swrScrivi.WriteLine("Il Qgn out servito dall'ultimo generatore che ha lavorato in questo mese ammontava a " & ultimoGeneratoreH.outH.Qgn_out(m))
                        ultimoGeneratoreH.outH.Qgn_out(m) += Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m)
                        If AbilitaTXT Then swrScrivi.WriteLine("Gli sommo il restante, ora ammonta a: " & ultimoGeneratoreH.outH.Qgn_out(m))
                    End If
                End If
                ' The remainder is set to zero and the reference cleared either way. Nothing from
                ' this month carries into the next one.
                Qgn_Out_AncoraDaDistribuireTraGeneratori_H(m) = 0
                ultimoGeneratoreH = Nothing

                If (Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) > 0) Then
                    If Not ultimoGeneratoreW Is Nothing Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Il Qgn out W da distribuire tra i generatori non è esaurito, rimane un ammontare di " & Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) & " ancora da distribuire.")
                        If AbilitaTXT Then swrScrivi.WriteLine("Il Qgn out W servito dall'ultimo generatore che ha lavorato in questo mese ammontava a " & ultimoGeneratoreW.outW.Qgn_out(m))
                        ' Same handling for hot water, on the W output of the last W generator.
                        ultimoGeneratoreW.outW.Qgn_out(m) += Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m)
                        If AbilitaTXT Then swrScrivi.WriteLine("Gli sommo il restante, ora ammonta a: " & ultimoGeneratoreW.outW.Qgn_out(m))
                    End If
                End If
                Qgn_Out_AncoraDaDistribuireTraGeneratori_W(m) = 0
                ultimoGeneratoreW = Nothing

                If (Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m) > 0) Then
                    If Not ultimoGeneratoreC Is Nothing Then
                        If AbilitaTXT Then swrScrivi.WriteLine("Il Qgn out C da distribuire tra i generatori non è esaurito, rimane un ammontare di " & Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m) & " ancora da distribuire.")
                        If AbilitaTXT Then swrScrivi.WriteLine("Il Qgn out C servito dall'ultimo generatore che ha lavorato in questo mese ammontava a " & ultimoGeneratoreC.outC.Qgn_out(m))
                        ' Same handling for cooling, on the C output of the last C generator.
                        ultimoGeneratoreC.outC.Qgn_out(m) += Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m)
                        If AbilitaTXT Then swrScrivi.WriteLine("Gli sommo il restante, ora ammonta a: " & ultimoGeneratoreC.outC.Qgn_out(m))
                    End If
                End If
                Qgn_Out_AncoraDaDistribuireTraGeneratori_C(m) = 0
                ultimoGeneratoreC = Nothing

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If ' end if Qgn_Out_CT > 0 poi voci del servizio

#End Region 'CALCOLI

        Next 'end for mese

        ' After all months, if the plant lists any heat pump of either category, the summary text
        ' from Epix5_genCALCOLO_Qos_POMPE is computed. The text is written out only when tracing.
        If CT.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) Or
            CT.generatori_DB.UsoCategoria(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) Then

            Dim TestoPompe As String = Epix5_genCALCOLO_Qos_POMPE(cl11300_2017.E_CONTROLLO_QOS.POMPA_NORMALE, CT)
            If AbilitaTXT Then swrScrivi.WriteLine(TestoPompe)
        End If

        ' Closes the trace file opened at the start. This is under the same flag, so the writer is
        ' only closed when it was opened.
        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            ' Advances the bar by one step, never beyond its maximum.
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            ' A ToolStripProgressBar gets no Refresh call. Neither it nor a ProgressBarX has its
            ' parent refreshed, while any other bar type is refreshed together with its parent.
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            ' The status label is updated and redrawn only when one has been assigned.
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Multigeneratore_con_priorità_d
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If

    End Sub

#End Region 'Metodi Privati

#Region "Metodi Protetti"

#End Region 'Metodi Protetti

#Region "Metodi Pubblici"

#End Region 'Metodi Pubblici

#End Region 'Metodi



#Region "Distruttore"

#End Region 'Distruttore

End Class
