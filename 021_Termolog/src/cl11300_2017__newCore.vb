' Computes the domestic hot water figures for each plant system: first how much of the system's
' demand each zone's branch makes up, then the distribution losses and the share of them that
' heated zones can recover. Both methods loop over SistemiImpiantistici_W and match zones to a
' system through the branch in Ram_W_Dict whose GUID_SI equals the system GUID. The fraction
' method must run first, because the tabular loss path reads outERO.Q_w_er_in, which that method
' fills in. Results pile up with += in the per-system outERO and outDIS arrays and in each zone's
' outDIS_W_2013 arrays, so they must start from zero. Each method writes its trace text through
' swrScriviTXT at the end.
Imports System.Text
Imports System.Math
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clParete
Imports TERMOLOG.Archivi.clDati

Partial Public Class cl11300_2017
    Inherits cl11300


#Region "VARIABILI PRIVATE PER MEMORIZZARE VALORI"

#End Region

#Region "W - EPIX5"

    ''' <summary>
    ''' Per ogni sistema impiantistico e per ogni zona riscaldata calcola:
    ''' w Qhw
    ''' w Ql_w_er
    ''' w Q_w_er_in
    ''' e per ogni zona riscaldata calcola:
    ''' w percentuale_w_er
    ''' </summary>
    Private Sub Epix5_W_Frazione_Di_Fabbisogno_Attribuita_Al_Sistema_Impiantistico()
        ' Any runtime error jumps to the next statement, so a failing lookup or division only
        ' leaves that value as it was, and the loops go on with the next zone or month.
        On Error Resume Next

        Me.AggiornaStato(My.Resources.Calcolo_frazione_di_fabbisogno)

        Dim txt As New StringBuilder

        ' The system monthly totals are built first. Only after all twelve months are complete are
        ' the per-zone percentages computed from them.
        For Each s_W As cl_SistemaImpiantistico_W In Me.SistemiImpiantistici_W

            With s_W
                'per le zone con ACS:

                txt.Append("Sistema impiantistico: ")
                txt.AppendLine(.Nome)

                ' outERO holds the system's monthly totals. They are added to here, so they must
                ' be zero before the first call, or a second run will double them.
                With .outERO

                    'per ogni mese
                    For m As Integer = 0 To 11

                        For Each Z_W As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneConACS
                            ' Zones whose branch is Nothing, or whose branch serves another
                            ' system, add nothing to this system's totals.
                            Dim Ram_W As cl_Ramificazione_W = Ram_W_Dict(Z_W.Id)

                            If Ram_W IsNot Nothing Then

                                If Ram_W.GUID_SI = s_W.GUID Then
                                    ' Each of the three monthly quantities is the sum over all
                                    ' zones served by this system. For example, branches with Qhw
                                    ' 30 and 90 in January give a system Qhw of 120.
                                    .Qhw(m) += Ram_W.outERO_2013.Qhw(m)
                                    .Ql_w_er(m) += Ram_W.outERO_2013.Ql_w_er(m)
                                    .Q_w_er_in(m) += Ram_W.outERO_2013.Q_w_er_in(m)


                                End If

                            End If

                        Next

                        ' The month's three totals are logged after all zones have been added in.
                        txt.Append("Mese: ")
                        txt.AppendLine(MonthName(m + 1))

                        txt.Append("Qhw: ")
                        txt.AppendLine(.Qhw(m))

                        txt.Append("Ql_w_er: ")
                        txt.AppendLine(.Ql_w_er(m))

                        txt.Append("Q_w_er_in: ")
                        txt.AppendLine(.Q_w_er_in(m))

                        txt.AppendLine(String.Empty)

                    Next

                    'Zone con ACS:
                    For m As Integer = 0 To 11

                        ' This second pass over the same zones divides each branch's demand by the
                        ' now-complete system total for the same month.
                        For Each Z_W As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneConACS
                            Dim Ram_W As cl_Ramificazione_W = Ram_W_Dict(Z_W.Id)

                            If Ram_W IsNot Nothing Then

                                If Ram_W.GUID_SI = s_W.GUID Then

                                    ' When the system total is zero, the zone's percentage is not
                                    ' written and keeps its earlier value.
                                    If .Qhw(m) > 0 Then
                                        ' The share is the branch Qhw over the system Qhw. With 30
                                        ' out of 120 the share is 0.25, and the shares of all
                                        ' branches of one system add up to 1.
                                        Ram_W.outERO_2013.percentuale_w_er(m) = Ram_W.outERO_2013.Qhw(m) / .Qhw(m)
                                    End If

                                    txt.Append("Zona riscaldata: ")
                                    txt.AppendLine(Z_W.Descrizione)

                                    txt.Append("Mese: ")
                                    txt.AppendLine(MonthName(m + 1))

                                    txt.Append("percentuale w er: ")
                                    txt.AppendLine(Ram_W.outERO_2013.percentuale_w_er(m))

                                    txt.AppendLine(String.Empty)

                                End If

                            End If

                        Next

                    Next

                End With

            End With

        Next

        ' The trace for all systems is written to one text output once every system has been
        ' processed.
        Me.swrScriviTXT("W_Frazione_Di_Fabbisogno_Attribuita_Al_Sistema_Impiantistico", txt.ToString)
        txt.Clear()
        txt = Nothing
    End Sub

    ''' <remarks>
    ''' Fornisce per ogni tubazione di acqua il Len finale nei calcoli 
    ''' ATTENZIONE: 
    ''' Non è previsto il caso delle ramificazioni senza regolazione
    ''' climatica con più tubazioni prima di bivio... Da approfondire
    ''' per ora si assume il calcolo per tubazioni NON prima di Bivio
    ''' </remarks>
    Private Sub Epix5_W_Distribuzione_Perdite_e_Recuperi()
        ' Errors are skipped statement by statement, as in the fraction method, so one bad pipe or
        ' zone does not stop the remaining systems.
        On Error Resume Next

        Me.AggiornaStato(My.Resources.Calcolo_valori_relativi_alle_p13)

        ' There are four separate trace buffers: tabular, detailed user side, recirculation pipes
        ' and recirculation auxiliaries. Each is written to its own output at the end.
        Dim txt_Tab As New StringBuilder
        Dim txt_Dett As New StringBuilder
        Dim txt_Rcr As New StringBuilder
        Dim txt_Aux As New StringBuilder


        For Each s_W As cl_SistemaImpiantistico_W In Me.SistemiImpiantistici_W

            With s_W


                'CALCOLO TABELLARE: SISTEMI SDOPPI
                If s_W.Distribuzione.boolTabellareIdronico Then

                    ' Tabular path: the loss comes from a global distribution efficiency applied
                    ' to the input energy, not from individual pipes.
                    txt_Tab.Append("Sistema impiantistico: ")
                    txt_Tab.AppendLine(s_W.Nome)

                    'NUOVA
                    txt_Tab.Append("EtaW_d: ")
                    txt_Tab.AppendLine(s_W.Distribuzione.EtaW_d)
                    ' The recoverable fraction frhWd depends on the distribution type. It is 0.5
                    ' for both shaft layouts and 0.9 for centralised production and distribution.
                    ' Any other type leaves frhWd at its previous value.
                    Select Case s_W.Distribuzione.cmbTipologiaSistema
                        Case cl_Distribuzione_SI.E_TipologiaDistribuzione.Isolamento_di_contatto_tubazioni_nei_cavedi 'cavedio con isolamento di contatto
                            .outDIS.frhWd = 0.5
                        Case cl_Distribuzione_SI.E_TipologiaDistribuzione.Isolamento_di_tubazioni_inserite_in_cavedio_isolato_e_aerato 'cavedio con isolamento e aerato
                            .outDIS.frhWd = 0.5
                        Case cl_Distribuzione_SI.E_TipologiaDistribuzione.Sistemi_centralizzati_per_produzione_e_distribuzione_acs 'essendo colonne montanti e orizzontali e a tutti gli effetti dei sistemi centralizzati per produzione e distribuzione acs prendo il corrisponde al rigo 6 di tabella 16
                            .outDIS.frhWd = 0.9
                    End Select

                    txt_Tab.Append("frhWd: ")
                    txt_Tab.AppendLine(.outDIS.frhWd)
                    txt_Tab.AppendLine(String.Empty)

                    For m As Integer = 0 To 11
                        ' The loss is input times (1 − η)/η. With Q_w_er_in = 100 and EtaW_d = 0.8
                        ' this gives 100 × 0.2 / 0.8 = 25.
                        .outDIS.Ql_W_d(m) = .outERO.Q_w_er_in(m) * ((1 - .Distribuzione.EtaW_d) / .Distribuzione.EtaW_d)

                        ' The recoverable part is the loss times frhWd. For example, 25 × 0.9 =
                        ' 22.5.
                        .outDIS.Qlrh_W_d_TAB(m) = .outDIS.Ql_W_d(m) * .outDIS.frhWd

                        txt_Tab.Append("Mese: ")
                        txt_Tab.AppendLine(MonthName(m + 1))

                        txt_Tab.Append("Ql_W_d: ")
                        txt_Tab.AppendLine(.outDIS.Ql_W_d(m))

                        txt_Tab.Append("Qlrh_W_d: ")
                        txt_Tab.AppendLine(.outDIS.Qlrh_W_d_TAB(m))

                        txt_Tab.AppendLine(String.Empty)

                        'Creo il Qlrh_W_d per ZR

                        'Calcolo la Qhw del sistema s_W
                        Dim Qhw_sistema As Double = 0

                        ' The weighting total is the Qhw_2013 of every zone listed as recovering
                        ' for this system. It uses one value per zone, so it comes out the same
                        ' for each month.
                        For Each ZR_ID As Integer In s_W.listaID_ZoneClimatizzate_Recuperano
                            Qhw_sistema += ZoneRiscaldate_Dict(ZR_ID).outINV.Qhw_2013
                        Next

                        ' If no recovering zone has demand, nothing is shared out, which also
                        ' avoids dividing by zero.
                        If Qhw_sistema > 0 Then
                            For Each ZR_ID As Integer In s_W.listaID_ZoneClimatizzate_Recuperano

                                ' Each zone gets the recoverable loss in proportion to its
                                ' Qhw_2013. With 22.5 to share and zone demands of 1000 and 3000,
                                ' the zones get 5.625 and 16.875.
                                Dim Qlrh_W_d_ZR As Double = .outDIS.Qlrh_W_d_TAB(m) * (ZoneRiscaldate_Dict(ZR_ID).outINV.Qhw_2013 / Qhw_sistema)

                                ' Only positive shares are added, so a zone with zero or negative
                                ' demand receives nothing.
                                If Qlrh_W_d_ZR > 0 Then
                                    ZoneRiscaldate_Dict(ZR_ID).outDIS_W_2013.Qlrh_W_d(m) += Qlrh_W_d_ZR

                                    txt_Tab.Append("Recupera la zona riscaldata: ")
                                    txt_Tab.Append(ZoneRiscaldate_Dict(ZR_ID).Descrizione)
                                    txt_Tab.Append(" di ")
                                    txt_Tab.AppendLine(Qlrh_W_d_ZR)

                                    txt_Tab.Append("Qlrh_W_d della ZR adesso ammonta a: ")
                                    txt_Tab.AppendLine(ZoneRiscaldate_Dict(ZR_ID).outDIS_W_2013.Qlrh_W_d(m))

                                    txt_Tab.AppendLine(String.Empty)

                                End If

                            Next
                        End If

                    Next

                Else 'CALCOLO DETTAGLIATO: SISTEMI DOPPI

                    'UTENZA
                    txt_Dett.Append("Sistema impiantistico: ")
                    txt_Dett.AppendLine(s_W.Nome)

                    ' Detailed path, user side: losses are worked out pipe by pipe for every zone
                    ' whose branch belongs to this system.
                    For Each Z_W As Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneConACS
                        Dim Ram_W As cl_Ramificazione_W = Me.Ram_W_Dict(Z_W.Id)

                        If Ram_W IsNot Nothing AndAlso Ram_W.GUID_SI = s_W.GUID Then

                            'NUOVA
                            txt_Dett.Append("Zona con ACS: ")
                            txt_Dett.AppendLine(Z_W.Descrizione)

                            If Ram_W.boolRegolazioneClimatica Then
                                txt_Dett.Append("-Ramificazione CON regolazione climatica-")
                            Else
                                txt_Dett.Append("-Ramificazione SENZA regolazione climatica-")

                            End If

                            txt_Tab.AppendLine(String.Empty)

                            Dim listaTubazioni As clCollezioneTubazioni
                            ' Only the water pipes of the user secondary circuit for this zone and
                            ' this branch are fetched.
                            listaTubazioni = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.W, Z_W.Id, Ram_W.GUID)

                            For Each t_W As TERMOLOG.Archivi.clTubazione In listaTubazioni

                                With t_W
                                    txt_Dett.Append("TUBO: ")
                                    txt_Dett.Append(.Descrizione)

                                    txt_Dett.Append(" - disposizione: ")
                                    txt_Dett.Append(TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(.Disposizione_2013))

                                    txt_Dett.Append(" - L: ")
                                    txt_Dett.AppendLine(.Lunghezza)

                                    ' The helper fills in the pipe's OUT values (LunghezzaFinale,
                                    ' Ta, Krh and U) that the monthly formulas below read, and
                                    ' returns trace text.
                                    txt_Tab.AppendLine(Epix5_Calcola_TuboAcqua_Ta_Krh_U(t_W, E_SINGOLO_SERVIZIO.W, True))

                                    For m As Integer = 0 To 11

                                        ' The loss multiplies the final length, the cross-section
                                        ' from the outer diameter given in mm, and the fixed
                                        ' factors by the days of the month and by the gap between
                                        ' the zone's water temperature and the surroundings.
                                        ' Example: 10 m, 20 mm, January, 40 − 20 K gives about
                                        ' 24.4. Days are taken from 2010, so February counts 28.
                                        .OUT.Ql_d(m) = .OUT.LunghezzaFinale * _
                                                            ((.Diametro_est / 1000) ^ 2 / 4) * PI * 1.162 * 3 * _
                                                            DateTime.DaysInMonth(2010, m + 1) * (Z_W.Teta_w_avg_w - .OUT.Ta(m)) * 3.6


                                        ' The pipe's loss is also charged to a zone only when its
                                        ' layout needs a heated zone and the pipe has a zone Id
                                        ' greater than zero.
                                        If clTubazione.E_Disposizione_2013_Richiede_Zone_Riscaldate_Edifici_Confinanti_Riscaldati(.Disposizione_2013) AndAlso .IDZR > 0 Then
                                            ZoneRiscaldate_Dict(.IDZR).outDIS_W_2013.Ql_W_d_utenza(m) += .OUT.Ql_d(m)
                                        End If

                                        ' The system user loss always gets the full pipe loss,
                                        ' whatever the layout.
                                        s_W.outDIS.Ql_W_d_utenza(m) += .OUT.Ql_d(m)


                                        ' The recoverable factor is Krh × 0.95 when the zone's
                                        ' active branch has climatic regulation, and Krh × 0.8
                                        ' otherwise. The branch is taken here from the zone for
                                        ' the current plant state, not from Ram_W.
                                        If Z_W.Get_Ramificazione_W_Attiva(Me.StatoIMPIANTO_W).boolRegolazioneClimatica Then
                                            'CON REGOLAZIONE CLIMATICA 
                                            .OUT.Qlrh_d(m) = .OUT.Ql_d(m) * .OUT.Krh * 0.95
                                        Else
                                            'SENZA REGOLAZIONE CLIMATICA 
                                            .OUT.Qlrh_d(m) = .OUT.Ql_d(m) * .OUT.Krh * 0.8
                                        End If


                                        txt_Dett.Append("Mese: ")
                                        txt_Dett.AppendLine(MonthName(m + 1))

                                        txt_Dett.Append("Ql W d: ")
                                        txt_Dett.AppendLine(.OUT.Ql_d(m))

                                        txt_Dett.Append("Qlrh W d: ")
                                        txt_Dett.AppendLine(.OUT.Qlrh_d(m))

                                        txt_Tab.AppendLine(String.Empty)

                                        ' The recovered energy goes to the same zone under the
                                        ' same layout and Id condition used for the loss.
                                        If clTubazione.E_Disposizione_2013_Richiede_Zone_Riscaldate_Edifici_Confinanti_Riscaldati(.Disposizione_2013) AndAlso .IDZR > 0 Then
                                            ZoneRiscaldate_Dict(.IDZR).outDIS_W_2013.Qlrh_W_d_utenza(m) += .OUT.Qlrh_d(m)
                                        End If

                                    Next

                                End With

                            Next

                        End If

                    Next

                    'RICIRCOLO
                    If s_W.boolConRicircolo Then


                        txt_Aux.Append("Sistema impiantistico: ")
                        txt_Aux.AppendLine(s_W.Nome)

                        ' The activation mode sets FV: 0 gives 1, 1 gives 0.5 and 2 gives 0.8. Any
                        ' other value leaves FV unchanged.
                        Select Case s_W.cmbTempoAttivazione_Ricircolo

                            Case 0 'CONTINUO
                                s_W.outDIS.FV = 1

                            Case 1 'PROGRAMMATO

                                s_W.outDIS.FV = 0.5

                            Case 2 'DIFFERENZIATO
                                s_W.outDIS.FV = 0.8

                        End Select

                        txt_Aux.Append("FV: ")
                        txt_Aux.AppendLine(s_W.outDIS.FV)
                        txt_Aux.AppendLine(String.Empty)

                        'ausiliari NON causano perdite
                        'ausiliari causano recuperi
                        For m As Integer = 0 To 11
                            'CAP è per ricircolo = into ql.s Lambda cap
                            s_W.outDIS.Qaux_W_d_ricircolo(m) = s_W.Waux_d_Ricircolo * s_W.outDIS.FV * Me.Durata_ACS(m)

                            'Proporzionamento sistema
                            Dim propSistema As Double

                            ' The system's proportion factor is worked out once per system GUID
                            ' and kept in the dictionary. Later months and later calls reuse it.
                            If Me.fattoreDiProporzionamento_sistema.ContainsKey(s_W.GUID) Then
                                propSistema = Me.fattoreDiProporzionamento_sistema(s_W.GUID)
                            Else
                                ' This branch runs only on the first request for this GUID, so the
                                ' factor is added exactly once.
                                propSistema = calcolaFattoreDiProporzioneSistema("", "W", s_W.GUID)
                                Me.fattoreDiProporzionamento_sistema.Add(s_W.GUID, propSistema)
                            End If

                            txt_Aux.Append("Fattore di proporzione sistema: ")
                            txt_Aux.AppendLine(propSistema)

                            ' The auxiliary energy Waux × FV × Durata_ACS is scaled by the system
                            ' factor. For example, 50 × 0.5 × 100 × 0.8 = 2000.
                            s_W.outDIS.Qaux_W_d_ricircolo(m) *= propSistema


                            'CAP è per ricircolo = into ql.s Lambda cap
                            'usato nel riepilog dist aux
                            'recuperi a seconda dell'ambiente, recupero nelle ore in cui
                            'ausiliari sono ON, in occorrenza di ricircolo

                            txt_Aux.Append("Mese: ")
                            txt_Aux.AppendLine(MonthName(m + 1))

                            txt_Aux.Append("Qaux_W_d_ricircolo: ")
                            txt_Aux.AppendLine(s_W.outDIS.Qaux_W_d_ricircolo(m))

                            If m = 11 Then
                                txt_Aux.AppendLine(String.Empty)
                            End If

                        Next

                        'CALCOLO DEL Qlrh_W_d_Ricircolo
                        txt_Rcr.Append("Sistema impiantistico: ")
                        txt_Rcr.AppendLine(s_W.Nome)

                        ' Recirculation losses come from the system's own distribution pipes, not
                        ' from the per-zone user pipes.
                        For Each t_W As TERMOLOG.Archivi.clTubazione In s_W.Distribuzione.Tubazioni
                            With t_W
                                txt_Rcr.Append("TUBO: ")
                                txt_Rcr.Append(.Descrizione)

                                txt_Rcr.Append(" - disposizione: ")
                                txt_Rcr.Append(TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(.Disposizione_2013))

                                txt_Rcr.Append(" - L: ")
                                txt_Rcr.AppendLine(.Lunghezza)

                                For m As Integer = 0 To 11
                                    ' Every month's pipe temperature is set to the system's
                                    ' recirculation water temperature. This happens before the
                                    ' helper is called and before the loss formula, which reads
                                    ' it.
                                    .OUT.T_InAria(m) = s_W.Teta_W_avg_W_Ricircolo

                                    txt_Rcr.Append("Mese: ")
                                    txt_Rcr.AppendLine(MonthName(m + 1))

                                    txt_Rcr.Append("Temperatura tubo in aria: ")
                                    txt_Rcr.AppendLine(.OUT.T_InAria(m))

                                    txt_Tab.AppendLine(String.Empty)
                                Next

                                ' Here the helper is called with False, unlike the user side. It
                                ' returns the U, Ta and Krh values used just below.
                                txt_Rcr.AppendLine(Epix5_Calcola_TuboAcqua_Ta_Krh_U(t_W, E_SINGOLO_SERVIZIO.W, False))

                                For m As Integer = 0 To 11

                                    ' The loss is length × U × (pipe temperature − surroundings) ×
                                    ' monthly ACS duration, and it is added to the system
                                    ' recirculation total.
                                    .OUT.Ql_d(m) = .OUT.LunghezzaFinale * .OUT.U(m) * (.OUT.T_InAria(m) - .OUT.Ta(m)) * Durata_ACS(m)

                                    s_W.outDIS.Ql_W_d_ricircolo(m) += .OUT.Ql_d(m)

                                    ' The recirculation recovery always uses Krh × 0.8, whatever
                                    ' climatic regulation is set.
                                    .OUT.Qlrh_d(m) = .OUT.Ql_d(m) * .OUT.Krh * 0.8

                                    txt_Dett.Append("Mese: ")
                                    txt_Dett.AppendLine(MonthName(m + 1))

                                    txt_Dett.Append("Ql W d: ")
                                    txt_Dett.AppendLine(.OUT.Ql_d(m))

                                    txt_Dett.Append("Qlrh W d: ")
                                    txt_Dett.AppendLine(.OUT.Qlrh_d(m))

                                    txt_Tab.AppendLine(String.Empty)


                                    'NUOVISSIMA
                                    If clTubazione.E_Disposizione_2013_Richiede_Zone_Riscaldate_Edifici_Confinanti_Riscaldati(.Disposizione_2013) Then
                                        ' With a heated-zone layout, the whole recoverable amount
                                        ' goes to the single zone given by IDZR. With an Id of
                                        ' zero or less, no zone gets it.
                                        If .IDZR > 0 Then
                                            ZoneRiscaldate_Dict(.IDZR).outDIS_W_2013.Qlrh_W_d_ricircolo(m) += .OUT.Qlrh_d(m)

                                            txt_Tab.Append("Recupera la zona riscaldata: ")
                                            txt_Tab.AppendLine(ZoneRiscaldate_Dict(.IDZR).Descrizione)
                                        End If
                                    Else
                                        ' With an unheated-zone or greenhouse layout, the recovery
                                        ' is shared among the pipe's listed climatised zones. Any
                                        ' other layout gives recovery to no zone.
                                        If clTubazione.E_Disposizione_2013_Richiede_Zone_non_Riscaldate_Serre(.Disposizione_2013) Then

                                            ' The weighting total is the sum of Qhw_2013 over the
                                            ' zones listed on this pipe.
                                            Dim Qhw_sommatoria As Double = 0
                                            For Each ZR_ID As Integer In .listaID_ZoneClimatizzate_2013
                                                Qhw_sommatoria += ZoneRiscaldate_Dict(ZR_ID).outINV.Qhw_2013
                                            Next

                                            If Qhw_sommatoria > 0 Then

                                                For Each ZR_ID As Integer In .listaID_ZoneClimatizzate_2013
                                                    ' Each zone's share is proportional to its Qhw_2013,
                                                    ' as in the tabular path. For example, 10 split
                                                    ' between demands of 1 and 4 gives 2 and 8.
                                                    Dim Qlrh_W_d_ricircolo_ZR As Double = .OUT.Qlrh_d(m) * (ZoneRiscaldate_Dict(ZR_ID).outINV.Qhw_2013 / Qhw_sommatoria)

                                                    ' Shares of zero or less are not added.
                                                    If Qlrh_W_d_ricircolo_ZR > 0 Then
                                                        ZoneRiscaldate_Dict(ZR_ID).outDIS_W_2013.Qlrh_W_d_ricircolo(m) += Qlrh_W_d_ricircolo_ZR

                                                        txt_Tab.Append("Recupera la zona riscaldata: ")
                                                        txt_Tab.Append(ZoneRiscaldate_Dict(ZR_ID).Descrizione)

                                                        txt_Tab.Append(" di ")
                                                        txt_Tab.AppendLine(Qlrh_W_d_ricircolo_ZR)

                                                        txt_Tab.Append("Qlrh_W_d_ricircolo della ZR adesso ammonta a: ")
                                                        txt_Tab.AppendLine(ZoneRiscaldate_Dict(ZR_ID).outDIS_W_2013.Qlrh_W_d_ricircolo(m))

                                                        txt_Tab.AppendLine(String.Empty)

                                                    End If


                                                Next

                                            End If


                                        End If

                                    End If


                                Next

                                txt_Tab.AppendLine(String.Empty)

                            End With


                        Next

                        txt_Tab.AppendLine(String.Empty)

                    End If

                    'FINE
                    'PER COMPLETARE: SOMMO l'utenza + il ricircolo

                End If

                ' This runs for both paths. It adds the user and recirculation totals onto Ql_W_d.
                ' In the tabular path Ql_W_d was just assigned, and in the detailed path it keeps
                ' whatever value it already had.
                For m As Integer = 0 To 11
                    .outDIS.Ql_W_d(m) += (.outDIS.Ql_W_d_utenza(m) + .outDIS.Ql_W_d_ricircolo(m))
                Next

            End With

        Next

        ' Each buffer is written even when empty, so all four outputs exist after every run.
        Me.swrScriviTXT("W_Distribuzione_Tabellare_Perdite_e_Recuperi", txt_Tab.ToString)
        txt_Tab.Clear()
        txt_Tab = Nothing

        Me.swrScriviTXT("W_Distribuzione_Dettagliata_Utenza_Perdite_e_Recuperi", txt_Dett.ToString)
        txt_Dett.Clear()
        txt_Dett = Nothing

        Me.swrScriviTXT("W_Distribuzione_Dettagliata_Ricircolo_Perdite_e_Recuperi", txt_Rcr.ToString)
        txt_Rcr.Clear()
        txt_Rcr = Nothing

        Me.swrScriviTXT("W_Distribuzione_Dettagliata_Ricircolo_Ausiliari", txt_Aux.ToString)
        txt_Aux.Clear()
        txt_Aux = Nothing


    End Sub

#End Region

End Class
