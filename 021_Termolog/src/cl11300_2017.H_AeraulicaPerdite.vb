Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "PORTATA EFFETTIVA DEI SISTEMI IMPIANTISTICI AERAULICI"

    ''' <summary>
    ''' For each active branch of each aeraulic system, the mechanical air flows are summed into an
    ''' hourly effective flow, and the branch flows are added to the zone's output for that system.
    ''' Later routines read these branch flows.
    ''' </summary>
    Private Sub Epix5_H_PortataEffettiva_SI_Aeraulici()
        ' 10/03/2015: mi serve per il calcolo delle perdite, perché è il valore minimo fra la portata effettiva e la PM

        On Error Resume Next

        Me.AggiornaStato(My.Resources.Calcolo_temperature_e_perdite_1)

        Dim StringBuilder As New System.Text.StringBuilder

        Dim OUT_ZR As Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013

        For Each SI In Me.SistemiImpiantistici_H
            If SI.IsAeraulico Then

                For Each ZR In Me.ZoneRiscaldate
                    OUT_ZR = ZR.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(SI.GUID)

                    For Each Ram_H In ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)
                        ' Only branches of this system contribute; branches of other systems in
                        ' the same zone are skipped.
                        If SI.GUID = Ram_H.GUID_SI Then
                            StringBuilder.AppendLine("Sistema impiantistico: " & SI.Nome & "Zona riscaldata: " & ZR.Descrizione & " - Ramificazione: " & Ram_H.Nome)

                            ' *****************************************************
                            ' catturo le portate meccaniche
                            ' ******************************************************
                            Dim PortataMeccanica As Edificio.clLocale_Ventilazione_PortataMeccanica

                            Dim Identificativo_Portata_Meccanica As String

                            Dim Identificativo_PRENDITORE_portataMeccanica As String = ""
                            For Each Identificativo_Portata_Meccanica In Ram_H.listaGUID_PortateAriaMeccaniche

                                PortataMeccanica = ZR.Get_PortataMeccanicaByGUID(0, Identificativo_Portata_Meccanica, Identificativo_PRENDITORE_portataMeccanica)

                                If Not PortataMeccanica Is Nothing Then


                                    ' *********************************************************
                                    ' ATTENZIONE. LE SOMME PARZIALI VENGONO FATTE SOLO SE POSSO RECUPERARE LA PORTATA MECCANICA.
                                    ' *********************************************************

                                    'Eqn 48
                                    StringBuilder.AppendLine("Portata meccanica servita da questo SI [" & Identificativo_PRENDITORE_portataMeccanica & "] - qve_f: " & PortataMeccanica.outVENT.qve_f & " - qve_x: " & PortataMeccanica.outVENT.qve_x & " - fc_ve: " & PortataMeccanica.outVENT.fc_ve)
                                    ' Example: qve_f 0.05, qve_x 0.01 and fc_ve 0.8 add 0.048. A
                                    ' GUID with no matching flow adds nothing.
                                    Ram_H.outDISAria_2013.PortataEffettiva_H += (PortataMeccanica.outVENT.qve_f + PortataMeccanica.outVENT.qve_x) * PortataMeccanica.outVENT.fc_ve
                                    StringBuilder.AppendLine(String.Empty)
                                End If
                            Next

                            ' The branch total is scaled by 3600 once, after all flows are summed,
                            ' so 0.048 becomes 172.8. The branch value is accumulated rather than
                            ' reset in this routine, so a second run on the same outputs would add
                            ' to the earlier result and rescale it.
                            Ram_H.outDISAria_2013.PortataEffettiva_H = Ram_H.outDISAria_2013.PortataEffettiva_H * 3600 ' converto in m3h

                            ' 2.3) sommo le portate delle ramificazioni
                            OUT_ZR.PortataEffettiva_H += Ram_H.outDISAria_2013.PortataEffettiva_H

                            StringBuilder.Append("Portata effettiva della ramificazione [m²h]: ")
                            StringBuilder.AppendLine(Ram_H.outDISAria_2013.PortataEffettiva_H)
                            StringBuilder.AppendLine(String.Empty)

                        End If
                    Next


                    ' OUT_ZR is Nothing when the zone has no output entry for this system. The
                    ' zone sum above then fails and is skipped, and nothing is logged here.
                    If Not OUT_ZR Is Nothing Then
                        StringBuilder.Append("Portata effettiva della ZR, per questo SI H [m²h]: ")
                        StringBuilder.AppendLine(OUT_ZR.PortataEffettiva_H)
                    End If

                Next

                StringBuilder.AppendLine(String.Empty)
            End If
        Next

        OUT_ZR = Nothing

        swrScriviTXT("H_PortataEffettiva_SI_Aeraulici", StringBuilder.ToString)

        StringBuilder.Clear()
        StringBuilder = Nothing

    End Sub

#End Region

#Region "CALCOLO PERDITE ARIA.CANALE SECONDARIO"

    ''' <summary>
    ''' For each air system, zone and active branch, this computes flows and, in heated months, the
    ''' inlet and outlet temperatures of the branch's secondary ducts. Only return ducts produce
    ''' transmission losses. Branch effective flows must already be computed.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Aeraulica_Secondaria_Temperature_e_Perdite()

        ' dati i tubi secondari, uno per zona riscaldata, calcolo le perdite di postivivo, per ogni mese

        On Error Resume Next

        Me.AggiornaStato(My.Resources.Calcolo_temperature_e_perdite_1)

        Dim StringBuilder As New System.Text.StringBuilder

        Dim Tubazioni As Archivi.clCollezioneTubazioni_Aria
        Dim TubazioneSecondaria As Archivi.clCollezioneTubazioni_Aria

        For Each SI In Me.SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)

            For Each ZR In Me.ZoneRiscaldate

                ' This is used only to skip zones that have no secondary air ducts in any branch;
                ' the ducts themselves are fetched per branch below.
                Tubazioni = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_TutteLeRam(0, ZR.Id)

                If Tubazioni Is Nothing OrElse Tubazioni.Count = 0 Then Continue For

                For Each Ram_H In ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).PerSI(SI.GUID)

                    StringBuilder.AppendLine("Sistema impiantistico: " & SI.Nome & "Zona riscaldata: " & ZR.Descrizione & " - Ramificazione: " & Ram_H.Nome)


                    TubazioneSecondaria = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(0, ZR.Id, Ram_H.GUID, False)

                    For Each t In TubazioneSecondaria


                        StringBuilder.AppendLine("TUBO: " & t.Descrizione & " - disposizione: " & Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(t.Disposizione) & " - L: " & t.Lunghezza)



                        ' ************************************************
                        ' PORTATE
                        ' ************************************************
                        StringBuilder.AppendLine(Epix5_H_Calcola_TuboAria_SezioneInterna_PortataMassima(SI.DistribuzioneAeraulica.boolSemplificatoAeraulico, t))

                        ' scrivo la portata
                        t.OUT.PortataEffettiva = Ram_H.outDISAria_2013.PortataEffettiva_H ' ho la portata effettiva per ramificazione, per cui posso assegnarla

                        StringBuilder.Append("Portata effettiva [m²h]: ")
                        StringBuilder.AppendLine(t.OUT.PortataEffettiva)

                        ' Every duct of the branch receives the full branch flow, not a share of
                        ' it. The minimum flow needs both that value and the maximum flow from the
                        ' section call, so this line must come after both.
                        StringBuilder.AppendLine(Epix5_Calcola_H_TuboAria_PortataMinima_Teta_Surduct(t))

                        ' _____________________________________________________________________________________
                        ' ciclo sui mesi
                        '


                        ' TRASMISSIONE
                        Dim mese As Integer
                        Dim fTET As Double


                        ' Months run from 0 to 11. Months that are not heated are skipped and
                        ' receive no new temperatures or losses.
                        For mese = 0 To 11

                            ' calcolo solo nei mesi in cui riscaldo
                            If Not progettoCorrente.MeseRiscaldato(mese) Then Continue For

                            StringBuilder.Append("Mese:")
                            ' MonthName counts from 1.
                            StringBuilder.AppendLine(MonthName(mese + 1))

                            ' 12/02/2015
                            ' calcolo trasmissione anche con FET=1 se la portata minima è nulla, altrimenti in uscita resta il valore teta surduct mentre dovrebbe essere la teta esterna per tubi esterni e teta interna per gli interni
                            fTET = 1

                            ' A Double used in an If is true when nonzero. With a zero minimum
                            ' flow, fTET stays 1: the duct exchanges nothing with its
                            ' surroundings, outlet equals inlet, and nothing is divided by zero.
                            ' Example: U 1.5, length 10 and minimum flow 300 give exp(-15 / 102) ≈
                            ' 0.863.
                            If t.OUT.PortataMinima Then fTET = Math.Exp(-((t.U * t.Lunghezza) / (0.34 * t.OUT.PortataMinima)))


                            ' 21/11/2014
                            ' non dipende dalla portata di mandata
                            ' so che si calcola Da_temperatura per qualsiasi tubo. qua può essere utile per trovare la portata minima nel caso l'utente abbia dato la temperatura come dato di imput, o l'abbia assunta che nel mese risulta Deltat>0
                            ' più avanti la teta out verrà usata come Da_temperatura

                            ' siccome esce da uno dei due vanno scritte entrambe le temperature
                            '

                            ' 03/04/2015. vedi foglio excel completo 19/09, sheet C15. I canali principali non hanno perdite, quelli secondari per tutta la ram hanno queste perdite

                            Select Case t.Tipologia

                                ' Duct types other than these two match neither case and get no
                                ' temperatures this month.
                                Case Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_immissione
                                    '
                                    ' il dato in entrata è il teta out
                                    ' la teta in la trovo dalle perdite
                                    '
                                    t.OUT.Teta_out(mese) = SI.Aeraulico_TemperaturaImmissioneAria
                                    ' This inverts Teta_out = Teta_in·f + Teta_Surduct·(1 − f) to
                                    ' find the inlet from the fixed supply outlet. Example: outlet
                                    ' 35, surroundings 5 and f 0.863 give (35 − 0.685) / 0.863 ≈
                                    ' 39.8.
                                    t.OUT.Teta_in(mese) = (t.OUT.Teta_out(mese) - t.OUT.Teta_Surduct(mese) * (1 - fTET)) / fTET


                                Case Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_estrazione
                                    '
                                    ' il dato in entrata è il teta in
                                    ' la teta out la trovo dalle perdite
                                    '
                                    ' 29/06/2015. corretto 20=>Seta di immissione, per tubi di ritorno uscenti
                                    t.OUT.Teta_in(mese) = SI.Aeraulico_TemperaturaImmissioneAria
                                    ' Example: inlet 35, surroundings 5 and f 0.863 give 35·0.863
                                    ' + 5·0.137 ≈ 30.9, so the return air leaves about 4.1 degrees
                                    ' cooler.
                                    t.OUT.Teta_out(mese) = t.OUT.Teta_in(mese) * fTET + t.OUT.Teta_Surduct(mese) * (1 - fTET)

                            End Select

                            StringBuilder.Append("Teta out: ")
                            StringBuilder.AppendLine(t.OUT.Teta_out(mese))
                            StringBuilder.Append("Teta in: ")
                            StringBuilder.AppendLine(t.OUT.Teta_in(mese))

                            '
                            ' **************************************************************************************************************************
                            ' verificare se prenderla dalla zona oppure dalla ramificazione
                            ' **************************************************************************************************************************
                            '
                            '
                            ' perdita è positiva se il tubo secondario è inserito in zona interna, negativa se in zona esterna (o più esterna)
                            ' per ottenerlo agisco sulle temperatura (teta). Essendo il valore negativo di trasmissione diventerà positivo
                            '
                            ' DeltaTETA è positivo se il tubo HA RICEVUTO RISCALDAMENTO dal canale secondario
                            '
                            ' applico DeltaTETA sia nel caso esso abbia ricevuto calore da canale primario e lo ceda a quello secondario
                            ' che nel caso di canale secondario che riscalda il primario
                            '
                            ' DEVO PER FORZA USARRE DeltaTeta(mese)-1 nel caso io non abbia calcolato tutto l'anno. Nel caso in cui parta da settembre non bisogna usare il valore all'inizio dell'anno.
                            '
                            If t.Tipologia = Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_estrazione Then

                                ' qua avevo usato la montante, o la densità del fluido aria, prendendola da UNI15316
                                '                        Formula di riferimento descritta in 07.02
                                '                          Q(mese)_l_d = TUAR_qv_mont(mese) * Ra * (-Ubo_me(mese)) * Durata_Riscaldamento(mese) / (3600 * 1000000)
                                ' ====> equivalente a : t.OUT.PortataMinima * (t.OUT.Teta_in(mese) - t.OUT.Teta_out(mese)) * CapacitaTermicaVolumica_Aria * Durata_Riscaldamento(mese) / 3600

                                t.OUT.Ql_d_tramissione(mese) = t.OUT.PortataMinima * (t.OUT.Teta_in(mese) - t.OUT.Teta_out(mese)) * CapacitaTermicaVolumica_Aria * ZR.outDURATE_2013.Durata_RISCALDAMENTO(mese) / 3600
                                StringBuilder.Append("Ql_d_tramissione: ")
                                StringBuilder.AppendLine(t.OUT.Ql_d_tramissione(mese))

                                ' The loss is added to branch, zone and system with its sign, so a
                                ' duct that gains heat lowers the totals; primary channels keep
                                ' only positive losses. These totals are only ever added to here,
                                ' so they must start from zero for each calculation.
                                Ram_H.outDISAria_2013.Ql_d_sc_trasmissione(mese) += t.OUT.Ql_d_tramissione(mese)
                                ZR.outDISAria_H_2013.Ql_d_sc_tramissione(mese) += t.OUT.Ql_d_tramissione(mese)
                                SI.outDISAria.Ql_d_sc_trasmissione(mese) += t.OUT.Ql_d_tramissione(mese)

                            End If

                            StringBuilder.AppendLine(String.Empty)

                        Next


                    Next

                    StringBuilder.AppendLine(String.Empty)

                Next

            Next


            StringBuilder.AppendLine(String.Empty)

        Next

        Tubazioni = Nothing
        TubazioneSecondaria = Nothing

        swrScriviTXT("H_Distribuzione_Aeraulica_Secondaria_Temperature_e_Perdite", StringBuilder.ToString)

        StringBuilder.Clear()
        StringBuilder = Nothing

    End Sub

#End Region

#Region "CALCOLO PERDITE ARIA.CANALE PRIMARIO"

    ''' <summary>
    ''' For each air system, distribution ducts are processed before main channels. Only return
    ''' ducts yield losses, and only positive ones reach the system total.
    ''' </summary>
    Private Sub Epix5_H_Distribuzione_Aeraulica_Primaria_Temperature_e_Perdite()

        ' l'ordine dei calcoli all'interno di SI è stato così stabilito
        ' 1) volume aria riscaldato mesi
        ' 2) capacita termica e calcolo energia solare
        ' 3) energia utile mensile necessaria
        ' 4) qT di trasmissione.
        ' 5) poi qT zr.secondari dentro la zr
        ' 6) poi qt primari (questo codice) che tenga condo delle capacità termiche
        ' calcola il tubo primario di un SI, poi i tubi primari sono inglobati all'interno del SI

        On Error Resume Next

        Me.AggiornaStato(My.Resources.Calcolo_temperature_e_perdite_0)

        Dim StringBuilder As New System.Text.StringBuilder

        Dim Tubazioni As Archivi.clCollezioneTubazioni_Aria

        For Each SI In Me.SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)

            StringBuilder.Append("Sistema impiantistico: ")
            StringBuilder.AppendLine(SI.Nome)

            ' ***********************************************************************
            ' TRASMISSIONE. prima i canali di distribuzione, poi quelli principali
            ' **********************************************************************

            Tubazioni = SI.DistribuzioneAeraulica.Get_Tubazioni_TipologiaCanalePrimario_H(False)

            StringBuilder.AppendLine(Epix5_H_Distribuzione_Aeraulica_Primaria_Temperature_e_Perdite_TipologiaCanalePrimario(Tubazioni, SI))


            ' canali principali
            Tubazioni = SI.DistribuzioneAeraulica.Get_Tubazioni_TipologiaCanalePrimario_H(True)

            ' Main channels must be processed after the distribution ducts of the same system,
            ' because their effective flow and temperatures are read from the results the
            ' distribution ducts wrote in the previous call.
            StringBuilder.AppendLine(Epix5_H_Distribuzione_Aeraulica_Primaria_Temperature_e_Perdite_TipologiaCanalePrimario(Tubazioni, SI))

            StringBuilder.AppendLine(String.Empty)

        Next

        Tubazioni = Nothing

        swrScriviTXT("H_Distribuzione_Aeraulica_Primaria_Temperature_e_Perdite", StringBuilder.ToString)

        StringBuilder.Clear()
        StringBuilder = Nothing

    End Sub

    ''' <summary>
    ''' This processes one set of a system's channels and is called once for distribution ducts,
    ''' then once for main channels. It returns the log text.
    ''' </summary>
    Private Function Epix5_H_Distribuzione_Aeraulica_Primaria_Temperature_e_Perdite_TipologiaCanalePrimario(ByRef Tubazioni As Archivi.clCollezioneTubazioni_Aria, SI_H As Archivi.cl_SistemaImpiantistico_H) As String

        ' A statement that raises an error is skipped and the next one runs. A failed step
        ' therefore leaves the duct's earlier values in place and the log without that line.
        On Error Resume Next

        Dim StringBuilder As New System.Text.StringBuilder


        Dim mese As Integer
        Dim FET As Double, TetaMinimaTubazioniCollegate As Double, PortataMinimaCollegate As Double, Numeratore_TetaMediaCollegate As Double


        ' *****************************************************************************************************************************************************************************
        ' canali primarri : condotte di distribuzione, che forniscono le zone
        ' t.listaGUID_Canali_di_distribuzione_alla_zona : sono i GUID dei tubi secondari che distribuiscono l'aria ricevuta, in questo canale
        ' *****************************************************************************************************************************************************************************


        Dim CanaleSecondario As Archivi.clTubazione_Aria
        Dim ColleZR As Archivi.cl_Collezione_Ramificazioni_H ' 09/10/2014: prima pari in stringa

        Dim ColleTubiSecondari As Archivi.clCollezioneTubazioni_Aria = SI_H.DistribuzioneAeraulica.Get_Tubazioni_TipologiaCanalePrimario_H(False)

        For Each t As Archivi.clTubazione_Aria In Tubazioni


            ' 10/10/2014
            StringBuilder.AppendLine("TUBO: " & t.Descrizione & " - disposizione: " & Archivi.clTubazione_Aria.E_Disposizione_DaEnum_aString(t.Disposizione) & " - L: " & t.Lunghezza)
            StringBuilder.AppendLine(IIf(t.bool_Canale_Di_SI_Principale, "Canale principale", "Canale di distribuzione alla zona"))
            StringBuilder.AppendLine(String.Empty)

            ' ************************************************
            ' PORTATE
            ' ************************************************
            StringBuilder.AppendLine(Epix5_H_Calcola_TuboAria_SezioneInterna_PortataMassima(SI_H.DistribuzioneAeraulica.boolSemplificatoAeraulico, t))


            ' ****************************************************
            '  se è canale alle zone, la portata è da somma
            '  se è primario, è un max
            ' ****************************************************

            ' qv_mes
            ' 1) caso tubo di collegamento ZR_secondario
            ' ricavo l’elenco delle portate dei mesi per tutte le ramificazioni che ricevono calore dal TUBO_secondario 
            ' 2) caso tubo di distribuzione
            ' RAM_PRIMARIO_qv_mes(mese) =sommatoria portate medie mensili me zone-Tuvra_qv_mes(mese)
            ' Ricerca portata effettiva

            ' quindi se bool_Canale_Di_SI_Principale la portata è da somma
            ' per i canali principali la prendo direttamente dalle portate dei secondari

            Dim PortataEffettiva As Double = 0

            ' A main channel's effective flow is the sum of its distribution ducts' effective
            ' flows, which the first pass has already set. Example: 172.8 + 250 = 422.8.
            If t.bool_Canale_Di_SI_Principale Then

                ' *******************************************************************************************
                ' FINORA se era un canale principale considerete le sue conduste di distribuzione
                ' 17/02/2015: ora si devono considerare anche le ramificaizoni che eventualmente sono collegate a canale principale
                ' *******************************************************************************************
                For Each CanaleSecondario_GUID In t.listaGUID_Canali_di_distribuzione_alla_zona

                    CanaleSecondario = ColleTubiSecondari.FindByGUID(CanaleSecondario_GUID)

                    StringBuilder.AppendLine("Condotte di distribuzione servite da questo canale: " & CanaleSecondario.Descrizione & " - Portata effettiva [m²h]: " & CanaleSecondario.OUT.PortataEffettiva)
                    PortataEffettiva += CanaleSecondario.OUT.PortataEffettiva

                Next

            Else

                ' *******************************************************************************************
                ' 17/02/2015: ho pensato di permettere alle ramificaizoni di avere anche condotte principali di distribuzione
                ' *******************************************************************************************
                For Each ID_ZR In t.listaID_ZoneClimatizzate

                    ' For a distribution duct, the effective flows of every active branch of this
                    ' system in each listed zone are summed. The effective-flow routine must
                    ' therefore run earlier.
                    ColleZR = Nothing
                    ColleZR = Me.ZoneRiscaldate.Find(ID_ZR).Get_Ramificazioni_H_Attive_Di_Un_SI_H(SI_H.GUID, StatoIMPIANTO_H)
                    If ColleZR Is Nothing Then Continue For

                    For Each ram_h In ColleZR

                        StringBuilder.AppendLine("Zona riscaldata servita da questo tubo: " & Me.ZoneRiscaldate.Find(ID_ZR).Descrizione & " - Ramificazione: " & ram_h.Nome & " - Portata effettiva [m²h]: " & ram_h.outDISAria_2013.PortataEffettiva_H)
                        StringBuilder.AppendLine(String.Empty)

                        ' ******************************************************************************************************
                        ' FINORA considerava la somma delle portate effettive per tutte le zone servite, però se su un stesso SI_H, in mesi separati utilizzo due ram diverse con temp diverse
                        ' ******************************************************************************************************
                        PortataEffettiva += ram_h.outDISAria_2013.PortataEffettiva_H

                    Next

                Next

            End If

            ' The flow is assigned, not added, so a rerun recomputes the duct flow instead of
            ' doubling it.
            t.OUT.PortataEffettiva = PortataEffettiva

            StringBuilder.Append("Portata effettiva [m²h]: ")
            StringBuilder.AppendLine(t.OUT.PortataEffettiva)

            StringBuilder.AppendLine(Epix5_Calcola_H_TuboAria_PortataMinima_Teta_Surduct(t))


            ' 27/10/2015: per la posiizone alla sanitaria la teta_surduct è la teta immensione
            ' in tutti gli altri casi viene calcolata



            ' _____________________________________________________________________________________
            ' TRASMISSIONE: ciclo sui mesi
            '

            ' ATTENZIONE: la teta_surduct è pari alla temperatura media mensile esterna, per la tipologia MANDATA
            ' per le altre è da calcolarsi, oppure va bene la Teta_sank
            ' porato a termine con valore minimo fra FET e 1.

            For mese = 0 To 11


                ' calcolo solo nei mesi in cui riscaldo
                If Not progettoCorrente.MeseRiscaldato(mese) Then Continue For

                StringBuilder.Append("Mese:")
                StringBuilder.AppendLine(MonthName(mese + 1))


                ' Calcolo di teta_out
                ' 1-ci ritorniamo fra poco

                ' Calcolo di Teta_in
                ' 05/12/2014
                ' se la portata minima è 0 esco, nessun calcolo di perdite


                'calcolo coefficiente FET
                FET = 1

                If t.OUT.PortataMinima Then FET = Math.Exp(-((t.U * t.Lunghezza) / (0.34 * t.OUT.PortataMinima)))


                ' A main channel carries the summed flow of its distribution ducts, so its
                ' temperatures are taken from those ducts instead of from the system's supply
                ' temperature.
                If t.bool_Canale_Di_SI_Principale Then
                    ' 18/02/2015: ho la somma delle portate fra canale principale e canale di distribuzione; essendo distribuite sulle conduste di distribuzione, il teta surduct lo calcolo sulla base delle massime temp delle condotte di distribuzione 

                    Select Case t.Tipologia

                        Case Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_immissione

                            'calcolo teta_surduct
                            TetaMinimaTubazioniCollegate = 0

                            For Each CanaleSecondario_GUID In t.listaGUID_Canali_di_distribuzione_alla_zona

                                CanaleSecondario = ColleTubiSecondari.FindByGUID(CanaleSecondario_GUID)

                                StringBuilder.AppendLine("Condotte di distribuzione servite da questo canale: " & CanaleSecondario.Descrizione & " - Teta_in: " & CanaleSecondario.OUT.Teta_in(mese))

                                ' The variable ends up holding the highest inlet temperature among
                                ' the linked ducts, starting from 0. Example: inlets 39.8 and 41.2
                                ' give an outlet of 41.2, so the channel supplies the most
                                ' demanding duct.
                                If CanaleSecondario.OUT.Teta_in(mese) > TetaMinimaTubazioniCollegate Then TetaMinimaTubazioniCollegate = CanaleSecondario.OUT.Teta_in(mese)

                            Next

                            ' è possibile che il canale non abbia condotte collegate (ad esempio perchè non c'è sol/ute/ap); in quel caso lo esco viene come una lineare
                            If t.listaGUID_Canali_di_distribuzione_alla_zona.Count = 0 Then
                                ' With no linked distribution ducts, the channel behaves as a
                                ' plain duct at supply temperature, with inlet equal to outlet.
                                t.OUT.Teta_out(mese) = SI_H.Aeraulico_TemperaturaImmissioneAria
                                t.OUT.Teta_in(mese) = SI_H.Aeraulico_TemperaturaImmissioneAria
                            Else
                                ' siccome esce da uno dei due vanno scritte entrambe le temperature
                                t.OUT.Teta_out(mese) = TetaMinimaTubazioniCollegate
                                t.OUT.Teta_in(mese) = (t.OUT.Teta_out(mese) - t.OUT.Teta_Surduct(mese) * (1 - FET)) / FET
                            End If

                        Case Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_estrazione

                            ' teta in: media pesata sulla portata minima delle teta out delle condotte di distribuzione collegate
                            Numeratore_TetaMediaCollegate = 0
                            PortataMinimaCollegate = 0

                            For Each CanaleSecondario_GUID In t.listaGUID_Canali_di_distribuzione_alla_zona

                                CanaleSecondario = ColleTubiSecondari.FindByGUID(CanaleSecondario_GUID)

                                StringBuilder.AppendLine("Condotte di distribuzione servite da questo canale: " & CanaleSecondario.Descrizione & " - Portata minima: " & CanaleSecondario.OUT.PortataMinima & " - Teta_out: " & CanaleSecondario.OUT.Teta_out(mese))

                                ' The inlet is the mean of the linked outlets weighted by minimum
                                ' flow. Example: 300 at 30.9 and 100 at 28 give 12070 / 400 ≈
                                ' 30.2.
                                Numeratore_TetaMediaCollegate += CanaleSecondario.OUT.PortataMinima * CanaleSecondario.OUT.Teta_out(mese)
                                PortataMinimaCollegate += CanaleSecondario.OUT.PortataMinima

                            Next

                            If t.listaGUID_Canali_di_distribuzione_alla_zona.Count = 0 Then
                                ' With no linked ducts both temperatures are 20, so the
                                ' temperature difference and this channel's loss are zero.
                                t.OUT.Teta_in(mese) = 20
                                t.OUT.Teta_out(mese) = 20
                            Else
                                t.OUT.Teta_in(mese) = 0
                                ' If all linked minimum flows are zero, the inlet stays 0 and no
                                ' division by zero occurs.
                                If PortataMinimaCollegate <> 0 Then t.OUT.Teta_in(mese) = Numeratore_TetaMediaCollegate / PortataMinimaCollegate
                                t.OUT.Teta_out(mese) = t.OUT.Teta_in(mese) * FET + t.OUT.Teta_Surduct(mese) * (1 - FET)
                            End If

                    End Select

                Else

                    Select Case t.Tipologia

                        Case Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_immissione
                            '
                            ' il dato in entrata è il teta out
                            ' la teta in la trovo dalle perdite
                            '
                            t.OUT.Teta_out(mese) = SI_H.Aeraulico_TemperaturaImmissioneAria
                            t.OUT.Teta_in(mese) = (t.OUT.Teta_out(mese) - t.OUT.Teta_Surduct(mese) * (1 - FET)) / FET

                        Case Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_estrazione
                            '
                            ' il dato in entrata è il teta in
                            ' la teta out la trovo dalle perdite
                            '
                            ' 29/06/2015. corretto 20=>Seta di immissione, per tubi di ritorno uscenti
                            t.OUT.Teta_in(mese) = SI_H.Aeraulico_TemperaturaImmissioneAria
                            t.OUT.Teta_out(mese) = t.OUT.Teta_in(mese) * FET + t.OUT.Teta_Surduct(mese) * (1 - FET)

                    End Select

                End If


                StringBuilder.Append("Teta out: ")
                StringBuilder.AppendLine(t.OUT.Teta_out(mese))
                StringBuilder.Append("Teta in: ")
                StringBuilder.AppendLine(t.OUT.Teta_in(mese))

                ' PERDITE DI DISTRIBUZIONE
                '

                ' calcolo perdite di TRASMISSIONE delle condotte principali di distribuzione
                If t.Tipologia = Archivi.clTubazione_Aria.E_Tipologia.Condotta_di_estrazione Then


                    ' qua avevo usato la montante, o la densità del fluido aria, prendendola da UNI15316
                    '                        Formula di riferimento descritta in 07.02
                    '                          Q(mese)_l_d = TUAR_qv_mont(mese) * Ra * (-Ubo_me(mese)) * Durata_Riscaldamento(mese) / (3600 * 1000000)
                    ' ====> equivalente a : t.OUT.PortataMinima * (t.OUT.Teta_in(mese) - t.OUT.Teta_out(mese)) * CapacitaTermicaVolumica_Aria * Durata_Riscaldamento(mese) / 3600
                    '
                    t.OUT.Ql_d_tramissione(mese) = t.OUT.PortataMinima * (t.OUT.Teta_in(mese) - t.OUT.Teta_out(mese)) * CapacitaTermicaVolumica_Aria * SI_H.outDURATA.Durata_RISCALDAMENTO(mese) / 3600
                    '
                    StringBuilder.Append("Ql_d_tramissione: ")
                    ' The loss above uses the system's heating duration, whereas secondary ducts
                    ' use their zone's duration.
                    StringBuilder.AppendLine(t.OUT.Ql_d_tramissione(mese))

                    '
                    ' 11/02/2014: ERRORE su cui mi sono lavato le mani tutto il giorno!!!!
                    ' ** QL_d =perdite di distribuzione (detratte)
                    ' ramificazione.qL_d_gn_dna = qL_d_TUAR + qL_d_ZBNR_chiusi? +qL_d_zbnr_aperti
                    ' zona.qL_d_gn_dna = qL_d_gn_dna
                    ' SI.qL_d_gn_dna = qL_d_gn_dna
                    ' 
                    ' 1) PER ORA QUI CALCOLO SOLO L PER CONDOTTE PRIMARIE
                    If t.OUT.Ql_d_tramissione(mese) > 0 Then
                        '
                        SI_H.outDISAria.Ql_d_pr_trasmissione(mese) += t.OUT.Ql_d_tramissione(mese)
                        '
                    Else
                        ' Zero and negative losses both end up here. They stay stored on the duct
                        ' but are not added to the system's primary total. Primary losses go to
                        ' the system only, never to branches or zones.
                        StringBuilder.AppendLine("Perdita negativa, scartata")
                    End If
                    '
                    ' 2) NON LI SOMMO, LI SCRIVO DOPO
                    '
                End If

                StringBuilder.AppendLine(String.Empty)

            Next

        Next


        CanaleSecondario = Nothing
        ColleZR = Nothing
        ColleTubiSecondari = Nothing

        Return StringBuilder.ToString

    End Function

    ''' <summary>
    ''' This sets the internal section and the maximum flow from the velocity v, and returns the log
    ''' text.
    ''' </summary>
    Private Function Epix5_H_Calcola_TuboAria_SezioneInterna_PortataMassima(boolSemplificato As Boolean, ByRef tubo As Archivi.clTubazione_Aria) As String
        On Error Resume Next

        Dim StringBuilder As New System.Text.StringBuilder

        ' se circolare, la sezione interna è calcolata sul diametro interno, e non su quello esterno.

        If boolSemplificato Then
            ' In simplified mode the section is always circular, from the internal diameter, even
            ' for rectangular ducts. Example: diameter 0.2 gives π·0.04/4 ≈ 0.0314, and with v 3
            ' the maximum flow is 0.0314·3·3600 ≈ 339.3 per hour.
            tubo.OUT.SezioneInterna = Math.PI * ((tubo.DiametroInterno ^ 2) / 4)
        Else
            ' In detailed mode, a rectangular duct uses height times base.
            If tubo.boolCondottaRettangolare Then
                tubo.OUT.SezioneInterna = tubo.altezza * tubo.base
            Else
                tubo.OUT.SezioneInterna = Math.PI * ((tubo.DiametroInterno ^ 2) / 4)
            End If
        End If

        StringBuilder.Append("Sezione interna: ")
        StringBuilder.AppendLine(tubo.OUT.SezioneInterna)


        ' USO DELL'ABAQUE PORTATE

        'portata massima 
        'Portata Massima Specifica in m3/(m2 * h)
        tubo.OUT.PortataMassima = tubo.OUT.SezioneInterna * tubo.v * 3600
        '
        StringBuilder.Append("Portata massima [m²h]: ")
        StringBuilder.AppendLine(tubo.OUT.PortataMassima)

        Return StringBuilder.ToString

    End Function

    ''' <summary>
    ''' This sets the minimum flow and, for each heated month, the surrounding temperature, and
    ''' returns the log text.
    ''' </summary>
    Private Function Epix5_Calcola_H_TuboAria_PortataMinima_Teta_Surduct(ByRef tubo As Archivi.clTubazione_Aria) As String
        On Error Resume Next

        Dim StringBuilder As New System.Text.StringBuilder

        ' The minimum flow is the lesser of capacity and demand; for example, a maximum of 339.3
        ' and an effective flow of 422.8 give 339.3. Both inputs must already be set, which is why
        ' callers run the section call and assign the effective flow first. A zero maximum gives
        ' zero here, and FET then stays 1.
        tubo.OUT.PortataMinima = Math.Min(tubo.OUT.PortataMassima, tubo.OUT.PortataEffettiva)

        StringBuilder.Append("Portata minima: ")
        StringBuilder.AppendLine(tubo.OUT.PortataMinima)

        Dim mese As Integer


        For mese = 0 To 11

            ' calcolo solo nei mesi in cui riscaldo
            If Not progettoCorrente.MeseRiscaldato(mese) Then Continue For

            StringBuilder.Append("Mese:")
            StringBuilder.AppendLine(MonthName(mese + 1))

            ' Only outdoor and sunspace dispositions set the surrounding temperature. Any other
            ' disposition keeps whatever Teta_Surduct already held for that month.
            Select Case tubo.Disposizione

                Case Archivi.clTubazione_Aria.E_Disposizione.Ambiente_esterno_H
                    ' la teta_surduct per definizione della euristica è pari alla temperatura media mensile esterna
                    tubo.OUT.Teta_Surduct(mese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese)


                    ' 10/09/2015. collegomento alle serre
                    ' questo codice viene eseguito anche per tubi utenza di condotta di collegamento alle serre
                Case Archivi.clTubazione_Aria.E_Disposizione.Locale_interno_non_climatizzato_H
                    ' If ID_ZNR_Serra does not match a zone in ZoneNON_e_SerreSolari, this
                    ' assignment fails, is skipped, and the previous value stays.
                    tubo.OUT.Teta_Surduct(mese) = ZoneNON_e_SerreSolari.Find(tubo.ID_ZNR_Serra).outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(mese)
                    ' 10/09/2015 FINE

            End Select


            StringBuilder.Append("Teta surduct: ")
            StringBuilder.AppendLine(tubo.OUT.Teta_Surduct(mese))
            StringBuilder.AppendLine(String.Empty)


        Next


        Return StringBuilder.ToString
    End Function

#End Region

End Class
