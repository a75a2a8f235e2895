Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Edificio
Imports st = TERMOLOG.Strumenti
Imports a = TERMOLOG.Archivi
Imports uiArc = TERMOLOG.ArchiviUI

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Calcolo"
#Region "Epix5"

#Region "H"

    ''' <summary>
    ''' Procedura di calcolo del dimensionamento dell'accumulo.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_H_Accumulo_Perdite_e_Recuperi()
        ''' DOBBIAMO SPECIFICARE CHE TUTTI I VALORI DA ATTRIBUIRE PER I RECUPERI, VANNO ASSEGNTI ALL'ACCUMULO SE ESSO E' INTERNO
        ''' tali valori inoltre servono anche per l'accumulo
        ''' ATTENZIONE: ALLA VAR Ql_s VIENE ASSEGNATO TUTTO PERO' IL CALCOLO VA FATTO SOLO SULLA PRIMA PARTE PERCHE' LA SECONDA NON LA DOBBIAMO CAPIRE
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_perdite_e_recuperi_acc1)

        Dim strBuilderLog As New Text.StringBuilder()
        Dim IT As cl_SistemaImpiantistico_H

        ' Only tanks that serve H alone are handled here. HW tanks are handled by the HW method,
        ' so no tank is counted twice.
        For Each Accumulo As cl_Accumulo In Edificio.Get_Accumuli_Attivi(StatoIMPIANTO)
            If Accumulo.Servizio = a.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                IT = SistemiImpiantistici_H.Find(Accumulo.GUID_SI_H)

                strBuilderLog.Append("Accumulo solo H: ")
                strBuilderLog.AppendLine(Accumulo.Nome)
                strBuilderLog.Append("Sistema impiantistico: ")
                strBuilderLog.AppendLine(IT.Nome)

                For index As Integer = 0 To 11
                    strBuilderLog.Append("Mese:")
                    strBuilderLog.AppendLine(MonthName(index + 1))

                    If Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then
                        '    'le perdite sono conteggiate all'interno del SOLARE. Ed essendo una var CUM verrà portata anche su questo
                        strBuilderLog.AppendLine("lascio a zero Ql_s perchè le perdite sono già conteggiate nel SOLARE")
                        Accumulo.outH.Ql_s(index) = 0
                    Else
                        '   'Calcolo del valore relativo alle PERDITE
                        Accumulo.outH.Ql_s(index) = Accumulo.Kboll * (Accumulo.Teta_s - Accumulo.outTETA.Teta_a(index)) * IT.outDURATA.Durata_RISCALDAMENTO(index)

                        ' If the ambient temperature is above Teta_s, the loss would be negative,
                        ' so it is floored at zero. For example, Kboll 1.5, Teta_s 60, Teta_a 20
                        ' and 720 heating hours give 1.5 * 40 * 720 = 43200.
                        If Accumulo.outH.Ql_s(index) < 0 Then Accumulo.outH.Ql_s(index) = 0

                        strBuilderLog.Append("Ql_s di questo accumulo:")
                        strBuilderLog.AppendLine(Accumulo.outH.Ql_s(index))
                    End If

                    strBuilderLog.AppendLine(String.Empty)

                    'Calcolo del valore relativo ai RECUPERI
                    If Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then
                        '   'i recuperi sono conteggiati all'interno del SOLARE. Ed essendo una var CUM verrà portata anche su questo
                        strBuilderLog.AppendLine("lascio a zero Qlrh_s perchè i recuperi sono già conteggiati nel SOLARE")
                        Accumulo.outH.Qlrh_s(index) = 0
                    Else
                        ' The recovery is written only for a tank inside a heated zone with a
                        ' valid zone id. In that case the whole loss counts as recovered.
                        ' Otherwise Qlrh_s is not written here and keeps its previous value.
                        If Accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato And Accumulo.ID_ZR > 0 Then
                            strBuilderLog.Append("Accumulo in zona riscaldata: ")
                            strBuilderLog.AppendLine(ZoneRiscaldate.Find(Accumulo.ID_ZR).Descrizione)
                            Accumulo.outH.Qlrh_s(index) = Accumulo.outH.Ql_s(index)

                            strBuilderLog.Append("Qlrh_s di questo accumulo:")
                            strBuilderLog.AppendLine(Accumulo.outH.Qlrh_s(index))
                        End If
                    End If

                    strBuilderLog.AppendLine(String.Empty)

                    ' These are sums over all H-only tanks that share the system. Running the
                    ' method twice would double them.
                    SistemiImpiantistici_H.Find(Accumulo.GUID_SI_H).outACC.Ql_s(index) += Accumulo.outH.Ql_s(index)
                    SistemiImpiantistici_H.Find(Accumulo.GUID_SI_H).outACC.Qlrh_s(index) += Accumulo.outH.Qlrh_s(index)

                    strBuilderLog.AppendLine(String.Empty)
                Next

                strBuilderLog.AppendLine(String.Empty)
            End If
        Next

        IT = Nothing

        swrScriviTXT("H_Accumulo_Perdite_e_Recuperi", strBuilderLog.ToString)

        strBuilderLog.Clear()
        strBuilderLog = Nothing
    End Sub

#End Region

#Region "H.W"

    ''' <summary>
    ''' Procedura di calcolo del dimensionamento dell'accumulo.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_HW_Accumulo_Perdite_e_Recuperi()
        '    'DOBBIAMO SPECIFICARE CHE TUTTI I VALORI DA ATTRIBUIRE PER I RECUPERI, VANNO ASSEGNTI  AL'ACCUMULO SE ESSO E' INTERNO
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_perdite_e_recuperi_acc2)

        Dim strBuilderLog As New Text.StringBuilder()
        Dim IT As cl_SistemaImpiantistico_H
        Dim IA As cl_SistemaImpiantistico_W

        For Each Accumulo As cl_Accumulo In Edificio.Get_Accumuli_Attivi(StatoIMPIANTO)
            If Accumulo.Servizio = a.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                '         'NON USO PIU' LA FUNZIONE STANDARD PER LA RICERCA DEL SISTEMA IMPIANTISTICO RIFERITO ALL'ACCUMULO PERCHE' IN QUESTO CASO DEVO
                '         'ANDARE A PRENDERE SIA IL SI_H SIA IL SI_W.

                IT = SistemiImpiantistici_H.Find(Accumulo.GUID_SI_H)
                IA = SistemiImpiantistici_W.Find(Accumulo.GUID_SI_W)

                strBuilderLog.Append("Accumulo HW: ")
                strBuilderLog.AppendLine(Accumulo.Nome)
                strBuilderLog.Append("Sistema impiantistico H: ")
                strBuilderLog.AppendLine(IT.Nome)
                strBuilderLog.Append("Sistema impiantistico W: ")
                strBuilderLog.AppendLine(IA.Nome)

                For index As Integer = 0 To 11
                    strBuilderLog.Append("Mese:")
                    strBuilderLog.AppendLine(MonthName(index + 1))

                    strBuilderLog.Append("Qd_W_in del SI W:")
                    strBuilderLog.AppendLine(IA.outDIS.Qd_W_in(index))

                    strBuilderLog.Append("Ql_W_s del SI W (eventuali accumuli solo W presenti):")
                    strBuilderLog.AppendLine(IA.outACC.Ql_W_s(index))

                    strBuilderLog.Append("Qd_in del SI H:")
                    strBuilderLog.AppendLine(IT.out_Qd_in(index))

                    'Devo PREVEDERE che se vi sono DELLE STS abbiamo appena settato il valore
                    'di Accumulo.Volume_equiv_WS, che va preso per calcolare un Accumulo.f_boll

                    'ogni accumulo ha la propria zona e quindi si deve ricalcolare per ogni accumulo.
                    'Andiamo prima con la parte relativa alla ACS (W)
                    strBuilderLog.AppendLine("-Parte relativa alla ACS-")

                    ' This is the hot-water share of the tank. The W demand plus the W-only tank
                    ' losses is divided by that same sum plus the heating demand. For example,
                    ' Qd_W_in 300, Ql_W_s 100 and Qd_in 600 give 400 / 1000 = 0.4. The heating
                    ' share below would then be 0.6.
                    Dim f_boll As Double = (IA.outDIS.Qd_W_in(index) + IA.outACC.Ql_W_s(index)) / _
                             (IT.out_Qd_in(index) + (IA.outDIS.Qd_W_in(index) + IA.outACC.Ql_W_s(index)))

                    strBuilderLog.Append("f_boll")
                    strBuilderLog.AppendLine(f_boll)

                    ' If the tank is used by the solar system, both losses and recoveries stay at
                    ' zero in both the W and H parts. They are counted within the solar
                    ' calculation instead.
                    If Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then
                        '    'le perdite sono conteggiate all'interno del SOLARE. Ed essendo una var CUM verrà portata anche su questo
                        strBuilderLog.AppendLine("lascio a zero Ql_W_s perchè le perdite sono già conteggiate nel SOLARE")
                        Accumulo.outW.Ql_W_s(index) = 0
                    Else
                        '      'Calcolo del valore relativo alle PERDITE
                        Accumulo.outW.Ql_W_s(index) = Accumulo.Kboll * (Accumulo.Teta_s_HW_2013 - Accumulo.outTETA.Teta_a(index)) * Durata_ACS(index) * f_boll

                        ' If the ambient temperature is above the tank temperature, the loss would
                        ' come out negative. It is floored at zero instead.
                        If Accumulo.outW.Ql_W_s(index) < 0 Then Accumulo.outW.Ql_W_s(index) = 0

                        strBuilderLog.Append("Ql_W_s di questo accumulo:")
                        strBuilderLog.AppendLine(Accumulo.outW.Ql_W_s(index))
                    End If

                    '      'N.B. al momento il recupero stand con acs non lo metto
                    strBuilderLog.AppendLine(String.Empty)

                    ' This sum runs over every HW tank of the same W system, so the total is only
                    ' right if this method runs once per calculation. Running it again would add
                    ' every tank's loss a second time.
                    SistemiImpiantistici_W.Find(Accumulo.GUID_SI_W).outACC.Ql_W_s(index) += Accumulo.outW.Ql_W_s(index)

                    strBuilderLog.AppendLine(String.Empty)

                    strBuilderLog.AppendLine("-Parte relativa al Riscaldamento-")

                    '      'ora passo a fare la parte relativa AL RISCALDAMENTO

                    '      'Ora calcolo il valore di f_boll con un accumulo HW e ora invece mi basta sfruttare il volume H
                    f_boll = 1 - f_boll

                    strBuilderLog.Append("f_boll")
                    strBuilderLog.AppendLine(f_boll)

                    If Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then
                        '      'le perdite sono conteggiate all'interno del SOLARE. Ed essendo una var CUM verrà portata anche su questo
                        strBuilderLog.AppendLine("lascio a zero Ql_s perchè le perdite sono già conteggiate nel SOLARE")
                        Accumulo.outH.Ql_s(index) = 0
                    Else
                        '       'Calcolo del valore relativo alle PERDITE
                        Accumulo.outH.Ql_s(index) = Accumulo.Kboll * (Accumulo.Teta_s - Accumulo.outTETA.Teta_a(index)) * IT.outDURATA.Durata_RISCALDAMENTO(index) * f_boll

                        If Accumulo.outH.Ql_s(index) < 0 Then Accumulo.outH.Ql_s(index) = 0

                        strBuilderLog.Append("Ql_s di questo accumulo:")
                        strBuilderLog.AppendLine(Accumulo.outH.Ql_s(index))
                    End If

                    strBuilderLog.AppendLine(String.Empty)
                    '      'Calcolo del valore relativo ai RECUPERI
                    If Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then
                        '      'i recuperi sono conteggiati all'interno del SOLARE. Ed essendo una var CUM verrà portata anche su questo
                        strBuilderLog.AppendLine("lascio a zero Qlrh_s perchè i recuperi sono già conteggiati nel SOLARE")
                        Accumulo.outH.Qlrh_s(index) = 0
                    Else
                        ' The recovery is written only for a tank inside a heated zone with a
                        ' valid zone id. In every other case Qlrh_s is not touched here and keeps
                        ' whatever value it already had.
                        If Accumulo.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato And Accumulo.ID_ZR > 0 Then
                            strBuilderLog.Append("Accumulo in zona riscaldata : ")
                            strBuilderLog.AppendLine(ZoneRiscaldate.Find(Accumulo.ID_ZR).Descrizione)

                            ' The W loss is turned into a per-hour rate over the hot-water hours,
                            ' then spread over the heating hours. For example, Ql_W_s 3600 over
                            ' Durata_ACS 720 gives 5 per hour. Over 480 heating hours that adds
                            ' 2400 to Ql_s.
                            Accumulo.outH.Qlrh_s(index) = Accumulo.outH.Ql_s(index) + (Accumulo.outW.Ql_W_s(index) / Durata_ACS(index)) * IT.outDURATA.Durata_RISCALDAMENTO(index)
                            strBuilderLog.Append("Qlrh_s di questo accumulo:")
                            strBuilderLog.AppendLine(Accumulo.outH.Qlrh_s(index))
                        End If
                    End If

                    strBuilderLog.AppendLine(String.Empty)

                    IT.outACC.Ql_s(index) += Accumulo.outH.Ql_s(index)
                    IT.outACC.Qlrh_s(index) += Accumulo.outH.Qlrh_s(index)

                    strBuilderLog.AppendLine(String.Empty)
                Next

                strBuilderLog.AppendLine(String.Empty)
            End If
        Next

        IT = Nothing
        IA = Nothing

        swrScriviTXT("HW_Accumulo_Perdite_e_Recuperi", strBuilderLog.ToString)

        strBuilderLog.Clear()
        strBuilderLog = Nothing
    End Sub

#End Region

#Region "H.W"

    ''' <summary>
    ''' Procedura di calcolo del dimensionamento dell'accumulo.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_H_Accumulo_Fabbisogno_Ingresso_Sistema()
        On Error Resume Next
        ' This reads outACC.Ql_s, which the two tank methods fill. Those methods have to run
        ' first, or the tank loss is missing from Qs_in.
        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_fab4)
        '      '***Prendo il valore Ql_s e lo aggiungo a Qd'' solo se il mese è riscaldato.

        Dim strBuilderLog As New Text.StringBuilder()

        For Each SI_H As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            strBuilderLog.Append("Sistema impiantistico: ")
            strBuilderLog.AppendLine(SI_H.Nome)

            For index As Integer = 0 To 11
                ' Qs_in is assigned with "=" and only in heated months. Months without heating
                ' keep whatever value they had. Any load added to Qs_in earlier would be
                ' overwritten.
                If progettoCorrente.MeseRiscaldato(index) Then
                    strBuilderLog.Append("Mese:")
                    strBuilderLog.AppendLine(MonthName(index + 1))
                    '       'PUNTO 2) PAR. 2.3  UNI TS 11300-1   -----   QH,ht o Q's,in + Ql,s

                    SI_H.out_Qs_in(index) = SI_H.out_Qd_in(index) + SI_H.outACC.Ql_s(index)

                    strBuilderLog.Append("Qd_in: ")
                    strBuilderLog.AppendLine(SI_H.out_Qd_in(index))
                    strBuilderLog.Append("Ql_s: ")
                    strBuilderLog.AppendLine(SI_H.outACC.Ql_s(index))
                    strBuilderLog.Append("Qs_in: ")
                    strBuilderLog.AppendLine(SI_H.out_Qs_in(index))

                    strBuilderLog.AppendLine(String.Empty)
                End If
            Next

            strBuilderLog.AppendLine(String.Empty)
        Next

        swrScriviTXT("H_Accumulo_Fabbisogno_Ingresso_Sistema", strBuilderLog.ToString)

        strBuilderLog.Clear()
        strBuilderLog = Nothing
    End Sub

    ''' <summary>
    ''' Calcolo dell'energia termica utile richiesta dal sistema di emissione nei EPh,nd,i,x
    ''' per SINGOLA unità immobiliare (NECESSARIO PER CALCOLO MIX ALTRE UI)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix8_H_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO()
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_distribuzione_edificio)

        ' A central heating plant is calculated once for the whole building and logged under
        ' "H_Distribuzione". Otherwise each unit gets its own call, and its log file name is
        ' suffixed with "_" and the unit name.
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            Epix8_H_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO("", "")
        Else
            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                Epix8_H_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO(UI.Nome, UI.GUID)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Calcolo dell'energia termica utile richiesta dal sistema di emissione nei EPh,nd,i,x
    ''' per SINGOLA unità immobiliare (NECESSARIO PER CALCOLO MIX ALTRE UI)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix8_H_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO(ByVal nomeUI_Termoautonoma As String, ByVal GUID_UI As String)
        On Error Resume Next

        Dim strBuilderLog As New Text.StringBuilder()
        '***PAR 14.4  UNI TS 11300-2
        Dim EDIFICIO_RIFERIMENTO_TipologieSI_PresentiNellaZonaRiscaldata As a.clDati.E_SINGOLO_SERVIZIO = clDati.E_SINGOLO_SERVIZIO.H
        Dim collZR As a.Edificio.clCollezione_ZoneRiscaldate = Epix5_RestituisciZone_PerCertificazione_perServizio(GUID_UI, EDIFICIO_RIFERIMENTO_TipologieSI_PresentiNellaZonaRiscaldata)
        Dim Etau_SciroccoRaf As Boolean = False

        ' If at least one system is mixed, every system gets the mixed EtaU. The choice by system
        ' type below is then skipped.
        If clFunzioni_11300.Legge90_TipologiaMISTA_SI_per_Etau_EDIFICIO_RIFERIMENTO(Edificio, collZR, Epix5_STATO_SI_perServizio(EDIFICIO_RIFERIMENTO_TipologieSI_PresentiNellaZonaRiscaldata), EDIFICIO_RIFERIMENTO_TipologieSI_PresentiNellaZonaRiscaldata) Then
            Etau_SciroccoRaf = True
            strBuilderLog.AppendLine("N.B. Almeno un SI MISTO => EtaU uguale per tutti i Sistemi impiantistici coinvolti.")
            strBuilderLog.AppendLine(String.Empty)
        End If
        '*** UNITA' IMMOBILIARE

        '''N.B. LA ZR DA PRENDERE E' LA PRIMA, PERCHE'? 
        'DA LEGGE SE CI SONO PIU' ZR COINVOLTE CON UN SISTEMA TERMICO, 
        'LE CARATTERISTICHE DI EMISSIONE SONO UGUALI PER TUTTI! QUINDI DI UNA VA BENE PRENDERE SOLO LE CARATTERISTICHE DI EMISSIONE
        Dim ZR As Archivi.Edificio.clZonaRiscaldata_11300 = Nothing

        Dim ZR_Coinvolta_con_SI_H As Boolean
        Dim RH As cl_Ramificazione_H
        Dim EtaU As Double
        Dim Q1_H(11) As Double
        Dim DatiH_perZR_eSI As Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013

        For Each SI_H As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            '***PAR 14.4  UNI TS 11300-2
            ZR_Coinvolta_con_SI_H = False

            ' The first zone with at least one active branch of this system gives the emission
            ' data. The exit stops the search there, so ZR always belongs to the current system.
            For Each Zona As Archivi.Edificio.clZonaRiscaldata_11300 In collZR
                If Zona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SI_H.GUID, StatoIMPIANTO_H).Count > 0 Then
                    ZR_Coinvolta_con_SI_H = True
                    ZR = Zona
                    Exit For
                End If
            Next

            ' A system with no active branch in these zones is skipped. Its Qd_in is not written
            ' by this call.
            If Not ZR_Coinvolta_con_SI_H Then Continue For

            strBuilderLog.AppendLine("Sistema impiantistico: " & SI_H.Nome & " - Tipologia: " & cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI_H.Tipologia))
            strBuilderLog.AppendLine(String.Empty)

            EtaU = 0
            If Etau_SciroccoRaf Then
                EtaU = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Misto, EDIFICIO_RIFERIMENTO_TipologieSI_PresentiNellaZonaRiscaldata)
            Else
                Select Case SI_H.Tipologia
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        EtaU = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Idronico, EDIFICIO_RIFERIMENTO_TipologieSI_PresentiNellaZonaRiscaldata)
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        EtaU = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Aeraulico, EDIFICIO_RIFERIMENTO_TipologieSI_PresentiNellaZonaRiscaldata)
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        'RAMIFICAZIONI IN BUS O STUBE 1 RADIANTE PARETE X ZONA

                        'Discorso 1 ZR => un solo EtaU per tutti i SI di una UI.

                        'prendo a caso una Ramificazione (che rappresenta il sistema emittente della zona). EtaRg (e tutti gli altri dati) non possono variare da ramificazione a ramificazione in base 
                        'al discorso ZR: Legge + Discorso EtaRg del canale di distribuzione
                        RH = ZR.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SI_H.GUID, StatoIMPIANTO_H)(0)

                        strBuilderLog.AppendLine(Epix5_H_function_EtaE_Ramificazione(RH))
                        strBuilderLog.AppendLine(Epix5_H_function_EtaRg_Ramificazione(ZR, RH))

                        ' With twelve monthly efficiencies, the annual value is the largest
                        ' monthly value above zero. For example, monthly values of 0, 0.93 and
                        ' 0.95 give 0.95. If no month is above zero, the value is set to 1 so that
                        ' EtaU does not become zero.
                        If RH.outREG.boolEtaRg12Valori Then
                            Dim EtaRg_Annuale As Double = 0
                            For i As Integer = 0 To 11
                                If EtaRg_Annuale < RH.outREG.Eta_rg_mensile(i) And RH.outREG.Eta_rg_mensile(i) > 0 Then EtaRg_Annuale = RH.outREG.Eta_rg_mensile(i)
                            Next
                            ' This overwrites Eta_rg on the branch object itself. Any later reader
                            ' of this branch sees the annual value, not its own input.
                            RH.Eta_rg = EtaRg_Annuale

                            If RH.Eta_rg = 0 Then RH.Eta_rg = 1
                        End If

                        ' For example, Eta_rg 0.95 and Eta_e 0.9 give EtaU 0.855. Only the first
                        ' active branch of the first zone found is used, for every zone of this
                        ' system.
                        EtaU = RH.Eta_rg * RH.outEMI.Eta_e
                        strBuilderLog.AppendLine("N.B. EtaU = Eta_rg [" & RH.Eta_rg & "] * Eta_e [" & RH.outEMI.Eta_e & "] della prima ZR coinvolta con questo SI: " & ZR.Descrizione)

                    ' A VRF system leaves EtaU at zero. The month loop below assigns nothing for
                    ' VRF, so no division by this zero takes place.
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                End Select
            End If

            strBuilderLog.Append("EtaU: ")
            strBuilderLog.AppendLine(EtaU)
            strBuilderLog.AppendLine(String.Empty)

            ' Q1_H is shared by all systems in the loop. It has to be cleared here, or the
            ' previous system's Q' would be added to this one.
            Array.Clear(Q1_H, 0, 12)
            '***PAR 14.2 UNI/TS 11300-2
            For Each Zona As Archivi.Edificio.clZonaRiscaldata_11300 In collZR
                'prendo qd-in CHE è cum 2-5-8. Voglio un mix delle 3
                DatiH_perZR_eSI = Zona.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(SI_H.GUID)

                If DatiH_perZR_eSI IsNot Nothing Then

                    For index As Short = 0 To 11
                        ' Q' is summed over every zone in the collection that has output for this
                        ' system, not only over ZR. Only heated months are summed.
                        If progettoCorrente.MeseRiscaldato(index) Then Q1_H(index) += DatiH_perZR_eSI.Qprimo(index)
                    Next
                End If
            Next

            '***EPh,dr,x
            For index As Short = 0 To 11
                If progettoCorrente.MeseRiscaldato(index) Then
                    strBuilderLog.Append("Mese: ")
                    strBuilderLog.AppendLine(MonthName(index + 1))
                    strBuilderLog.Append("Q'H: ")
                    strBuilderLog.AppendLine(Q1_H(index))

                    Select Case SI_H.Tipologia
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                            ' For example, Q' 8550 with EtaU 0.855 gives Qd_in 10000.
                            SI_H.outDISIdro.Qd_in(index) = Q1_H(index) / EtaU
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                            SI_H.outDISAria.Qd_in(index) = Q1_H(index) / EtaU
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                            SI_H.outDISDir.Qd_in(index) = Q1_H(index) / EtaU
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                    End Select

                    strBuilderLog.Append("Qd_in: ")
                    strBuilderLog.AppendLine(SI_H.out_Qd_in(index))
                    strBuilderLog.AppendLine(String.Empty)
                End If
            Next

            strBuilderLog.AppendLine(String.Empty)
        Next

        collZR = Nothing
        ZR = Nothing
        RH = Nothing
        DatiH_perZR_eSI = Nothing

        ' An empty unit name means the central case, so no suffix is added.
        swrScriviTXT("H_Distribuzione" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), strBuilderLog.ToString)

        strBuilderLog.Clear()
        strBuilderLog = Nothing
    End Sub
    ''' <summary>
    ''' Calcolo del carico aggiuntivo dovuto all'inserimento di una UTA
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_H_CentraliTermiche_CaricoAggiuntivo_daUta()
        On Error Resume Next
        ' The UTA load is added on top of out_Qs_in. This has to run after Qs_in is assigned as
        ' Qd_in + Ql_s, or that assignment would overwrite it.
        AggiornaStato(My.Resources.Calcolo_carico_aggiuntivo_da_U0)
        '*** PUNTO 4, SAP 1-2007

        Dim strBuilderLog As New Text.StringBuilder()
        Dim UTA As cl_UTA
        Dim SI_H_CT, SI_H_UTA As cl_SistemaImpiantistico_H

        ' Only plants that serve heating and have a UTA are handled. Get_UTA_di_CentraleTermica is
        ' expected to return the UTA of each one.
        For Each CT As cl_CentraleTermica In CentraliTermiche.Where(Function(x) x.Serve_H And x.boolUTA)
            UTA = Edificio.Get_UTA_di_CentraleTermica(CT.GUID)
            SI_H_CT = SistemiImpiantistici_H.Find(CT.GUID_SI_H)
            SI_H_UTA = SistemiImpiantistici_H.Find(UTA.GUID_SI_H)

            strBuilderLog.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa & " - UTA: " & UTA.Nome)

            ' Both branches add the same quantity to the same system. The branches differ only in
            ' what is logged and in whether the month loop runs when there is no water coil.
            If CT.GUID_SI_H = UTA.GUID_SI_H Then
                strBuilderLog.AppendLine("Il sistema impiantistico H della UTA è lo stesso della centrale")

                If UTA.boolPrePostRiscaldamento And UTA.PrePostRiscaldamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RISC.Acqua Then
                    For meseIndex As Integer = 0 To 11
                        If progettoCorrente.MeseRiscaldato(meseIndex) Then
                            strBuilderLog.Append("Mese:")
                            strBuilderLog.AppendLine(MonthName(meseIndex + 1))

                            '***Punto 4 SAP 1-2007 (Qs_in,H,ht = Qh,risc,nd (UTA) + Qd_in,H,ht)  
                            '******FORMULA******  + Ql,s id H se è diverso. NON PUO'(non esiste e difficilmente SI età sarà uguale per H+W
                            SI_H_CT.out_Qs_in(meseIndex) += UTA.OUT_H.Qh_risc_nd(meseIndex)

                            strBuilderLog.Append("UTA Qh_risc_nd: ")
                            strBuilderLog.AppendLine(UTA.OUT_H.Qh_risc_nd(meseIndex))

                            strBuilderLog.Append("SI H Qs,in: ")
                            strBuilderLog.AppendLine(SI_H_CT.out_Qs_in(meseIndex))

                            strBuilderLog.AppendLine(String.Empty)
                        End If
                    Next
                End If
            Else
                strBuilderLog.AppendLine("Il sistema impiantistico H della UTA è DIVERSO da quello della centrale")
                strBuilderLog.Append("SI H della CT: ")
                strBuilderLog.AppendLine(SI_H_CT.Nome)
                strBuilderLog.Append("SI H della UTA: ")
                strBuilderLog.AppendLine(SI_H_UTA.Nome)

                For meseIndex As Integer = 0 To 11
                    If progettoCorrente.MeseRiscaldato(meseIndex) Then
                        strBuilderLog.Append("Mese:")
                        strBuilderLog.AppendLine(MonthName(meseIndex + 1))

                        If UTA.boolPrePostRiscaldamento And UTA.PrePostRiscaldamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RISC.Acqua Then
                            ' Even when the UTA has its own H system, its heating need is added to
                            ' the plant's system and not to the UTA's. SI_H_UTA is used only for
                            ' the log.
                            SI_H_CT.out_Qs_in(meseIndex) += UTA.OUT_H.Qh_risc_nd(meseIndex)

                            strBuilderLog.Append("UTA Qh_risc_nd: ")
                            strBuilderLog.AppendLine(UTA.OUT_H.Qh_risc_nd(meseIndex))

                            strBuilderLog.Append("SI H CT Qs,in: ")
                            strBuilderLog.AppendLine(SI_H_CT.out_Qs_in(meseIndex))
                        End If
                        strBuilderLog.AppendLine(String.Empty)
                    End If
                Next
            End If

            strBuilderLog.AppendLine(String.Empty)
        Next

        UTA = Nothing
        SI_H_CT = Nothing
        SI_H_UTA = Nothing

        swrScriviTXT("H_CentraliTermiche_CaricoAggiuntivo_daUta", strBuilderLog.ToString)

        strBuilderLog.Clear()
        strBuilderLog = Nothing
    End Sub


#End Region
#Region "V"
    Private Sub Epix5_V()
        On Error Resume Next
        'NON VI SONO UTA COLLEGATE, NON VI SONO LOCALI CHE NECESSITANO DI UN RECUPERO

        Epix5_V_Emissione_Consumi_Elettrici_Ventilatori_VentilazionePura()
    End Sub

    Private Sub Epix5_V_Emissione_Consumi_Elettrici_Ventilatori_VentilazionePura()
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con8)

        Dim strBuilderLog As New Text.StringBuilder()
        Dim tmp_d As Double

        Dim Ventilazione_Servizi_zona As Archivi.Edificio.clLocale_Ventilazione_Servizio
        Dim Ventilazione_Servizio_PortateMeccaniche As Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each Locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                'RISCALDIAMO => ABBIAMO UNA VENTILAZIONE PER RISCALDAMENTO
                Ventilazione_Servizi_zona = Locale.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)

                'SIAMO INTERESSATI SOLO A DELLE PORTATE MECCANICHE! 
                If Ventilazione_Servizi_zona.boolHoPortataDiretta Then
                    Ventilazione_Servizio_PortateMeccaniche = Ventilazione_Servizi_zona.PortataDiretta.PortataMeccanica

                    If Ventilazione_Servizio_PortateMeccaniche IsNot Nothing Then   'SIAMO INTERESSATI SOLO A DELLE PORTATE MECCANICHE!
                        ' The same Qaux_e is added to for heating, summer cooling and ventilation.
                        ' Each service uses its own duration. For example, Waux 50, 720 hours and
                        ' fc_ve 0.8 add 28800 for that month.
                        For mese As Integer = 0 To 11
                            'Consumi per il funzionamento dei ventilatori dell'U.T.A. 
                            'relativi al servizio di riscaldamento 
                            'EQ.72 UNI/TS 11300-2  *** HP = fhp * HP+ fre * Hre * qv,oc * fC

                            'N.B. no formula poichè la portata meccanica è un valore medio annuale
                            tmp_d = Ventilazione_Servizi_zona.Waux * ZR.outDURATE_2013.Durata_RISCALDAMENTO(mese) * Ventilazione_Servizio_PortateMeccaniche.outVENT.fc_ve
                            ZR.outDISAria_V_2013.Qaux_e(mese) += tmp_d
                        Next
                    End If
                End If

                'FACCIO UN RAFFRESCAMENTO => RISCALDO L'ARIA
                Ventilazione_Servizi_zona = Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)

                'SIAMO INTERESSATI SOLO A DELLE PORTATE MECCANICHE! 
                If Ventilazione_Servizi_zona.boolHoPortataDiretta Then
                    Ventilazione_Servizio_PortateMeccaniche = Ventilazione_Servizi_zona.PortataDiretta.PortataMeccanica

                    If Ventilazione_Servizio_PortateMeccaniche IsNot Nothing Then   'SIAMO INTERESSATI SOLO A DELLE PORTATE MECCANICHE!
                        For mese As Integer = 0 To 11
                            'Consumi per il funzionamento dei ventilatori dell'U.T.A. 
                            'EQ.72 UNI/TS 11300-2  *** HP = fhp * HP+ fre * Hre * qv,oc * fC

                            'N.B. no formula poichè la portata meccanica è un valore medio annuale
                            tmp_d = Ventilazione_Servizi_zona.Waux * ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(mese) * Ventilazione_Servizio_PortateMeccaniche.outVENT.fc_ve
                            ZR.outDISAria_V_2013.Qaux_e(mese) += tmp_d
                        Next
                    End If
                End If

                'FACCIO UNA VENTILAZIONE: IL CONTRIBUTO DA 12-4 + 12-5 (solo x indice mese)
                Ventilazione_Servizi_zona = Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione)

                'SIAMO INTERESSATI SOLO A DELLE PORTATE MECCANICHE! 
                If Ventilazione_Servizi_zona.boolHoPortataDiretta Then
                    Ventilazione_Servizio_PortateMeccaniche = Ventilazione_Servizi_zona.PortataDiretta.PortataMeccanica

                    If Ventilazione_Servizio_PortateMeccaniche IsNot Nothing Then   'SIAMO INTERESSATI SOLO A DELLE PORTATE MECCANICHE!
                        For mese As Integer = 0 To 11
                            'Consumi per il funzionamento dei ventilatori dell'U.T.A. 
                            'EQ.72 UNI/TS 11300-2  *** HP = fhp * HP+ fre * Hre * qv,oc * fC

                            'N.B. no formula poichè la portata meccanica è un valore medio annuale
                            tmp_d = Ventilazione_Servizi_zona.Waux * ZR.outDURATE_2013.Durata_VENTILAZIONE(mese) * Ventilazione_Servizio_PortateMeccaniche.outVENT.fc_ve
                            ZR.outDISAria_V_2013.Qaux_e(mese) += tmp_d
                        Next
                    End If
                End If
            Next
        Next

        Ventilazione_Servizi_zona = Nothing
        Ventilazione_Servizio_PortateMeccaniche = Nothing

        swrScriviTXT("V_Emissione_Consumi_Elettrici_Ventilatori", strBuilderLog.ToString)

        strBuilderLog.Clear()
        strBuilderLog = Nothing
    End Sub
#End Region

#End Region
#End Region
End Class
