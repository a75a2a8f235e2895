' Builds the building's cooling certification totals from per-service calculation results. A
' dispatcher runs the per-service net primary-energy step either once on the building-level
' calculation unit or once per property unit, depending on whether that service is centralized.
' Two certification routines then fill Edificio.out_Certificazione_2013. One covers centralized
' heating with cooling per unit and sums every unit's cooling results. The other covers heating
' and cooling both centralized and reads the building's own cooling unit. Both add the building's
' T, V and L values, can write a trace text file through the shared swrScrivi writer, and
' afterwards advance the shared progress bar and status label.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports TERMOLOG.Moduli
Imports Syncfusion.Grid.Windows
Imports DevComponents.DotNetBar2
Imports TERMOLOG.Archivi.ClGenerale

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' The centralization flag picks the target for each service. When it is set there is one call
    ''' on the building's out_UnitaCalcolo*_2013 with an empty name; otherwise there is one call per
    ''' property unit, passing that unit's Nome. H, L, T and V all follow
    ''' CENTRALIZZATO_Riscaldamento, W follows CENTRALIZZATO_ACS and C follows
    ''' CENTRALIZZATO_Raffrescamento.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG(ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' With On Error Resume Next a failing call is skipped and execution continues, so an error
        ' in one unit does not stop the remaining units or the progress update at the end.
        On Error Resume Next

        Select Case singoloServizio
            Case Is = clDati.E_SINGOLO_SERVIZIO.H
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, "")
                Else
                    'Conto ogni singola Unità immobiliare
                    For Each ui In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(ui.out_UnitaCalcoloH_2013, clDati.E_SINGOLO_SERVIZIO.H, ui.Nome)
                    Next
                End If
                '--------------------------------------
            Case Is = clDati.E_SINGOLO_SERVIZIO.W
                If Edificio.CENTRALIZZATO_ACS = True Then
                    Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, "")
                Else
                    For Each ui In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(ui.out_UnitaCalcoloW_2013, clDati.E_SINGOLO_SERVIZIO.W, ui.Nome)
                    Next
                End If
                '--------------------------------------
            Case Is = clDati.E_SINGOLO_SERVIZIO.C
                If Edificio.CENTRALIZZATO_Raffrescamento = True Then
                    Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, "")
                Else
                    For Each ui In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(ui.out_UnitaCalcoloC_2013, clDati.E_SINGOLO_SERVIZIO.C, ui.Nome)
                    Next
                End If
                '--------------------------------------
            Case Is = clDati.E_SINGOLO_SERVIZIO.L
                ' L has no flag of its own and uses the heating flag, so it switches between
                ' building-level and per-unit processing together with H, T and V.
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L, "")
                Else
                    For Each ui In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(ui.out_UnitaCalcoloL_2013, clDati.E_SINGOLO_SERVIZIO.L, ui.Nome)
                    Next
                End If
                '--------------------------------------
            Case Is = clDati.E_SINGOLO_SERVIZIO.T
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T, "")
                Else
                    For Each ui In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(ui.out_UnitaCalcoloT_2013, clDati.E_SINGOLO_SERVIZIO.T, ui.Nome)
                    Next
                End If
            Case Is = clDati.E_SINGOLO_SERVIZIO.V
                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(Edificio.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V, "")
                Else
                    For Each ui In Edificio.UnitàImmobiliari
                        Epix5_UnitaDiCalcolo_Qel_Qp_Al_Netto_CG_SingoloServizio(ui.out_UnitaCalcoloV_2013, clDati.E_SINGOLO_SERVIZIO.V, ui.Nome)
                    Next
                End If
                '--------------------------------------
        End Select
        'InizioModificaPerBarraDiStato
        If MostraStato = True Then
            ' The guard keeps value from passing maximum: with maximum 10 and value already 10 the
            ' bar stays at 10 instead of being pushed out of range.
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            ' Refresh is called on the bar only when it is not a ToolStripProgressBar. Its parent
            ' is repainted only when the bar is neither a ToolStripProgressBar nor a ProgressBarX.
            If Not TypeOf progressBar Is ToolStripProgressBar Then
                progressBar.refresh
            End If
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            If lblStato IsNot Nothing Then
                lblStato.Text = My.Resources.Resources.Calcolo_energia_primaria_al_ne
            End If
            If lblStato IsNot Nothing Then
                lblStato.Refresh()
            End If
        End If
        'FineModificaPerBarraDiStato
    End Sub

    ''' <summary>
    ''' Handles centralized heating with cooling per unit. It opens the trace file, hands the
    ''' building's L/T/V units to the only unit when there is exactly one, and adds the building's
    ''' T, V and L values with weight 1. It then takes the non-summed cooling values from the first
    ''' unit, accumulates each unit's cooling CO2 and summed values, and finally sums monthly
    ''' primary energy over the cooled months.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoD_H_CEN_C_AUT()
        On Error Resume Next
        Dim stringaNomeFile As String

        If AbilitaTXT = True Then
            'T9_Modifica_20160224
            'Cambio nel nome del file da salvare per quadri EPIX
            stringaNomeFile = CreaNomeTxt_2013("Certificazione_CasoD_H_CEN_C_AUT", False)
            'Fine T9_Modifica_20160224

            swrScrivi = New System.IO.StreamWriter(stringaNomeFile & ".txt", False)
        End If

        ' With exactly one unit, that unit receives the building's L, T and V calculation units,
        ' so per-unit reads of those services match the building. With several units their own L,
        ' T and V units are left untouched.
        If Edificio.UnitàImmobiliari.Count = 1 Then
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("H centralizzato con una sola Unità immobiliare")
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("")
            End If
            With Edificio.UnitàImmobiliari(0)
                .out_UnitaCalcoloL_2013 = Edificio.out_UnitaCalcoloL_2013
                .out_UnitaCalcoloT_2013 = Edificio.out_UnitaCalcoloT_2013
                .out_UnitaCalcoloV_2013 = Edificio.out_UnitaCalcoloV_2013
            End With
        End If

        'Determino le emissioni dei servizi Trasporto e Illum.
        Epix5_Certificazione_per_Compatibilita_2008_T_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloT_2013, 1)
        ' Like the T call just above, the V and L values come from the building-level units with
        ' weight 1, even though cooling is handled per unit.
        Epix5_Certificazione_per_Compatibilita_2008_V_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloV_2013, 1)
        Epix5_Certificazione_per_Compatibilita_2008_L_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloL_2013, 1)

        ' The non-summed cooling values come from unit 0 only. With an empty unit list the
        ' indexing raises an error that On Error Resume Next skips, so this call is not made.
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaNonSommare(Edificio.out_Certificazione_2013, Edificio.UnitàImmobiliari(0).out_UnitaCalcoloC_2013, swrScrivi)

        ' Each unit adds its generator CO2 and FEM × Qel_Primario_Stagionale_nren / 3.6 to the
        ' electric CO2. For example, FEM 0.5 and Qel 72 add 0.5 × 20 = 10. The totals use +=, so
        ' they build on whatever the fields held on entry.
        For Each mcU In Edificio.UnitàImmobiliari
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Unità immobiliare: " & mcU.Nome & " - CO2_Generatori C: " & mcU.out_UnitaCalcoloC_2013.CO2_Generatori & " - Qel_Primario_Stagionale_nren: " & mcU.out_UnitaCalcoloC_2013.Qel_Primario_Stagionale_nren)
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("")
            End If
            With Edificio.out_Certificazione_2013
                .CO2_Generatori_C_2014 += mcU.out_UnitaCalcoloC_2013.CO2_Generatori
            End With
            With Edificio.out_Certificazione_2013
                .CO2_EnergiaElettrica_C_2014 += Recupera_FEM_Combustibile_EnergiaElettrica() * (mcU.out_UnitaCalcoloC_2013.Qel_Primario_Stagionale_nren / 3.6)
            End With
            Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare(Edificio.out_Certificazione_2013, mcU.out_UnitaCalcoloC_2013, 1)
        Next

        ' This is called after the loop, so the trace shows the summed cooling values of all units
        ' rather than a partial sum.
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare_TxT(Edificio.out_Certificazione_2013, swrScrivi)

        ' Qp_C_nren and Qp_C_ren sum over every unit but only over months flagged in
        ' MeseRaffrescato. Because co runs from 0 to 11, MonthName needs co + 1. For example, two
        ' units with Qp_nren 5 in the one cooled month add 10.
        For Each mcU In Edificio.UnitàImmobiliari
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Unità immobiliare: " & mcU.Nome)
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("")
            End If
            '-------------------------
            For co = 0 To 11
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("Mese: " & MonthName(co + 1))
                End If
                If progettoCorrente.MeseRaffrescato(co) = True Then
                    With Edificio.out_Certificazione_2013
                        .Qp_C_nren += mcU.out_UnitaCalcoloC_2013.Qp_nren(co)
                        If AbilitaTXT = True Then
                            swrScrivi.WriteLine("Qp_C_nren: " & mcU.out_UnitaCalcoloC_2013.Qp_nren(co))
                        End If
                        .Qp_C_ren += mcU.out_UnitaCalcoloC_2013.Qp_ren(co)
                        If AbilitaTXT = True Then
                            swrScrivi.WriteLine("Qp_C_ren: " & mcU.out_UnitaCalcoloC_2013.Qp_ren(co))
                        End If
                    End With
                End If
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("")
                End If
            Next
        Next

        ' The summary is written only after all accumulation is done, so it shows the final
        ' certification totals.
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("-Dati Certificazione-")
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("CO2_Generatori_C: " & Edificio.out_Certificazione_2013.CO2_Generatori_C_2014)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("CO2_EnergiaElettrica_C: " & Edificio.out_Certificazione_2013.CO2_EnergiaElettrica_C_2014)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("Qp_C_nren: " & Edificio.out_Certificazione_2013.Qp_C_nren)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("Qp_C_ren: " & Edificio.out_Certificazione_2013.Qp_C_ren)
        End If

        ' The writer is closed only when this method opened it, which matches the AbilitaTXT check
        ' at the start.
        If AbilitaTXT = True Then
            swrScrivi.Close()
        End If

        ' This is the same bounded progress step as in the dispatcher, with the status text for
        ' the certification values.
        If MostraStato = True Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf progressBar Is ToolStripProgressBar Then
                progressBar.refresh
            End If
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            If lblStato IsNot Nothing Then
                lblStato.Text = My.Resources.Resources.Calcolo_valori_relativi_alla_c1
            End If
            If lblStato IsNot Nothing Then
                lblStato.Refresh()
            End If
        End If

    End Sub 'Epix5_Certificazione_CasoD_H_CEN_C_AUT

    ''' <summary>
    ''' Handles heating and cooling both centralized. The building's single cooling unit feeds every
    ''' total, so there is no loop over property units.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoA_H_CEN_C_CEN()
        On Error Resume Next
        Dim stringaNomeFile As String

        If AbilitaTXT = True Then
            'T9_Modifica_20160224
            'Cambio nel nome del file da salvare per quadri EPIX
            stringaNomeFile = CreaNomeTxt_2013("Certificazione_H_CEN_C_CEN", False)
            'Fine T9_Modifica_20160224
            swrScrivi = New System.IO.StreamWriter(stringaNomeFile & ".txt", False)
        End If

        ' Unlike the per-unit case, the two cooling CO2 fields are assigned here, replacing any
        ' earlier value. Qp_C_nren and Qp_C_ren further down are still added with +=. CSng
        ' converts the generator CO2 to Single.
        Edificio.out_Certificazione_2013.CO2_Generatori_C_2014 = CSng(Edificio.out_UnitaCalcoloC_2013.CO2_Generatori)

        ' This uses the same formula as the per-unit case applied once: FEM 0.5 and Qel 36 give
        ' 0.5 × 10 = 5.
        Edificio.out_Certificazione_2013.CO2_EnergiaElettrica_C_2014 = Recupera_FEM_Combustibile_EnergiaElettrica() * (Edificio.out_UnitaCalcoloC_2013.Qel_Primario_Stagionale_nren / 3.6)

        ' Here the cooling values come first (non-summed, then summed with weight 1, then their
        ' trace) and T, V, L follow. That is the reverse of the per-unit routine, where T, V and L
        ' are added first.
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaNonSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloC_2013, swrScrivi)

        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloC_2013, 1)

        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare_TxT(Edificio.out_Certificazione_2013, swrScrivi)

        'Determino le emissioni dei servizi Trasporto e Illum.
        Epix5_Certificazione_per_Compatibilita_2008_T_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloT_2013, 1)
        Epix5_Certificazione_per_Compatibilita_2008_V_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloV_2013, 1)
        Epix5_Certificazione_per_Compatibilita_2008_L_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloL_2013, 1)

        ' The month name and the Qp lines are written only for cooled months, while the blank
        ' separator line is written for all twelve.
        For co = 0 To 11
            If progettoCorrente.MeseRaffrescato(co) = True Then
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("Mese: " & MonthName(co + 1))
                End If
                With Edificio.out_Certificazione_2013
                    .Qp_C_nren += Edificio.out_UnitaCalcoloC_2013.Qp_nren(co)
                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("Qp_C_nren: " & Edificio.out_UnitaCalcoloC_2013.Qp_nren(co))
                    End If
                    .Qp_C_ren += Edificio.out_UnitaCalcoloC_2013.Qp_ren(co)
                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("Qp_C_ren: " & Edificio.out_UnitaCalcoloC_2013.Qp_ren(co))
                    End If
                End With
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("")
            End If
        Next

        ' The closing summary shows the assigned CO2 values together with the monthly Qp sums
        ' accumulated above.
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("-Dati Certificazione-")
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("CO2_Generatori_C: " & Edificio.out_Certificazione_2013.CO2_Generatori_C_2014)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("CO2_EnergiaElettrica_C: " & Edificio.out_Certificazione_2013.CO2_EnergiaElettrica_C_2014)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("Qp_C_nren: " & Edificio.out_Certificazione_2013.Qp_C_nren)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("Qp_C_ren: " & Edificio.out_Certificazione_2013.Qp_C_ren)
        End If
        If AbilitaTXT = True Then
            swrScrivi.Close()
        End If


        ' As in the other routines, the bar advances by one only while it is below maximum, and
        ' the status label is updated when it is present.
        If MostraStato = True Then
            If progressBar.value < progressBar.maximum Then
                progressBar.value += 1
            End If
            If Not TypeOf progressBar Is ToolStripProgressBar Then
                progressBar.refresh
            End If
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then
                progressBar.Parent.Refresh()
            End If
            If lblStato IsNot Nothing Then
                lblStato.Text = My.Resources.Resources.Calcolo_valori_relativi_alla_c1
            End If
            If lblStato IsNot Nothing Then
                lblStato.Refresh()
            End If
        End If

    End Sub 'Epix5_Certificazione_CasoA_H_CEN_C_CEN

End Class
