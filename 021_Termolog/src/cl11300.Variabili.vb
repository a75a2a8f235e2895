' Runs several monthly steps of the energy calculation: it loads generators and fuels, computes
' storage-tank ambient temperatures and losses, and works out the monthly operating durations for
' hot water (W), heating (H) and cooling (C). It also computes the emission-stage hot-water needs
' for each zone. Results are stored in shared collections and dictionaries such as
' CentraliTermiche, iCombustibili, Durata_ACS, SI_W_Dict and the zone dictionaries, so later steps
' read what earlier ones wrote. Epix5_Accumuli reads Durata_ACS, and C durations read H durations,
' so the W and H duration steps must run before the steps that use them. Every method uses On
' Error Resume Next, and each one writes a text trace through swrScriviTXT.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports DevComponents.DotNetBar
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports System.Text
Imports System.Data.SqlServerCe
Imports TERMOLOG.IG
Imports Newtonsoft.Json

Partial Public Class cl11300_2017
    Inherits cl11300


    Private Sub Epix5_Carica_Generatori_Combustibili()

        ' A runtime error moves on to the next statement, so a failed read or a missing dictionary
        ' key leaves values as they were instead of stopping the load.
        On Error Resume Next

        Dim Err As TERMOLOG.Strumenti.clErrore

        Dim PCI_ As Double = 0

        ' A full load from the database runs unless this is a single-step calculation without
        ' CalcoloSingoloStepSV. In that case the Else branch reuses the collections cached on
        ' Edificio.
        If Not CalcoloSingoloStep OrElse (CalcoloSingoloStep AndAlso CalcoloSingoloStepSV) Then
            Dim myDB As SqlCeConnection = ClGlobal.ApriConnessioneDB(False)
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnection()


            Dim comb As New Archivi.clCombustibile
            ' The lower calorific value of "Metano" is passed to every plant's generator input. If
            ' no record with a positive Id is found, PCI_ stays 0.
            comb.readFromDB("Metano", cnn)
            If comb.Id > 0 Then
                PCI_ = comb.PotereCalorificoInf
            End If

            'carico il nuovo db 
            For Each CT In CentraliTermiche

                CT.Carica_INPUT_Generatori(Edificio, progettoCorrente, folderTemp, PCI_, myDB)


                For Each gene_xml In CT.generatori_XML
                    'carico combustibili

                    If iCombustibili.ContainsKey(gene_xml.Combustibile) = False Then
                        comb = New clCombustibile
                        comb.readFromDB(gene_xml.Combustibile, cnn)
                        If comb.Id > 0 Then
                            iCombustibili.Add(gene_xml.Combustibile, comb)
                        End If
                    End If

                Next

                ' The calculation collection is rebuilt from scratch for each plant, so it holds
                ' exactly one entry per database generator on this pass.
                CT.generatori_CALCOLO = New Archivi.clCollezioneGeneratoreCalcolo_2013

                For Each gene_db In CT.generatori_DB

                    ' The XML generator is matched to the database row through GUID_XML. Its fuel
                    ' name decides the conversion factors.
                    Dim gene_xml = CT.generatori_XML.FindByGUID_XML(gene_db.GUID_XML)

                    Dim g As New Archivi.clGeneratore_Calcolo_2013(gene_db.ID)

                    Dim nomeCombustibile As String = ""
                    ' For a cogeneration group, only the fuel of its first unit (index 0) is used.
                    If TypeOf gene_xml Is Archivi.clCogeneratori Then
                        Dim mC = CType(gene_xml, Archivi.clCogeneratori)
                        nomeCombustibile = mC.Cogeneratori(0).Combustibile
                    Else
                        nomeCombustibile = gene_xml.Combustibile
                    End If

                    If iCombustibili.ContainsKey(nomeCombustibile) Then
                        ' Both factors come from the fuel's category: the call with False fills
                        ' FPnren and the call with True fills FPren.
                        g.FPnren = Archivi.clCombustibile.FattoreConversione_per_Categoria(progettoCorrente, iCombustibili.Item(nomeCombustibile).Categoria, False)
                        g.FPren = Archivi.clCombustibile.FattoreConversione_per_Categoria(progettoCorrente, iCombustibili.Item(nomeCombustibile).Categoria, True)
                    Else
                        ' An unknown fuel gives zero factors and adds a grave calculation error
                        ' naming the fuel, the generator and the plant to gestioneProblematiche.
                        g.FPnren = 0
                        g.FPren = 0
                        Err = New TERMOLOG.Strumenti.clErrore
                        Err.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                        Err.Descrizione = My.Resources.Il_combustibile & nomeCombustibile & My.Resources._utlizzato_dal_generatore & gene_xml.NomeGeneratore & My.Resources._della_centrale_termica & CT.Nome & My.Resources._non_è_stato_trovato_in_archiv
                        Err.Grave = True
                        Err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(Err)

                    End If

                    CT.generatori_CALCOLO.Add(g)

                Next
            Next

            comb = Nothing
            Err = Nothing

            ' Electricity is added to the fuel cache after the generator loop, and only if no
            ' generator already added it under the same name.
            Dim combElettrico As New Archivi.clCombustibile
            combElettrico.readFromDB("Energia elettrica", cnn)
            If combElettrico.Id > 0 Then
                If iCombustibili.ContainsKey("Energia elettrica") = False Then

                    iCombustibili.Add("Energia elettrica", combElettrico)
                End If
            End If
            combElettrico = Nothing


            ' Both connections opened at the start are closed here.
            clHelperDBSqlCE.ChiudiDB(myDB)
            myDB = Nothing
            cnn.Close()

            ' In single-step mode the loaded collections are stored on Edificio, so later steps
            ' take the Else branch and skip the database.
            If CalcoloSingoloStep Then
                ' Workaround per evitare referenze ad altri oggetti
                Edificio.iCombustibiliOrario = iCombustibili
                Edificio.CentraliTermicheOrario = CentraliTermiche
            End If
        Else
            iCombustibili = Edificio.iCombustibiliOrario
            CentraliTermiche = Edificio.CentraliTermicheOrario

            ' Reused generators get fresh outC, outH and outW output objects, so results from the
            ' previous step do not carry over.
            For j = 0 To CentraliTermiche.Count - 1
                For k = 0 To CentraliTermiche(j).generatori_CALCOLO.Count - 1
                    With CentraliTermiche(j).generatori_CALCOLO(k)
                        .outC = New Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio
                        .outH = New Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio
                        .outW = New Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio
                    End With

                Next
            Next
        End If

    End Sub

    Private Sub Epix5_Accumuli()

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_temperature_accumuli_p)

        Dim sb = New StringBuilder
        Dim sb_errori = New StringBuilder
        ' SoloW is True only for the Legge90_STATO_DI_FATTO calculation. It gates both the loss
        ' computation and the second trace file.
        Dim SoloW = CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO


        ' Only the storages active for StatoIMPIANTO are processed. W-only storages are also
        ' listed in sb_errori.
        For Each acc In Edificio.Get_Accumuli_Attivi(StatoIMPIANTO)
            With acc
                If .Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                    sb_errori.Append("Accumulo sola W: ")
                    sb_errori.AppendLine(.Nome)
                End If
                sb.Append("Accumulo: ")
                sb.Append(.Nome)
                sb.Append(" - Ubicazione: ")
                sb.AppendLine(Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(.Ubicazione_2013))
                Select Case .Ubicazione_2013
                    Case cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                        If .ID_ZR > 0 Then
                            sb.Append("Zona riscaldata: ")
                            sb.AppendLine(ZoneRiscaldate_Dict.Item(.ID_ZR).Descrizione)
                        Else
                            If .ID_ZonaConfinante_2013 > 0 Then
                                sb.Append("Edificio confinante riscaldato: ")
                                sb.AppendLine(EdificiConfinanti_Dict.Item(.ID_ZonaConfinante_2013).Descrizione)
                            End If
                        End If
                    Case cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato
                        sb.Append("ZNR/Serra solare: ")
                        sb.AppendLine(ZoneNON_e_SerreSolari_Dict.Item(.ID_ZonaConfinante_2013).Descrizione)
                End Select

                ' The ambient temperature Teta_a is taken month by month from wherever the tank
                ' sits. In a climatized location the heated zone wins over a neighbouring
                ' building. If neither Id is positive, Teta_a keeps its previous value.
                For i = 0 To 11

                    Select Case .Ubicazione_2013
                        Case cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                            If .ID_ZR > 0 Then
                                .outTETA.Teta_a(i) = ZoneRiscaldate_Dict.Item(.ID_ZR).outINV.Temperatura_MediaMensile_Interna(i)
                            Else
                                If acc.ID_ZonaConfinante_2013 > 0 Then
                                    .outTETA.Teta_a(i) = EdificiConfinanti_Dict.Item(.ID_ZonaConfinante_2013).outINV_ED_CONF.Temperatura_MediaMensile_Interna(i)
                                End If
                            End If
                        Case cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato
                            .outTETA.Teta_a(i) = ZoneNON_e_SerreSolari_Dict.Item(.ID_ZonaConfinante_2013).outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(i)
                        Case cl_Accumulo.E_UBICAZIONE.Esterno
                            ' An outdoor tank uses the monthly outdoor mean plus 5, e.g. 3.5 gives
                            ' 8.5.
                            .outTETA.Teta_a(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i) + 5
                        Case cl_Accumulo.E_UBICAZIONE.Esterno
                            .outTETA.Teta_a(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
                    End Select

                    sb.Append("Mese: ")
                    sb.AppendLine(MonthName(i + 1, False))
                    sb.Append("Teta_a: ")
                    sb.AppendLine(CStr(.outTETA.Teta_a(i)))
                    sb.AppendLine(String.Empty)

                    ' The Then branch is empty, so losses are computed only when the storage
                    ' serves W alone and SoloW is True. Every other storage just gets the Teta_a
                    ' trace.
                    If .Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W OrElse Not SoloW Then
                    Else
                        sb_errori.Append("Mese: ")
                        sb_errori.AppendLine(MonthName(i + 1, False))
                        ' A tank used by a solar thermal system gets zero loss here, because the
                        ' solar step already counts its losses.
                        If .boolUtilizzatoDaSistemaSolareTermico_2013 Then

                            sb_errori.Append("lascio a zero Ql_W_s perchè le perdite sono già conteggiate nel SOLARE")
                            sb_errori.AppendLine(String.Empty)

                            .outW.Ql_W_s(i) = 0

                            sb_errori.Append("non recupero perchè già conteggiato nel SOLARE")
                            sb_errori.AppendLine(String.Empty)
                        Else

                            ' Loss = Kboll × (Teta_s − Teta_a) × Durata_ACS. For example, Kboll 2,
                            ' Teta_s 60, Teta_a 20 and Durata 2.6784 give 214.27. A negative value
                            ' (tank colder than its surroundings) is clamped to 0.
                            .outW.Ql_W_s(i) = .Kboll * (.Teta_s - .outTETA.Teta_a(i)) * Durata_ACS(i)

                            If .outW.Ql_W_s(i) < 0 Then
                                .outW.Ql_W_s(i) = 0
                            End If

                            sb_errori.Append("Ql_w_s di questo accumulo: ")
                            sb_errori.AppendLine(CStr(.outW.Ql_W_s(i)))
                            sb_errori.AppendLine(String.Empty)

                            ' Only a tank inside a heated zone (positive ID_ZR) passes its loss to
                            ' that zone as recoverable heat in Qlrh_W_s.
                            If .Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato And .ID_ZR > 0 Then


                                ZoneRiscaldate_Dict(.ID_ZR).outACC_W_2013.Qlrh_W_s(i) += .outW.Ql_W_s(i)

                                sb_errori.Append("Accumulo in zona riscaldata: ")
                                sb_errori.AppendLine(ZoneRiscaldate_Dict(.ID_ZR).Descrizione)
                                sb_errori.Append("lrh_W_s della zona riscaldata: ")
                                sb_errori.AppendLine(CStr(ZoneRiscaldate_Dict(.ID_ZR).outACC_W_2013.Qlrh_W_s(i)))
                                sb_errori.AppendLine(String.Empty)

                            End If
                        End If


                        ' Every W-only storage, solar or not, adds its monthly loss to the
                        ' hot-water system found through GUID_SI_W. A solar tank adds 0.
                        SI_W_Dict.Item(.GUID_SI_W).outACC.Ql_W_s(i) += .outW.Ql_W_s(i)

                    End If

                Next
            End With

        Next

        ' The temperature trace is always written. The W-only loss trace is written only in the
        ' SoloW case.
        swrScriviTXT("TetaA_Accumuli", sb.ToString)
        sb.Clear()
        sb = Nothing

        If SoloW Then
            swrScriviTXT("W_SolaW_Accumulo_Perdite_e_Recuperi", sb_errori.ToString)
        End If

        sb_errori.Clear()
        sb_errori = Nothing

    End Sub

    Protected Sub Epix5_Durate_SistemiImpiantistici()

        On Error Resume Next

        ' W durations come first; heating comes before cooling because
        ' Epix5_C_Durate_SistemiImpiantistici subtracts the heating durations. Cooling is skipped
        ' when the building has no cooling system.
        Epix5_W_Calcola_Durate_Progetto()
        Epix5_H_Durate_SistemiImpiantistici()
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Epix5_C_Durate_SistemiImpiantistici()
        End If

    End Sub


    Private Sub Epix5_H_Durate_SistemiImpiantistici()

        On Error Resume Next


        AggiornaStato(My.Resources.Calcolo_durate_Riscaldamento_s)


        Dim sb = New StringBuilder

        Dim idZR As Integer = 0
        Dim ggZRmax = 0
        For Each sysH In SistemiImpiantistici_H
            With sysH
                sb.Append("Sistema impiantistico: ")
                sb.AppendLine(.Nome)
                idZR = 0
                ggZRmax = 0

                ' The reference zone is the one with the most heating days among the zones that
                ' have an active H branch of this system. The strict > keeps the first zone on a
                ' tie.
                For Each ZR In ZoneRiscaldate

                    For Each ramif In ZR.Get_Ramificazioni_H_Attive_Di_Un_SI_H(sysH.GUID, StatoIMPIANTO_H)
                        If ZR.outINV.ggTotaliRiscaldamento > ggZRmax Then
                            idZR = ZR.Id
                            ggZRmax = CInt(ZR.outINV.ggTotaliRiscaldamento)
                        End If

                    Next
                Next


                sb.Append("Zona riscaldata con numero di gg Riscaldamento massimi: ")
                ' If no zone qualified, idZR stays 0 and fails ContainsKey, so no description is
                ' written and the durations are left unchanged.
                If ZoneRiscaldate_Dict.ContainsKey(idZR) Then
                    sb.AppendLine(ZoneRiscaldate_Dict.Item(idZR).Descrizione)
                End If


                For i = 0 To 11
                    ' Only heated months get a duration and a trace line. The blank separator
                    ' appears only when December is heated.
                    If progettoCorrente.MeseRiscaldato(i) Then
                        If ZoneRiscaldate_Dict.ContainsKey(idZR) Then
                            .outDURATA.Durata_RISCALDAMENTO(i) = ZoneRiscaldate_Dict.Item(idZR).outDURATE_2013.Durata_RISCALDAMENTO(i)
                        End If

                        sb.Append("Mese: ")
                        sb.AppendLine(MonthName(i + 1, False))
                        sb.Append("Durata Riscaldamento [Ms]: ")
                        sb.AppendLine(CStr(.outDURATA.Durata_RISCALDAMENTO(i)))

                        If i = 11 Then
                            sb.AppendLine(String.Empty)
                        End If
                    End If
                Next
            End With

        Next

        swrScriviTXT("H_Durate_SistemiImpiantistici", sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub

    Private Sub Epix5_C_Durate_SistemiImpiantistici()

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_durate_Raffrescamento_)

        Dim sb = New StringBuilder
        Dim idZR As Integer = 0
        Dim ggZRmax As Integer = 0
        Dim MassimoSpecifico As Single = 0
        Dim ZR As Edificio.clZonaRiscaldata_11300
        Dim duratMax(11) As Single

        For Each sysc In SistemiImpiantistici_C
            ' duratMax is reset for each cooling system, because it first holds heating maxima and
            ' is then reused for the final cooling duration.
            Array.Clear(duratMax, 0, 12)
            With sysc
                sb.Append("Sistema impiantistico: ")
                sb.AppendLine(.Nome)
                idZR = 0
                ggZRmax = 0

                For Each zonaRaff In ZoneRaffrescate

                    For Each ramif In zonaRaff.Get_Ramificazioni_C_Attive_Di_Un_SI_C(sysc.GUID, StatoIMPIANTO_C)
                        If zonaRaff.outINV.ggTotaliRaffrescamento > ggZRmax Then
                            idZR = zonaRaff.Id
                            ggZRmax = CInt(zonaRaff.outINV.ggTotaliRaffrescamento)
                        End If

                    Next
                Next

                ' A cooling system with no active branch in any cooled zone gets no durations and
                ' no trace.
                If idZR = 0 Then
                    Continue For
                End If

                ' The chosen cooled-zone Id is looked up in ZoneRiscaldate_Dict, and that zone's
                ' heating branches and cooling duration are used below.
                ZR = ZoneRiscaldate_Dict.Item(idZR)
                sb.Append("Zona riscaldata con numero di gg raffrescamnto massimi: ")
                sb.AppendLine(ZR.Descrizione)
                If CalcoloOrario Then
                    For i = 0 To 11
                        ' In the hourly calculation cooling spans the whole month: days ×
                        ' ventiquattro / 1000 × 3.6. With a value of 24 this equals days × 86400 /
                        ' 1e6, e.g. 31 days gives 2.6784. Because 2010 is not a leap year,
                        ' February always has 28 days.
                        .outDURATA.Durata_RAFFRESCAMENTO(i) = Date.DaysInMonth(2010, i + 1) * ventiquattro / 1000 * 3.6
                    Next
                Else

                    ' For each cooled month, duratMax takes the longest heating duration among the
                    ' H systems that have an active branch in the zone. Several branches of the
                    ' same system just repeat the same Max.
                    For Each sysHh In SistemiImpiantistici_H
                        For Each ramif In ZR.Get_Ramificazioni_H_Attive_Di_Un_SI_H(sysHh.GUID, StatoIMPIANTO_H)
                            For i = 0 To 11
                                If progettoCorrente.MeseRaffrescato(i) Then
                                    duratMax(i) = CSng(Math.Max(duratMax(i), sysHh.outDURATA.Durata_RISCALDAMENTO(i)))
                                End If
                            Next
                        Next
                    Next

                    For i = 0 To 11
                        If progettoCorrente.MeseRaffrescato(i) Then

                            ' Cooling may only fill the part of the month left over by heating.
                            ' For a 30-day month (2.592) with heating at 1.0, the limit is 1.592.
                            MassimoSpecifico = CSng(Date.DaysInMonth(2010, i + 1) * ventiquattro / 1000 * 3.6 - duratMax(i))

                            If MassimoSpecifico < 0 Then
                                MassimoSpecifico = 0
                            End If
                            ' Ms are converted to days (× 1e6 / 86400). A leftover shorter than
                            ' one day, e.g. 0.05 Ms ≈ 0.58 days, is zeroed.
                            If MassimoSpecifico * 1000000 / 86400 < 1 Then
                                MassimoSpecifico = 0
                            End If

                            ' The result is the smaller of the zone's own cooling duration and the
                            ' limit, e.g. zone 2.0 against limit 1.592 gives 1.592.
                            If ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i) > MassimoSpecifico Then
                                duratMax(i) = MassimoSpecifico
                            Else
                                duratMax(i) = CSng(ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i))
                            End If


                            .outDURATA.Durata_RAFFRESCAMENTO(i) = duratMax(i)
                            sb.Append("Mese: ")
                            sb.AppendLine(MonthName(i + 1, False))
                            sb.Append("Durata Raffrescamento [Ms]: ")
                            sb.AppendLine(CStr(.outDURATA.Durata_RAFFRESCAMENTO(i)))
                        End If

                    Next
                End If

                sb.AppendLine(String.Empty)
            End With

        Next

        swrScriviTXT("C_Durate_SistemiImpiantistici", sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub
    Private Sub Epix5_W_Calcola_Durate_Progetto()

        'Durata_ACS
        On Error Resume Next

        AggiornaStato("Calcolo durata ACS progetto")

        Dim sb = New StringBuilder
        Dim i As Short

        For i = 0 To 11
            ' Month length in Ms: days × OreInUnGiorno × 3600 / 1e6. Epix5_Accumuli reads these
            ' values, so this must run first.
            Durata_ACS(i) = System.DateTime.DaysInMonth(2010, i + 1) * OreInUnGiorno * 3600 / 1000000.0#
            sb.Append("Mese: ")
            sb.AppendLine(MonthName(i + 1, False))
            sb.Append("Durata: ")
            sb.AppendLine(Durata_ACS(i).ToString)
        Next

        swrScriviTXT("W_Calcola_Durate_Progetto", sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub
    Private Function Epix5_W() As Boolean
        On Error Resume Next

        ' The W steps run in order: emission needs, share per system, then distribution. The
        ' actual building uses branch-level losses and zone sums, while every reference-building
        ' variant uses a single distribution routine. After that come the system input needs and
        ' finally the solar step.
        Epix5_W_Erogazione_Fabbisogno_Ingresso_Sistema()
        Epix5_W_Frazione_Di_Fabbisogno_Attribuita_Al_Sistema_Impiantistico()
        Select Case CosaCalcolo
            Case ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
                Epix5_W_Distribuzione_Perdite_e_Recuperi()
                Epix5_W_Distribuzione_ZR_Sommatorie()

            Case ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                Epix5_W_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO()
        End Select

        Epix5_W_Fabbisogno_Ingresso_Sistema()

        Dim BoolueriEsci_SOLO_W_no_SOLARE As Boolean = False

        ' Solar thermal is handled only for the actual building and for two of the reference
        ' variants; the other reference variants skip it.
        Select Case CosaCalcolo
            Case ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
                Epix5_SolaW_SolareTermico(BoolueriEsci_SOLO_W_no_SOLARE)
                ' True is returned only when BoolueriEsci_SOLO_W_no_SOLARE is True after
                ' Epix5_SolaW_SolareTermico; every other path returns False.
                If BoolueriEsci_SOLO_W_no_SOLARE Then
                    Return True
                End If
            Case ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199
                Epix5_SolaW_SolareTermico_EDIFICIO_RIFERIMENTO_PROGETTO()
        End Select

        Return False

    End Function
    Private Sub Epix5_W_Erogazione_Fabbisogno_Ingresso_Sistema()

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_fab2)

        Dim sb = New StringBuilder
        Dim RAFW As cl_Ramificazione_W

        For Each ZR In ZoneConACS
            With ZR
                sb.Append("Zona con ACS: ")
                sb.AppendLine(.Descrizione)

                ' Both branches log the same annual Qhw_2013. Only the label differs, matching the
                ' monthly source chosen below.
                If progettoCorrente.IsDinamicoOrario AndAlso ZR.QwSpecificato Then
                    sb.Append("Qhw, valore mensile specificato da input utente, annuale: ")
                    sb.AppendLine(CStr(.outINV.Qhw_2013))
                Else
                    sb.Append("Qhw, valore unico ricavato da calcolo involucro: ")
                    sb.AppendLine(CStr(.outINV.Qhw_2013))
                End If

            End With

            ' The W branch is looked up by zone Id. If it is missing, only a message is logged and
            ' the zone's months are skipped.
            RAFW = Ram_W_Dict.Item(ZR.Id)
            If RAFW Is Nothing Then
                sb.Append("Ramificazione W non trovata")
            Else
                For i = 0 To 11

                    ' Qhw is written only when the building has a hot-water system or is
                    ' residential. Otherwise the previous Qhw is kept, and the losses below are
                    ' still computed from it.
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 OrElse progettoCorrente.E_Residenziale() Then
                        If progettoCorrente.IsDinamicoOrario AndAlso ZR.QwSpecificato Then
                            ' User-given monthly values are multiplied by 3.6.
                            RAFW.outERO_2013.Qhw(i) = CSng(ZR.Qwnd_mensile(i) * 3.6)
                        Else
                            ' The computed annual need is spread by month length: if ggACS were
                            ' 365, an annual 3650 would give January 310.
                            RAFW.outERO_2013.Qhw(i) = CSng(ZR.outINV.Qhw_2013 / ggACS * Date.DaysInMonth(2010, i + 1))
                        End If
                    End If


                    ' Emission loss = Qhw × (1 − eta) / eta, so Q_w_er_in equals Qhw / eta. For
                    ' example, Qhw 100 with eta 0.9 gives a loss of 11.11 and an input of 111.11.
                    RAFW.outERO_2013.Ql_w_er(i) = CSng(RAFW.outERO_2013.Qhw(i) * ((1 - RAFW.eta_W_er) / RAFW.eta_W_er))
                    RAFW.outERO_2013.Q_w_er_in(i) = RAFW.outERO_2013.Qhw(i) + RAFW.outERO_2013.Ql_w_er(i)


                    sb.Append("Mese: ")
                    sb.AppendLine(MonthName(i + 1, False))

                    sb.Append("Qhw: ")
                    sb.AppendLine(CStr(RAFW.outERO_2013.Qhw(i)))

                    sb.Append("Ql w er: ")
                    sb.AppendLine(CStr(RAFW.outERO_2013.Ql_w_er(i)))

                    sb.Append("Q w er in: ")
                    sb.AppendLine(CStr(RAFW.outERO_2013.Q_w_er_in(i)))

                    sb.AppendLine(String.Empty)
                Next

            End If
        Next

        RAFW = Nothing

        swrScriviTXT("W_Erogazione_Fabbisogno_Ingresso_Sistema", sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub
End Class
