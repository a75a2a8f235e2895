' Computes the monthly performance of a solar thermal system for hot water (W), space heating (H)
' or both, as part of the clSolare class. CalcolaTUTTO is the entry point. It sets the service
' flags, adds storage losses to the generator demand once, then runs CalcolaFCHART,
' AusiliariElettrici, PerditeDistribuzione_11328_11300, PerditeAccumulo and RecuperiPerdite in
' that order, and each step reads arrays that the previous one filled. CalcolaFCHART either
' evaluates the entered panel area or grows a trial area in 0.1 steps until the solar fraction
' targets are met. All results live in public 12-month arrays on the instance, which is why each
' step clears its own outputs before writing them.
Imports TERMOLOG.Strumenti
Imports Newtonsoft
Imports DevComponents.DotNetBar
Imports System.Math

Namespace Solare
    Partial Public Class clSolare
        Implements System.Xml.Serialization.IXmlSerializable


#Region "ATTENZIONE! LA STRINGA seguente deve essere identica in STAMPA SCHEDA SOLARE"
        ''' <summary>
        ''' Takes the second character of the number 1.1 converted to text with the current culture,
        ''' which is the decimal separator: a comma or a point.
        ''' </summary>
        Public pVirgola As String = Mid(1.1, 2, 1)
#End Region

        'Pulsante Calcola

        Dim p_pathSlrX As String = ""
        Dim p_Comune As String = ""
        Dim p_CombustibileACS As String = ""

        ''' <summary>
        ''' Holds the area found by the minimum-area search in CalcolaFCHART, before it is rounded
        ''' to a whole number of archive panels.
        ''' </summary>
        Private p_dblAreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO As Double = 0


        Private p_Ostacoli As New clOstacoli
        ''' <summary>
        ''' Arrays declared as New Double(11) have 12 elements, index 0 for January through index 11
        ''' for December.
        ''' </summary>
        Public p_Hdiffusa_kWh() As Double = New Double(11) {}
        Public p_Hdiretta_kWh() As Double = New Double(11) {}
        Public p_Hdiffusa_piu_diretta_kWh() As Double = New Double(11) {} 'DEVE ESSERE: diretta + diffusa
        Public p_Testerna() As Single = New Single(11) {}

        'PER STAMPA
        Public p_chkStampa_CopDatiGen As Boolean = False
        Public p_chkStampa_Clima As Boolean = False
        Public p_chkStampa_Ombre As Boolean = False
        Public p_chkStampa_Impianto As Boolean = False
        Public p_chkStampa_Fabbisogno As Boolean = False
        Public p_chkStampa_Calcoli As Boolean = False
        Public p_chkStampa_Riassunto As Boolean = False


        ''' <summary>
        ''' When True, warnings and errors are queued in gestioneProblematiche as clErrore items
        ''' instead of opening message boxes, so a run without a user interface is never stopped by
        ''' a dialog.
        ''' </summary>
        Public p_AvviatoDaEsterno As Boolean = False
        ''' <summary>
        ''' Guards AggiungoPerditeAccumuloAQgnOut. While it is True, CalcolaTUTTO adds the storage
        ''' losses to the generator output, and that method then sets it to False so that repeated
        ''' runs do not add the losses again.
        ''' </summary>
        Public p_firsttime As Boolean = True
        Public SArea As Single
        Public p_UNI_TS_11300_2012 As Boolean = True
        Public p_ZonaRiscaldataAccumulo_2012 As String = ""


        Public gestioneProblematiche As New clGestioneProblematicheCalcolo

        Public p_UNI As eUNI_UTILIZZATA = eUNI_UTILIZZATA._8477

        Public p_ACS_UNI_TS_11300_2008 As Boolean = False 'UNI TS 11300/2008 per stampa
        Public p_serie_NAppACS_2008 As String = ""
        Public p_serie_SupAppACS_2008 As String = ""

        Private p_boolApp35_2014 As Boolean = True
        Private p_boolApp35_50_2014 As Boolean = False
        Private p_boolApp50_200_2014 As Boolean = False
        Private p_boolApp200_2014 As Boolean = False
        Private p_MEMO_TipoAttivitaACS_2014 As String = ""


        Public p_tetaEr As Double = 40
        Public p_ValutaAutomaticamente_tetaO As Boolean = True
        Public p_tetaO As Double = 15
        Public p_EtaW_er As Double = 0.95
        Public p_TipologiaSistema As Integer = 1


        Public p_EtaW_d As Double = 0.926
        Public p_Depliant As String = ""
        Public p_Marca As String = ""
        Public p_Modello As String = ""
        Public p_Descrizione As String = ""

        Public p_TipoCollettore_PerStampa As String = ""
        Public p_Collettore_DaArchivio As Boolean = False
        Public p_Acc_CalcoloAutomatico_Vnom As Boolean = True
        ''' <summary>
        ''' Thirteen elements, indices 0 to 12; the constructor sets every one of them to 1.
        ''' </summary>
        Public p_Acc_CoeffX() As Double = New Double(12) {}
        Public p_Acc_checkRicavaKboll As Boolean = False

        Public p_Aus_RadioNaturale As Boolean = False 'Ventilazione naturale DISABILITATA cioè FORZATA
        ''' <summary>
        ''' Chooses the distribution loss share in PerditeDistribuzione_11328_11300: 2% of the solar
        ''' output when True and 5% when False. When p_Aus_RadioNaturale is True, AusiliariElettrici
        ''' leaves every auxiliary array at zero.
        ''' </summary>
        Public p_Aus_RadioPresente As Boolean = True  'Circolatore solare PRESENTE

        ''' <summary>
        ''' Recomputed from cmbACS_Riscaldamento at the start of each CalcolaTUTTO call; these flags
        ''' decide which service each step computes.
        ''' </summary>
        Public p_SiACS As Boolean = False
        Public p_SiRISC As Boolean = False
        Public p_SiACCUMULO As Boolean = False


        ''' <summary>
        ''' Heating days per month. A month with zero days gets no heating auxiliary energy and no
        ''' heating storage loss.
        ''' </summary>
        Public p_ggMeseRiscaldamento() As Short = New Short(11) {}
        ''' <summary>
        ''' Arrays declared with 12 have 13 elements, indices 0 to 12; the monthly loops here read
        ''' and write only 0 to 11.
        ''' </summary>
        Public p_EnergiaCaptata_TieneConto_Ostruzioni() As Single = New Single(12) {}
        Public p_EnergiaCaptata_NONTieneConto_Ostruzioni() As Single = New Single(12) {}
        Public p_EnergiaCaptataConvertita() As Single = New Single(12) {}
        Public p_QhW() As Single = New Single(12) {} 'FABBISOGNO -> ACS+Riscaldamento delle abitazioni
        Public p_FabbisognoACSEnergiaPrimaria() As Single = New Single(12) {}

        'FRAZIONE SOLARE
        Public p_f() As Single = New Single(12) {}


        Public um_a As String = ""
        Public um_Nu As String = ""

        'PERDITE DISTRIBUIZIONE
        Public p_Ql_w_er() As Single = New Single(11) {}

        'PERDITE STORAGE
        Public p_Q_w_er_in() As Single = New Single(11) {}
        Public p_Ql_w_d() As Single = New Single(11) {}

        'PERDITE TOTALI
        Public p_Q_gn_w_out() As Single = New Single(11) {}
        Public p_QH_gn_out() As Single = New Single(11) {}

        'PRODUZIONE ENERGIA SOLARE
        Public p_deltaTACS() As Single = New Single(11) {}
        Public p_deltaTRisc() As Single = New Single(11) {}
        Public p_PW() As Single = New Single(11) {} 'NtxA
        Public p_PH() As Single = New Single(11) {}

        Public p_f_aux() As Single = New Single(11) {}
        Public p_fstACS() As Single = New Single(11) {}
        Public p_fstRisc() As Single = New Single(11) {}

        ''' <summary>
        ''' Monthly F-Chart X and Y values for each service, range-checked in
        ''' ControlloSuiDatiCalcolati_MSGBOX.
        ''' </summary>
        Public p_XW() As Single = New Single(11) {}
        Public p_XH() As Single = New Single(11) {}
        Public p_YW() As Single = New Single(11) {}
        Public p_YH() As Single = New Single(11) {}

        Public p_FrazioneSolare_W() As Single = New Single(11) {}
        Public p_FrazioneSolare_H() As Single = New Single(11) {}
        Public p_Q_sol_out_W() As Single = New Single(11) {}
        Public p_Q_sol_out_H() As Single = New Single(11) {}
        Public p_Q_sol_out_WpiuH() As Single = New Single(11) {}

        '1) ENERGIA AUSILIARIO
        Public p_Taux_H() As Double = New Double(11) {}
        Public p_Taux_W() As Double = New Double(11) {}
        Public p_Q_sol_aux_H() As Double = New Double(11) {}
        Public p_Q_sol_aux_W() As Double = New Double(11) {}

        '4) PERDITE DISTRIBUZIONE SOLO BOLLER ACS RISC
        Public p_Ql_d_bu() As Double = New Double(11) {}

        '5) PERDITE ACCUMULO
        Public p_TetaAmensile() As Double = New Double(11) {}

        'STOCCAGGIO
        Public p_Q_sol_st_W() As Double = New Double(11) {}
        Public p_Q_sol_st_H() As Double = New Double(11) {}
        Public p_coeffProporzione_W() As Double = New Double(11) {}
        Public p_coeffProporzione_H() As Double = New Double(11) {}

        Public p_Q_sol_st_W_bu() As Double = New Double(11) {}
        Public p_Q_sol_st_H_bu() As Double = New Double(11) {}

        ''' <summary>
        ''' Read by PerditeAccumulo and AggiungoPerditeAccumuloAQgnOut as the per-service storage
        ''' totals.
        ''' </summary>
        Public p_Q_sol_st_W_TOT() As Double = New Double(11) {}
        Public p_Q_sol_st_H_TOT() As Double = New Double(11) {}
        Public p_Q_sol_st_HW_TOT() As Double = New Double(11) {}

        Public p_Q_sol_st_W_lrh_TOT() As Double = New Double(11) {}
        Public p_Q_sol_st_H_lrh_TOT() As Double = New Double(11) {}
        Public p_Q_sol_st_HW_lrh_TOT() As Double = New Double(11) {}

        Public p_Ql_d_bu_lrh() As Double = New Double(11) {}


        Public p_Q_sol_aux_WH() As Double = New Double(11) {}
        Public p_Q_sol_aux_lrh() As Double = New Double(11) {}


        ''' <summary>
        ''' Splits the storage heat loss of each month between the solar share and the backup share
        ''' of the generator output. With On Error Resume Next a failing statement is skipped, so an
        ''' error leaves the affected entry at the zero written by the Array.Clear calls.
        ''' </summary>
        Public Sub PerditeAccumulo()
            On Error Resume Next

            ''Dati in ingresso

            ''Valori calcolati

            Array.Clear(p_Q_sol_st_W, 0, 12)
            Array.Clear(p_Q_sol_st_H, 0, 12)
            Array.Clear(p_coeffProporzione_W, 0, 12)
            Array.Clear(p_coeffProporzione_H, 0, 12)
            Array.Clear(p_Q_sol_st_W_bu, 0, 12)
            Array.Clear(p_Q_sol_st_H_bu, 0, 12)
            Array.Clear(p_Q_sol_st_HW_TOT, 0, 12)

            If p_SiACCUMULO Then
                For i As Integer = 0 To 11
                    If p_SiACS Then
                        ' Solar share of the hot water generator output. A result of 0/0 gives NaN
                        ' and x/0 gives Infinity; both are reset to 0, so that month contributes
                        ' no solar storage loss.
                        p_coeffProporzione_W(i) = p_Q_sol_out_W(i) / p_Q_gn_w_out(i)
                        If Double.IsNaN(p_coeffProporzione_W(i)) Then p_coeffProporzione_W(i) = 0
                        If Double.IsInfinity(p_coeffProporzione_W(i)) Then p_coeffProporzione_W(i) = 0

                        ' Loss rate times the temperature gap, times the solar share, times the
                        ' seconds in the month, divided by 1,000,000. Days come from a fixed
                        ' non-leap year, so February always has 28. Example: Kboll 2, Tetas 60,
                        ' ambient 20, share 0.5 and 30 days give 2*40*0.5*30*86400/1e6 = 103.68.
                        p_Q_sol_st_W(i) = p_Acc_Kboll * (p_Acc_Tetas - p_TetaAmensile(i)) * p_coeffProporzione_W(i) * System.DateTime.DaysInMonth(2010, i + 1) * 86400 / 1000000

                        ' Configuration 1 also charges the remaining share, 1 minus the
                        ' coefficient, of the same loss to the backup part.
                        If p_Acc_cmbConfigurazioneImpianto = 1 Then
                            p_Q_sol_st_W_bu(i) = p_Acc_Kboll * (p_Acc_Tetas - p_TetaAmensile(i)) * (1 - p_coeffProporzione_W(i)) * System.DateTime.DaysInMonth(2010, i + 1) * 86400 / 1000000
                        End If
                    End If

                    If p_SiRISC Then
                        p_coeffProporzione_H(i) = p_Q_sol_out_H(i) / p_QH_gn_out(i)
                        If Double.IsNaN(p_coeffProporzione_H(i)) Then p_coeffProporzione_H(i) = 0
                        If Double.IsInfinity(p_coeffProporzione_H(i)) Then p_coeffProporzione_H(i) = 0

                        ' Heating uses heating days instead of calendar days, so months outside
                        ' the heating season stay at zero.
                        If p_ggMeseRiscaldamento(i) > 0 Then
                            p_Q_sol_st_H(i) = p_Acc_Kboll * (p_Acc_Tetas - p_TetaAmensile(i)) * p_coeffProporzione_H(i) * p_ggMeseRiscaldamento(i) * 86400 / 1000000
                            If p_Acc_cmbConfigurazioneImpianto = 1 Then
                                p_Q_sol_st_H_bu(i) = p_Acc_Kboll * (p_Acc_Tetas - p_TetaAmensile(i)) * (1 - p_coeffProporzione_H(i)) * p_ggMeseRiscaldamento(i) * 86400 / 1000000
                            End If
                        End If
                    End If


                    ' Adds the two per-service totals, which this method reads but does not write,
                    ' so they must already be filled when PerditeAccumulo runs.
                    p_Q_sol_st_HW_TOT(i) = p_Q_sol_st_W_TOT(i) + p_Q_sol_st_H_TOT(i)
                Next
            End If

        End Sub


        ''' <summary>
        ''' Sets the backup distribution loss for configuration 1 as a fixed share of the combined
        ''' solar output; any other configuration leaves all 12 months at zero. Example: a solar
        ''' output of 500 gives 10 with the circulator present and 25 without it.
        ''' </summary>
        Public Sub PerditeDistribuzione_11328_11300()
            On Error Resume Next

            'punto 11.1.3.6 UNI 11328-1-2009
            'PAGINA 47

            Array.Clear(p_Ql_d_bu, 0, 12)

            If p_Acc_cmbConfigurazioneImpianto = 1 Then
                For i As Integer = 0 To 11
                    If p_Aus_RadioPresente Then
                        p_Ql_d_bu(i) = 0.02 * p_Q_sol_out_WpiuH(i)
                    Else
                        p_Ql_d_bu(i) = 0.05 * p_Q_sol_out_WpiuH(i)
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Computes the monthly run time and electrical energy of the solar circuit auxiliaries. It
        ''' uses p_PW and p_PH from Iterazione and the captured energy, so it must run after
        ''' CalcolaFCHART.
        ''' </summary>
        Public Sub AusiliariElettrici()
            On Error Resume Next

            'Dati in ingresso
            Array.Clear(p_Taux_W, 0, 12)
            Array.Clear(p_Taux_H, 0, 12)
            Array.Clear(p_Q_sol_aux_W, 0, 12)
            Array.Clear(p_Q_sol_aux_H, 0, 12)
            Array.Clear(p_Q_sol_aux_WH, 0, 12)

            'Valori calcolati

            If Not p_Aus_RadioNaturale Then
                Dim t(11) As Double
                Dim ErgCapt_Wutile_Distribuita As Double = 0.0
                Dim hh As Double
                For i As Integer = 0 To 11
                    ' Hours in the month, taken from a fixed non-leap year.
                    hh = System.DateTime.DaysInMonth(2010, i + 1) * 24
                    ' t(i) is the average captured power of the month. Its sum over the year is
                    ' the denominator that spreads the yearly run time across the months.
                    t(i) = (p_EnergiaCaptata_TieneConto_Ostruzioni(i) / hh) '-> hh
                    ErgCapt_Wutile_Distribuita = ErgCapt_Wutile_Distribuita + t(i)
                    'p_EnergiaCaptata_TieneConto_Ostruzioni è sommata
                Next
                For i As Integer = 0 To 11
                    If p_SiACS Then
                        ' Parsed as (sum = 0) = False, so the division runs only when the sum is
                        ' non-zero.
                        If ErgCapt_Wutile_Distribuita = 0 = False Then
                            ' Each month gets a slice of 7200000 * PW in proportion to its t.
                            ' Example: with equal t in every month, each month gets 7200000 * PW /
                            ' 12 = 600000 * PW.
                            p_Taux_W(i) = (7200000.0F * p_PW(i) * t(i)) / ErgCapt_Wutile_Distribuita
                        End If
                    End If
                    If p_SiRISC And p_ggMeseRiscaldamento(i) > 0 Then
                        If ErgCapt_Wutile_Distribuita = 0 = False Then
                            ' Heating adds the factor days/365, so a month with 31 heating days
                            ' gets 31/365 of what the same t would give without the factor.
                            p_Taux_H(i) = (7200000.0F * p_PH(i) * t(i) * p_ggMeseRiscaldamento(i)) / (ErgCapt_Wutile_Distribuita * 365)
                        End If
                    End If

                    If p_SiACS Then
                        ' Auxiliary power times run time, divided by 1,000,000.
                        p_Q_sol_aux_W(i) = p_Aus_Waux_sol * p_Taux_W(i) / 1000000
                    End If
                    If p_SiRISC And p_ggMeseRiscaldamento(i) > 0 Then
                        p_Q_sol_aux_H(i) = p_Aus_Waux_sol * p_Taux_H(i) / 1000000
                    End If

                    p_Q_sol_aux_WH(i) = p_Q_sol_aux_W(i) + p_Q_sol_aux_H(i)
                Next
            End If

        End Sub




        'porta in tabella
        '1 A)


        Private Sub Iterazione(ByVal area As Double)

            ' Every F-Chart output array is cleared before the monthly pass, so values from a
            ' previous trial area cannot survive in entries that Calcolo_ProduzioneEnergiaSolare
            ' leaves unwritten.
            On Error Resume Next

            Array.Clear(p_deltaTACS, 0, 12)
            Array.Clear(p_deltaTRisc, 0, 12)
            Array.Clear(p_PW, 0, 12)
            Array.Clear(p_PH, 0, 12)
            Array.Clear(p_f_aux, 0, 12)
            Array.Clear(p_fstACS, 0, 12)
            Array.Clear(p_fstRisc, 0, 12)
            Array.Clear(p_XW, 0, 12)
            Array.Clear(p_XH, 0, 12)
            Array.Clear(p_YW, 0, 12)
            Array.Clear(p_YH, 0, 12)
            Array.Clear(p_FrazioneSolare_W, 0, 12)
            Array.Clear(p_FrazioneSolare_H, 0, 12)
            Array.Clear(p_Q_sol_out_W, 0, 12)
            Array.Clear(p_Q_sol_out_H, 0, 12)
            Array.Clear(p_Q_sol_out_WpiuH, 0, 12)
            ' Runs the monthly calculation with the same area for each of the 12 months.
            For i As Integer = 0 To 11
                'ANNO
                Calcolo_ProduzioneEnergiaSolare(area, i)
            Next

        End Sub


        ''' <summary>
        ''' Returns True when the heating solar fraction meets its target, which ends the area
        ''' search in CalcolaFCHART. In annual mode p_ftot_RISC is compared with the target
        ''' percentage divided by 100; for example, a target of 60 becomes 0.6.
        ''' </summary>
        Private Function ControlloSeDevoUscire_RISC() As Boolean

            On Error Resume Next
            Dim esce As Boolean = False 'torno indietro

            If boolFrazioneAnnua_RISC Then
                If p_ftot_RISC >= dblFrazioneF_RISC / 100 Then
                    esce = True 'esco
                End If
            Else

                Dim percentuali_F(11) As Single

                percentuali_F(0) = dblPercGennaio_RISC / 100
                percentuali_F(1) = dblPercFebbraio_RISC / 100
                percentuali_F(2) = dblPercMarzo_RISC / 100
                percentuali_F(3) = dblPercAprile_RISC / 100
                percentuali_F(4) = dblPercMaggio_RISC / 100
                percentuali_F(5) = dblPercGiugno_RISC / 100
                percentuali_F(6) = dblPercLuglio_RISC / 100
                percentuali_F(7) = dblPercAgosto_RISC / 100
                percentuali_F(8) = dblPercSettembre_RISC / 100
                percentuali_F(9) = dblPercOttobre_RISC / 100
                percentuali_F(10) = dblPercNovembre_RISC / 100
                percentuali_F(11) = dblPercDicembre_RISC / 100

                Dim escoFLAG As Boolean = True
                For i As Integer = 0 To 11
                    ' Months with a zero fraction are ignored. Every other month must reach its
                    ' own target, otherwise the result is False and the search continues.
                    If p_FrazioneSolare_H(i) > 0 Then
                        If p_FrazioneSolare_H(i) < percentuali_F(i) Then
                            escoFLAG = False
                        End If
                    End If
                Next
                esce = escoFLAG
            End If

            Return esce

        End Function

        ''' <summary>
        ''' Same test as ControlloSeDevoUscire_RISC, using the hot water fraction p_ftot_ACS, or the
        ''' monthly p_FrazioneSolare_W values, against the _ACS targets.
        ''' </summary>
        Private Function ControlloSeDevoUscire_ACS() As Boolean

            On Error Resume Next

            Dim esce As Boolean = False 'torno indietro
            If boolFrazioneAnnua_ACS Then
                If p_ftot_ACS >= dblFrazioneF_ACS / 100 Then
                    esce = True  'esco
                End If
            Else
                Dim percentuali_F(11) As Single
                percentuali_F(0) = dblPercGennaio_ACS / 100
                percentuali_F(1) = dblPercFebbraio_ACS / 100
                percentuali_F(2) = dblPercMarzo_ACS / 100
                percentuali_F(3) = dblPercAprile_ACS / 100
                percentuali_F(4) = dblPercMaggio_ACS / 100
                percentuali_F(5) = dblPercGiugno_ACS / 100
                percentuali_F(6) = dblPercLuglio_ACS / 100
                percentuali_F(7) = dblPercAgosto_ACS / 100
                percentuali_F(8) = dblPercSettembre_ACS / 100
                percentuali_F(9) = dblPercOttobre_ACS / 100
                percentuali_F(10) = dblPercNovembre_ACS / 100
                percentuali_F(11) = dblPercDicembre_ACS / 100

                Dim escoFLAG As Boolean = True
                For i As Integer = 0 To 11
                    If p_FrazioneSolare_W(i) > 0 Then   ''E' la frazione sulle mensilità dove viene utilizzato, sella frazione annua entro anche in mensilità senza fabbisogno
                        If p_FrazioneSolare_W(i) < percentuali_F(i) Then
                            escoFLAG = False
                        End If
                    End If
                Next
                esce = escoFLAG
            End If
            Return esce
        End Function

        ''' <summary>
        ''' Sets the nominal storage volume to 75 per unit of collector area, so an area of 4 gives
        ''' 300. This happens only when there is storage and automatic volume is enabled.
        ''' </summary>
        Public Sub Aggiorna_Vnom(ByVal area As Double)
            If p_SiACCUMULO = True Then
                If p_Acc_CalcoloAutomatico_Vnom = True Then
                    p_Acc_Vnom = 75 * area
                End If
                'Se il Check "CalcoloAutomatico_Vnom" è spuntato calcola, in caso contrario lo utente lo inserirà liberamente
            End If
        End Sub

        ''' <summary>
        ''' Checks each month's fst, X and Y values against the ranges named in the messages and
        ''' stops at the first value out of range; within a month, hot water is checked before
        ''' heating. The message goes either to gestioneProblematiche as a non-serious error or to a
        ''' message box, depending on p_AvviatoDaEsterno.
        ''' </summary>
        Public Function ControlloSuiDatiCalcolati_MSGBOX() As Boolean
            On Error Resume Next

            Dim MsgNotIsWhere As String = ""
            Dim ValoreNonAmmesso As Boolean = False
            For i As Integer = 0 To 11
                If p_SiACS Then
                    If p_fstACS(i) < 0.25 Or p_fstACS(i) > 2 Then
                        ValoreNonAmmesso = True : MsgNotIsWhere = "0.25<fst<2 per W" : Exit For
                    End If
                    If p_XW(i) < 0 Or p_XW(i) > 18 Then
                        ValoreNonAmmesso = True : MsgNotIsWhere = "0<X<18 per W" : Exit For
                    End If
                    If p_YW(i) < 0 Or p_YW(i) > 3 Then
                        ValoreNonAmmesso = True : MsgNotIsWhere = "0<Y<3 per W" : Exit For
                    End If
                End If
                If p_SiRISC Then
                    If p_fstRisc(i) < 0.25 Or p_fstRisc(i) > 2 Then
                        ValoreNonAmmesso = True : MsgNotIsWhere = "0.25<fst<2 per H" : Exit For
                    End If
                    If p_XH(i) < 0 Or p_XH(i) > 18 Then
                        ValoreNonAmmesso = True : MsgNotIsWhere = "0<X<18 per H" : Exit For
                    End If
                    If p_YH(i) < 0 Or p_YH(i) > 3 Then
                        ValoreNonAmmesso = True : MsgNotIsWhere = "0<Y<3 per H" : Exit For
                    End If
                End If
            Next

            If ValoreNonAmmesso = True Then
                If p_AvviatoDaEsterno Then
                    Dim e As New clErrore
                    e.Categoria = clErrore.E_CATEGORIA.ARCHIVI_SOLARE
                    e.Descrizione = My.Resources.Resources.Il_valore_di_uno_tra_i_paramet & MsgNotIsWhere & My.Resources.Resources._Il_metodo_F_CHART_potrebbe_no0
                    e.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.SUGG_SOLARE_10)
                    e.Grave = False
                    Me.gestioneProblematiche.Add(e)
                Else
                    MsgBox(My.Resources.Resources.Il_valore_di_uno_tra_i_paramet & MsgNotIsWhere & My.Resources.Resources._Il_metodo_F_CHART_potrebbe_no0 & vbCr & My.Resources.Resources.Per_scostamenti_minimi_i_risul, vbInformation, "Attenzione")

                End If

            End If


        End Function

        ''' <summary>
        ''' Adds the storage totals, divided by 3.6, to the monthly generator output of each active
        ''' service. That raised output is what the F-Chart pass and the solar shares in
        ''' PerditeAccumulo then use.
        ''' </summary>
        Private Sub AggiungoPerditeAccumuloAQgnOut()

            On Error Resume Next

            If p_SiACCUMULO Then
                For i As Integer = 0 To 11
                    If p_SiACS Then
                        p_Q_gn_w_out(i) = p_Q_gn_w_out(i) + (p_Q_sol_st_W_TOT(i) / 3.6)
                    End If
                    If p_SiRISC Then
                        p_QH_gn_out(i) = p_QH_gn_out(i) + (p_Q_sol_st_H_TOT(i) / 3.6)
                    End If
                Next
            End If

            ' This flag is cleared even when there is no storage, so CalcolaTUTTO skips this step
            ' on every later call.
            p_firsttime = False
        End Sub

        ''' <summary>
        ''' Each step below reads arrays that the previous one filled, so the order must be kept.
        ''' The optional progress item is advanced five times, once after each of the first five
        ''' stages.
        ''' </summary>
        Public Sub CalcolaTUTTO(Optional ByRef frm As DevComponents.DotNetBar.CircularProgressItem = Nothing)

            ' W or HW means hot water and H or HW means heating; storage is on by default in the
            ' hot water cases.
            p_SiACS = (cmbACS_Riscaldamento = E_SERVIZIO.W Or cmbACS_Riscaldamento = E_SERVIZIO.HW)
            p_SiRISC = (cmbACS_Riscaldamento = E_SERVIZIO.H Or cmbACS_Riscaldamento = E_SERVIZIO.HW)
            p_SiACCUMULO = (cmbACS_Riscaldamento = E_SERVIZIO.W Or cmbACS_Riscaldamento = E_SERVIZIO.HW)
            If cmbACS_Riscaldamento = E_SERVIZIO.H Then
                p_SiACCUMULO = (cmbTipoDiSistema = 0) 'Accumulo pari ad un sistema shared (zero) non shared set to one
            End If

            Dim ggg As clErrore

            ' A zero collector area is reported as a serious problem, but the calculation still
            ' goes on.
            If AreaTotaleCaptazione() = 0 Then
                If p_AvviatoDaEsterno Then
                    ggg = New clErrore
                    ggg.Categoria = clErrore.E_CATEGORIA.ARCHIVI_SOLARE
                    ggg.Descrizione = My.Resources.Resources.La_superficie_dei_pannelli_sol
                    ggg.Grave = True
                    Me.gestioneProblematiche.Add(ggg)
                Else
                    MsgBox(My.Resources.Resources.La_superficie_dei_pannelli_sol, vbInformation, "TERMOLOG")
                End If
            End If
            If Not frm Is Nothing Then
                frm.Value += 1 : frm.Refresh()
                frm.Refresh()
            End If

            ' Storage losses are computed before the F-Chart pass so that they can be added to the
            ' generator output it uses.
            PerditeTotaliAccumulo()

            If p_firsttime Then
                AggiungoPerditeAccumuloAQgnOut()
            End If

            If Not frm Is Nothing Then
                frm.Value += 1 : frm.Refresh()
                frm.Refresh()
            End If

            ' Produces the monthly fractions and solar outputs that the next three steps use.
            CalcolaFCHART()

            If Not frm Is Nothing Then
                frm.Value += 1 : frm.Refresh()
                frm.Refresh()
            End If

            AusiliariElettrici()
            If Not frm Is Nothing Then
                frm.Value += 1 : frm.Refresh()
                frm.Refresh()
            End If
            PerditeDistribuzione_11328_11300()
            If Not frm Is Nothing Then
                frm.Value += 1 : frm.Refresh()
                frm.Refresh()
            End If
            PerditeAccumulo()

            RecuperiPerdite()

        End Sub


        ''' <summary>
        ''' Computes the captured energy, then runs the monthly F-Chart either once for the entered
        ''' panel area or repeatedly for a growing trial area when the minimum necessary area is
        ''' requested.
        ''' </summary>
        Public Sub CalcolaFCHART()

            On Error Resume Next
            'ANNO
            CalcolaEnergiaCaptata()

            Dim dblarea As Double
            ' The search starts from an area of 1 and grows in steps of 0.1.
            If p_boolCalcolaAreaMinimaNecessaria Then
                dblarea = 1
            Else
                dblarea = 0
                For i As Integer = 0 To Pannelli.Count - 1
                    dblarea = dblarea + (Pannelli(i).Area * Pannelli(i).Numero)
                Next
                ' With no panel area there is nothing to compute, so the method ends before any
                ' check or storage volume update.
                If dblarea <= 0 Then Exit Sub
            End If
            Do
                Iterazione(dblarea)
                ' Annual fractions must be current before the exit checks when the targets are
                ' annual.
                If p_SiACS And boolFrazioneAnnua_ACS Then
                    CalcolaFAnno_ACS()
                End If
                If p_SiRISC And boolFrazioneAnnua_RISC Then
                    CalcolaFAnno_RISC()
                End If

                'exit do se non è settata calcola area minima nec
                If Not p_boolCalcolaAreaMinimaNecessaria Then Exit Do
                Dim ACSDaPrendere As Boolean
                Dim RISCaldDaPrendere As Boolean
                ' A service that is not active counts as already satisfied.
                If p_SiACS Then
                    ACSDaPrendere = ControlloSeDevoUscire_ACS()
                Else
                    ACSDaPrendere = True
                End If
                If p_SiRISC Then
                    RISCaldDaPrendere = ControlloSeDevoUscire_RISC()
                Else
                    RISCaldDaPrendere = True
                End If
                If ACSDaPrendere And RISCaldDaPrendere Then
                    Exit Do
                End If
                dblarea = dblarea + 0.1
                ' Caps the search: once the area passes 10000, the warning is raised and the last
                ' trial area is kept.
                If dblarea > 10000 Then
                    If p_AvviatoDaEsterno Then
                        Dim d As New clErrore
                        d.Categoria = clErrore.E_CATEGORIA.ARCHIVI_SOLARE
                        d.Descrizione = My.Resources.Resources.Attenzione_l_area_dei_pannelli
                        d.Grave = True
                        Me.gestioneProblematiche.Add(d)

                    Else
                        MsgBox(My.Resources.Resources.Attenzione_l_area_dei_pannelli0, vbInformation, My.Resources.Resources.ATTENZIONE0)
                    End If
                    Exit Do
                End If
            Loop

            If p_boolCalcolaAreaMinimaNecessaria Then
                If p_AreaSingoloPannello_DaARCHIVIO() = 0 = False Then
                    ' Converts the found area into a panel count. For example, an area of 4.3 with
                    ' panels of 2 gives 2.15 + 0.5 = 2.65 before it is assigned to numPannelli.
                    numPannelli = (dblarea / p_AreaSingoloPannello_DaARCHIVIO() + 0.5)
                    Pannelli(0).Numero = numPannelli
                    Me.p_dblAreaMinimaNecessariaCalcolata_Pannello_DaARCHIVIO = dblarea
                    p_dblAreaINPUT_o_MinimaNecessaria = p_AreaSingoloPannello_DaARCHIVIO
                    Pannelli(0).Area = p_AreaSingoloPannello_DaARCHIVIO
                    ' Recomputes with the real total area of that panel count, which differs from
                    ' the search area, so the stored results match the panels actually set.
                    Iterazione(AreaTotaleCaptazione)
                    If p_SiACS And boolFrazioneAnnua_ACS Then
                        CalcolaFAnno_ACS()
                    End If
                    If p_SiRISC And boolFrazioneAnnua_RISC Then
                        CalcolaFAnno_RISC()
                    End If
                    ControlloSuiDatiCalcolati_MSGBOX()
                    Aggiorna_Vnom(AreaTotaleCaptazione)
                Else
                    ' Without an archive panel area, the found area itself is kept as a single
                    ' panel entry.
                    p_dblAreaINPUT_o_MinimaNecessaria = dblarea
                    'In realta nella listview dei pannelli ho 2 righe e tre -aggiungi non va fatto!
                    numPannelli = 1
                    Pannelli(0).Numero = 1
                    ControlloSuiDatiCalcolati_MSGBOX()
                    Aggiorna_Vnom(dblarea)
                End If

            Else
                ControlloSuiDatiCalcolati_MSGBOX()
                Aggiorna_Vnom(dblarea)
            End If

        End Sub


        ''' <summary>
        ''' Computes the annual heating fraction as the monthly fractions weighted by the monthly
        ''' generator output. Example: 0.5 on 100 and 0.8 on 300 give (50 + 240) / 400 = 0.725. A
        ''' total output of zero gives 0.
        ''' </summary>
        Private Sub CalcolaFAnno_RISC()

            On Error Resume Next
            Dim e As Single
            Dim d As Single

            For i As Integer = 0 To 11
                e = e + (p_FrazioneSolare_H(i) * p_QH_gn_out(i))
                d = d + p_QH_gn_out(i)
            Next

            Dim frazioneANNUO As Single = 0
            If d = 0 = False Then frazioneANNUO = e / d
            p_ftot_RISC = frazioneANNUO


        End Sub

        ''' <summary>
        ''' Same weighting as CalcolaFAnno_RISC, applied to hot water.
        ''' </summary>
        Private Sub CalcolaFAnno_ACS()

            On Error Resume Next
            Dim e As Single
            Dim d As Single

            For i As Integer = 0 To 11
                e = e + (p_FrazioneSolare_W(i) * p_Q_gn_w_out(i))
                d = d + p_Q_gn_w_out(i)
            Next

            Dim frazioneANNUO As Single = 0
            If d = 0 = False Then frazioneANNUO = e / d

            p_ftot_ACS = frazioneANNUO

        End Sub


        ''' <summary>
        ''' Resets the descriptive and size fields, then loads the built-in default collector for
        ''' ids -1 to -4.
        ''' </summary>
        Public Sub CaricaDati_PannelloSolare_STANDARD(ByVal _IDCollettore As Integer, Optional ByVal skipseassegnati As Boolean = False)

            On Error Resume Next


            IdCollettore = _IDCollettore


            Depliant = "" 'SLRX
            Marca = "-"
            Modello = "-"
            Descrizione = "-" 'SLRX

            SupEst = 0
            SupAp = 0 'SLRX
            SupAss = 0 'SLRX

            TMax = 0 'SLRX
            TStagn = 0 'SLRX
            Ust = 0              'LRH' trasmittanza termica, utilizzando la formula di normalizzazione diventa citare??
            'NUsteor() E' la frazione di energia perduta dal pannello solare inferiormente grazie ad un isolante posto a termine dell'assorbitore. Sembra difficile da utilizzare perchè nel caso di assenza del valore sul DBF ... cosa succede?
            'KlambdaDivider() lambda isolante / s (spessore) isolante(m) per conducibilità termica (citare?)

            EtaLoop = 80 'SLRX


            Dim dblEta0 As Double
            Dim dbla1 As Double

            Dim dblIAM As Double

            Dim dbla2 As Double

            ' Each case sets efficiency, loss coefficients and IAM; a2 is written as a value
            ' divided by 100.
            Select Case IdCollettore

                Case -1 'pannello piano vetrato
                    NomeCollettore = "Collettore piano vetrato"
                    dblEta0 = 78
                    dbla1 = 3.5
                    dbla2 = 1.5 / 100
                    dblIAM = 0.94


                    TipoCollettore_PerStampa = "Collettore piano vetrato"
                    Collettore_DaArchivio = False

                Case -2 'pannello a tubi sottovuoto con assorbitore piano

                    NomeCollettore = "Collettore a tubi sottovuoto con assorbitore piano"
                    dblEta0 = 90
                    dbla1 = 1.8
                    dbla2 = 0.8 / 100
                    dblIAM = 0.97

                    TipoCollettore_PerStampa = "Collettore a tubi sottovuoto con assorbitore piano"
                    Collettore_DaArchivio = False


                Case -3 'PANNELLO_TUBO_SOTTO_VUOTO_CIRCOLARE x assorbitore circolare
                    NomeCollettore = "Collettore a tubi sottovuoto con assorbitore circolare"
                    dblEta0 = 90
                    dbla1 = 1.8
                    dbla2 = 0.8 / 100
                    dblIAM = 1

                    TipoCollettore_PerStampa = "Collettore a tubi sottovuoto con assorbitore circolare"
                    Collettore_DaArchivio = False

                Case -4

                    NomeCollettore = "Collettore piano non vetrato"
                    dblEta0 = 76
                    dbla1 = 15
                    dbla2 = 0 / 100
                    dblIAM = 1

                    TipoCollettore_PerStampa = "Collettore piano non vetrato"
                    Collettore_DaArchivio = False

            End Select

            ' With skipseassegnati True, a coefficient is overwritten only while it is still zero,
            ' so values already entered are kept. An id outside -1 to -4 matches no case and
            ' leaves the locals at zero.
            If skipseassegnati = False OrElse (skipseassegnati = True AndAlso Me.Eta0 = 0) Then Me.Eta0 = dblEta0
            If skipseassegnati = False OrElse (skipseassegnati = True AndAlso Me.a1 = 0) Then Me.a1 = dbla1
            If skipseassegnati = False OrElse (skipseassegnati = True AndAlso Me.a2 = 0) Then Me.a2 = dbla2
            If skipseassegnati = False OrElse (skipseassegnati = True AndAlso Me.IAM = 0) Then Me.IAM = dblIAM


        End Sub


        ''' <summary>
        ''' Sets defaults for a new calculation. The 2008 hot water flag is always the opposite of
        ''' the 2012 flag passed in.
        ''' </summary>
        Public Sub New(ByVal _p_pathSlrX As String, ByVal _p_nomeDBPerComune As String, ByVal folder As String, Optional ByVal _AvviatoDaEsterno As Boolean = False, Optional ByVal _UNI_TS_11300_2012 As Boolean = False, Optional ByVal UsaNuovidatiClima As Boolean = False, Optional firsttimecalcolo As Boolean = True)
            On Error Resume Next
            Utilizza_DatiClimatici_10349_2013 = True
            AzimutInclinazioneInputGrafico = True


            foldertemp = folder
            p_pathSlrX = _p_pathSlrX
            p_nomeDBPerComune = _p_nomeDBPerComune
            p_AvviatoDaEsterno = _AvviatoDaEsterno
            p_UNI_TS_11300_2012 = _UNI_TS_11300_2012
            Me.ACS_UNI_TS_11300_2008 = Not _UNI_TS_11300_2012
            ' Passing False for firsttimecalcolo skips the one-time addition of storage losses in
            ' CalcolaTUTTO.
            p_firsttime = firsttimecalcolo

            'PAGINA 1
            AnnoInstallazione = Now.Year

            Me.RendimentoProduzioneACS = 0.8

            Me.Comune = "Milano" 'TRASPEZE STARTANDO TERMOLOG DA' ERRORE INIZIALMENTE comune_progetto SENZA DB

            For i As Integer = 0 To 12  'SENZA DB IN TRASPEZE PER p_Acc_CoeffX(i) = 0 NON PUOI DIVIDERE
                p_Acc_CoeffX(i) = 1
            Next i

            p_Acc_cmbUbicazioneAccumulo = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
            'E_UBICAZIONE.Ambiente_Climatizzato CON Zona Non Riscaldata>7 GRADI NON SOLO CMQ SE ACCESA!!!!!!!!E 

            p_Acc_Tetaa = Me.TemperaturaInternaRispettoAllaClassificazione(Me.Classificazione)

        End Sub
        ''' <summary>
        ''' Returns Nothing, as the IXmlSerializable.GetSchema contract expects.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function


    End Class
End Namespace
