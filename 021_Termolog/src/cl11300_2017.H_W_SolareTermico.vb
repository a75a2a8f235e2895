' Computes, for the reference building of the certification project, the monthly distribution
' input energy Qd_in of every heating or cooling plant system. It also adds air-handling-unit
' loads to the seasonal load of cooling central plants and runs the solar thermal collector
' calculations for collectors serving heating. Each step can write a trace text file through the
' shared swrScrivi writer when AbilitaTXT is set, opening and closing it within the step. When
' MostraStato is set, each step advances the shared progress bar and status label. The
' air-handling step adds the Qd_in of the unit's own cooling system, so it depends on that value
' having been computed before it runs.
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.TreeGX
Imports RensaTra
Imports Microsoft.VisualBasic.FileIO
Imports Syncfusion.Data.Extensions
Imports Syncfusion.DataSource.Extensions
Imports Syncfusion.Diagram
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms

Partial Public Class cl11300_2017
    Inherits cl11300


#Region "STAMPA TXT"
    ''' <summary>
    ''' For the chosen service (H or C) it first picks the zones to count. It then decides whether
    ''' one common EtaU applies and walks the plant systems of that service. For each system with
    ''' active branches in at least one of those zones, it sums the zones' monthly Q' and writes
    ''' Qd_in = Q' / EtaU / proportioning factor of the system's central plant.
    ''' </summary>
    Private Sub Epix5_H_o_C_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, Optional nomeUI_Termoautonoma As String = "", Optional GUID_UI As String = "")
        ' Errors are skipped statement by statement, so a failed statement, such as a missing
        ' proportioning-factor key, leaves its target unchanged and the loops go on.
        On Error Resume Next

        If AbilitaTXT Then

            Dim nome_txt = ""
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    ' A non-empty unit name is appended after an underscore, so a unit "A1" gives
                    ' the base name "H_Distribuzione_A1".
                    nome_txt = CreaNomeTxt_2013("H_Distribuzione" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), False)
                Case clDati.E_SINGOLO_SERVIZIO.C
                    nome_txt = CreaNomeTxt_2013("C_Distribuzione" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), False)
            End Select
            ' Passing False overwrites any earlier trace file of the same name; the writer is the
            ' shared swrScrivi field and is closed at the end of this method.
            swrScrivi = New StreamWriter(nome_txt & ".txt", False)

        End If

        ' GUID_UI is used as the zone filter only when a unit name is given; otherwise an empty
        ' GUID is passed.
        Dim lista_zone = Epix5_RestituisciZone_PerCertificazione_perServizio(IIf(nomeUI_Termoautonoma <> "", GUID_UI, ""), singoloServizio)
        'Qui controllo se tutte le zone hanno Etau uguale per il servizio. 
        'In tal caso considero le prestazioni emissive come nell'anno "MISTO"
        Dim boolEtaU_INDEPENDENTE As Boolean = False
        ' When this check holds, every system below gets the "Misto" EtaU regardless of its own
        ' type, and the per-type selection is bypassed.
        If clFunzioni_11300.Legge90_TipologiaMISTA_SI_per_Etau_EDIFICIO_RIFERIMENTO(Edificio, lista_zone, Epix5_STATO_SI_perServizio(singoloServizio), singoloServizio) Then
            boolEtaU_INDEPENDENTE = True
            If AbilitaTXT Then swrScrivi.WriteLine("N.B. Almeno un SI MISTO => EtaU uguale per tutti i Sistemi impiantistici coinvolti.")
            If AbilitaTXT Then swrScrivi.WriteLine("")
        End If

        Dim centrale_termica As TERMOLOG.Archivi.cl_CentraleTermica = Nothing

        Select Case singoloServizio

            Case clDati.E_SINGOLO_SERVIZIO.H

                ' Read only in the Misto branch, after the search below has set it to the first
                ' zone in which the current system has active branches.
                Dim zona As Archivi.Edificio.clZonaRiscaldata_11300 = Nothing

                ' Systems with no active heating branch in any listed zone are skipped entirely
                ' and get no Qd_in from this method.
                For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H

                    Dim trovato_zr_coinvolta = False
                    For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In lista_zone
                        If z.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SI.GUID, StatoIMPIANTO_H).Count > 0 Then
                            trovato_zr_coinvolta = True
                            zona = z
                            Exit For
                        End If
                    Next

                    If trovato_zr_coinvolta = True Then

                        If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SI.Nome & " - Tipologia: " & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia))
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                        Dim eta_u As Double = 0.0#

                        If boolEtaU_INDEPENDENTE Then
                            'tutti i SI hanno lo stesso EtaU
                            eta_u = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Misto, singoloServizio)
                        Else

                            'EtaU dipende dalla tipologia di SI ("misto" escluso)
                            Select Case SI.Tipologia

                                Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                    eta_u = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Idronico, singoloServizio)

                                Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                    eta_u = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Aeraulico, singoloServizio)

                                Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto
                                    'prendo la prima ZR coinvolta con questo SI
                                    Dim r = zona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SI.GUID, StatoIMPIANTO_H)(0)

                                    ' Both helpers are called for this branch before its Eta_rg
                                    ' and Eta_e are read below, and the text they return goes to
                                    ' the trace writer.
                                    swrScrivi.WriteLine(Epix5_H_function_EtaE_Ramificazione(r))
                                    swrScrivi.WriteLine(Epix5_H_function_EtaRg_Ramificazione(zona, r))

                                    ' With twelve monthly regulation efficiencies, the branch's
                                    ' Eta_rg is overwritten with the largest positive monthly
                                    ' value, or 1 if none is positive. For example, monthly values
                                    ' 0, 0.93 and 0.95 with the rest 0 give 0.95.
                                    If r.outREG.boolEtaRg12Valori Then
                                        Dim etarg_max As Double = 0.0#
                                        For month As Integer = 0 To 11
                                            If etarg_max < r.outREG.Eta_rg_mensile(month) And r.outREG.Eta_rg_mensile(month) > 0.0F Then
                                                etarg_max = r.outREG.Eta_rg_mensile(month)
                                            End If
                                        Next

                                        r.Eta_rg = etarg_max
                                        If r.Eta_rg = 0.0F Then r.Eta_rg = 1.0F
                                    End If

                                    ' For example, Eta_rg 0.95 and Eta_e 0.9 give EtaU 0.855.
                                    eta_u = r.Eta_rg * r.outEMI.Eta_e
                                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. EtaU = Eta_rg [" & r.Eta_rg & "] * Eta_e [" & r.outEMI.Eta_e & "] della prima ZR coinvolta con questo SI: " & zona.Descrizione)
                                    r = Nothing

                            End Select

                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine("EtaU: " & eta_u)
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                        ' Twelve slots, indexed 0 to 11 for January to December, all starting at
                        ' zero.
                        Dim vettore_qprimo_distribuzione(11) As Double
                        'Sommo le ZR
                        For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In lista_zone

                            ' Zones with no output record for this system add nothing. Only heated
                            ' months are summed, so the other months stay at zero.
                            Dim OUTPUT_ZR_PER_SINGOLO_SI_H_C_2013 = z.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(SI.GUID)
                            If OUTPUT_ZR_PER_SINGOLO_SI_H_C_2013 IsNot Nothing Then
                                For month As Short = 0 To 11

                                    If progettoCorrente.MeseRiscaldato(month) Then

                                        vettore_qprimo_distribuzione(month) += OUTPUT_ZR_PER_SINGOLO_SI_H_C_2013.Qprimo(month)

                                    End If
                                Next
                            End If
                        Next

                        ' The central plant serving this system supplies the GUID that keys
                        ' FattoriDiProporzionamento.
                        centrale_termica = CentraliTermiche.Find_By_GUID_SI_H(SI.GUID, "")
                        For month As Short = 0 To 11

                            If progettoCorrente.MeseRiscaldato(month) Then

                                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(month + 1, False))
                                If AbilitaTXT Then swrScrivi.WriteLine("Q'H: " & vettore_qprimo_distribuzione(month))

                                Select Case SI.Tipologia
                                    Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                        ' For example, Q' 1000, EtaU 0.9 and factor 0.5 give 1000
                                        ' / 0.9 / 0.5 ≈ 2222.2. If no central plant was found,
                                        ' reading its GUID raises an error that is skipped, so
                                        ' that month's Qd_in is left as it was. A zero EtaU
                                        ' divides as Double and yields infinity rather than an
                                        ' error.
                                        SI.outDISIdro.Qd_in(month) = vettore_qprimo_distribuzione(month) / eta_u / FattoriDiProporzionamento.Item(centrale_termica.GUID)
                                    Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                        SI.outDISAria.Qd_in(month) = vettore_qprimo_distribuzione(month) / eta_u / FattoriDiProporzionamento.Item(centrale_termica.GUID)
                                    Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto
                                        SI.outDISDir.Qd_in(month) = vettore_qprimo_distribuzione(month) / eta_u / FattoriDiProporzionamento.Item(centrale_termica.GUID)
                                End Select

                                ' Reads back the system's combined Qd_in for the trace after the
                                ' type-specific output was set.
                                If AbilitaTXT Then swrScrivi.WriteLine("Qd_in: " & SI.out_Qd_in(month))
                                If AbilitaTXT Then swrScrivi.WriteLine("")

                            End If
                        Next

                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If
                Next

            ' Mirrors the heating branch with the cooling collections and MeseRaffrescato. For
            ' mixed systems it uses the branch's Eta_rg directly, without the twelve-month
            ' maximum, and it only writes Qd_in when a central plant is found.
            Case clDati.E_SINGOLO_SERVIZIO.C

                Dim zona As Archivi.Edificio.clZonaRiscaldata_11300 = Nothing

                For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C

                    Dim trovato_zr_coinvolta = False
                    For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In lista_zone
                        If z.Get_Ramificazioni_C_Attive_Di_Un_SI_C(SI.GUID, StatoIMPIANTO_C).Count > 0 Then
                            trovato_zr_coinvolta = True
                            zona = z
                            Exit For
                        End If
                    Next

                    If trovato_zr_coinvolta = True Then

                        If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SI.Nome & " - Tipologia: " & TERMOLOG.Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(SI.Tipologia))
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                        Dim eta_u As Double = 0.0#

                        If boolEtaU_INDEPENDENTE Then
                            'tutti i SI hanno lo stesso EtaU
                            eta_u = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Misto, singoloServizio)
                        Else

                            'EtaU dipende dalla tipologia di SI ("misto" escluso)
                            Select Case SI.Tipologia

                                Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                    eta_u = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Idronico, singoloServizio)

                                Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                    eta_u = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_u(clFunzioni_11300.E_EDIFICIO_RIFERIMENTO_Tipologia_SI_per_Etau.Aeraulico, singoloServizio)

                                Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto
                                    'prendo la prima ZR coinvolta con questo SI
                                    Dim r = zona.Get_Ramificazioni_C_Attive_Di_Un_SI_C(SI.GUID, StatoIMPIANTO_C)(0)
                                    ' For example, Eta_rg 0.97 and Eta_e 0.95 give EtaU 0.9215.
                                    eta_u = r.Eta_rg * r.Eta_e
                                    If AbilitaTXT Then swrScrivi.WriteLine("N.B. EtaU = Eta_rg [" & r.Eta_rg & "] * Eta_e [" & r.Eta_e & "] della prima ZR coinvolta con questo SI: " & zona.Descrizione)
                                    r = Nothing

                            End Select

                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine("EtaU: " & eta_u)

                        Dim vettore_qprimo_distribuzione(11) As Double
                        'Sommo le ZR
                        For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In lista_zone

                            Dim OUTPUT_ZR_PER_SINGOLO_SI_H_C_2013 = z.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(SI.GUID)
                            If OUTPUT_ZR_PER_SINGOLO_SI_H_C_2013 IsNot Nothing Then
                                For month As Short = 0 To 11

                                    If progettoCorrente.MeseRaffrescato(month) Then

                                        vettore_qprimo_distribuzione(month) += OUTPUT_ZR_PER_SINGOLO_SI_H_C_2013.Qprimo(month)

                                    End If
                                Next
                            End If
                        Next

                        centrale_termica = CentraliTermiche.Find_By_GUID_SI_C(SI.GUID, "")

                        ' When no central plant serves this cooling system, no month of its Qd_in
                        ' is written here.
                        If centrale_termica IsNot Nothing Then
                            For month As Short = 0 To 11

                                If progettoCorrente.MeseRaffrescato(month) Then

                                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(month + 1, False))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Q'C: " & vettore_qprimo_distribuzione(month))

                                    Select Case SI.Tipologia
                                        Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                            SI.outDISIdro.Qd_in(month) = vettore_qprimo_distribuzione(month) / eta_u / FattoriDiProporzionamento.Item(centrale_termica.GUID)
                                        Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                            SI.outDISAria.Qd_in(month) = vettore_qprimo_distribuzione(month) / eta_u / FattoriDiProporzionamento.Item(centrale_termica.GUID)
                                        Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto
                                            SI.outDISDir.Qd_in(month) = vettore_qprimo_distribuzione(month) / eta_u / FattoriDiProporzionamento.Item(centrale_termica.GUID)
                                    End Select

                                    If AbilitaTXT Then swrScrivi.WriteLine("Qd_in: " & SI.out_Qd_in(month))
                                    If AbilitaTXT Then swrScrivi.WriteLine("")

                                End If
                            Next

                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End If
                Next


        End Select

        ' Closes the writer opened at the top, so the next step can reopen swrScrivi for its own
        ' file.
        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            ' Advances the bar by one step per calculation step, never past its maximum. The
            ' parent is refreshed only for bar types other than ToolStripProgressBar and
            ' ProgressBarX.
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then progressBar.Parent.Refresh()

            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_distribuzione_edificio
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' For each central plant that serves cooling and has an air-handling unit, adds the unit's
    ''' monthly Qv to the seasonal Qs_in of the plant's cooling system. When the unit belongs to a
    ''' different cooling system, that system's Qd_in is added as well. Values are added in place,
    ''' so running this again without recomputing Qs_in counts the load twice.
    ''' </summary>
    Private Sub Epix5_C_CentraliTermiche_CaricoAggiuntivo_daUta()
        On Error Resume Next

        If AbilitaTXT Then
            Dim nome_txt = CreaNomeTxt_2013("C_CentraliTermiche_CaricoAggiuntivo_daUta", False)
            swrScrivi = New StreamWriter(nome_txt & ".txt", False)
        End If
        For Each ct As Archivi.cl_CentraleTermica In CentraliTermiche
            ' Only plants flagged both as serving cooling and as having an air-handling unit are
            ' processed.
            If ct.Serve_C And ct.boolUTA = True Then 'cerco centrali termiche che hanno UTA
                Dim uta As Archivi.cl_UTA = Edificio.Get_UTA_di_CentraleTermica(ct.GUID)
                If AbilitaTXT Then swrScrivi.WriteLine("Centrale termica: " & ct.Nome & " - Servizio: " & ct.Servizio_Stringa & " - UTA: " & uta.Nome)
                Dim siC_CT As Archivi.cl_SistemaImpiantistico_C = SistemiImpiantistici_C.Find(ct.GUID_SI_C)
                Dim siC_UTA As Archivi.cl_SistemaImpiantistico_C = SistemiImpiantistici_C.Find(uta.GUID_SI_C)
                ' Same system for plant and unit: only the unit's Qv is added, so for example
                ' Qs_in 2000 plus Qv 500 gives 2500.
                If ct.GUID_SI_C = uta.GUID_SI_C Then
                    If AbilitaTXT Then swrScrivi.WriteLine("Il sistema impiantistico C della UTA è lo stesso della centrale")
                    For month As Integer = 0 To 11
                        If progettoCorrente.MeseRaffrescato(month) Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(month + 1, False))
                            'sommo Qs della UTA al carico Qs di CT stagionale:
                            siC_CT.out_Qs_in(month) += uta.OUT_C.Qv(month) 'attenzione! non presente in 13/2017 ====== non ho chiaro perchè questo controllo non sta anche in 13/2017 ====== pagina 897 EPIX revisione 10 ##########################
                            If AbilitaTXT Then swrScrivi.WriteLine("UTA Qv: " & uta.OUT_C.Qv(month))
                            If AbilitaTXT Then swrScrivi.WriteLine("SI C Qs,in: " & siC_CT.out_Qs_in(month))
                            If AbilitaTXT Then swrScrivi.WriteLine("")
                        End If
                    Next
                Else
                    If AbilitaTXT Then swrScrivi.WriteLine("Il sistema impiantistico C della UTA è DIVERSO da quello della centrale")
                    If AbilitaTXT Then swrScrivi.WriteLine("SI C della CT: " & siC_CT.Nome)
                    If AbilitaTXT Then swrScrivi.WriteLine("SI C della UTA: " & siC_UTA.Nome)
                    For month As Integer = 0 To 11
                        If progettoCorrente.MeseRaffrescato(month) Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Mese:" & MonthName(month + 1, False))
                            'sommo Qs della UTA al carico Qs di CT stagionale:
                            siC_CT.out_Qs_in(month) += uta.OUT_C.Qv(month) + siC_UTA.out_Qd_in(month)
                            If AbilitaTXT Then swrScrivi.WriteLine("UTA Qv: " & uta.OUT_C.Qv(month))
                            If AbilitaTXT Then swrScrivi.WriteLine("SI C UTA Qd,in: " & siC_UTA.out_Qd_in(month))
                            If AbilitaTXT Then swrScrivi.WriteLine("SI C CT Qs,in: " & siC_CT.out_Qs_in(month))
                            If AbilitaTXT Then swrScrivi.WriteLine("")
                        End If
                    Next
                End If
                If AbilitaTXT Then swrScrivi.WriteLine("")
                uta = Nothing
            End If
        Next

        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is ProgressBarX) Then progressBar.Parent.Refresh()

            ' Sets the status text for the step just finished, only when a label is attached.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_carico_aggiuntivo_da_U
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

    End Sub

#End Region

#Region "Solare termico "

    ''' <summary>
    ''' Runs the solar thermal calculation for each collector serving heating, in the order of the
    ''' SolariTermici collection. Esci is reset to False on entry and set True when the run was
    ''' started from the solar thermal module and the current collector is the one with
    ''' GUID_SolareTermico_2013. The loop still finishes the remaining collectors and never resets
    ''' Esci inside the loop, so the caller sees True after the whole loop.
    ''' </summary>
    Private Sub Epix5_H_HW_SolareTermico(ByRef Esci As Boolean)

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_mod)

        Esci = False
        ' Collectors without boolServoH are filtered out and are never computed here.
        For Each sa As Archivi.cl_SolareTermico In SolariTermici.Where(Function(x) x.boolServoH)
            Epix5_PannelloSolareTermico(sa)

            If ChiamatoDaSolareTermico Then
                If GUID_SolareTermico_2013 = sa.GUID Then
                    Esci = True
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reference-building counterpart of the solar thermal step: it runs the reference-building
    ''' calculation for each collector serving heating and reports no exit flag to the caller.
    ''' </summary>
    Private Sub Epix5_H_HW_SolareTermico_EDIFICIO_RIFERIMENTO_PROGETTO()
        On Error Resume Next

        'UNI TS 11300-5:2016 (E.5.4.2 con riferimento al good practice method - solo per il mese di novembre attraverso il metodo di calcolo della RILEVAZIONE DEI PARAMETRI - io ho allargato questa valutazione per tutto il periodo di esercizio)

        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_mod)

        ' The collector filter matches the one in Epix5_H_HW_SolareTermico, so both variants
        ' compute the same set of collectors.
        For Each sa As Archivi.cl_SolareTermico In SolariTermici.Where(Function(x) x.boolServoH)
            Epix5_PannelloSolareTermico_EDIFICIO_RIFERIMENTO_PROGETTO(sa)
        Next
    End Sub

#End Region
End Class
