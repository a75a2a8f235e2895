' The form's BACS settings are copied into the BACS model, and the form's check boxes and combo
' boxes are kept in step with each other. Registra writes each enabled/level pair from the
' controls into the plant sections ImpiantoH, ImpiantoW, ImpiantoC, ImpiantoV, ImpiantoL and
' ImpiantoAltro. Which sections it writes depends on Modalità and on the project's flags for
' plants the building lacks. After all writes it calls dataListener.ResetListener. The
' CheckedChanged handlers run while the user edits: they enable the combo that pairs with a check
' box, or they re-run combo selection handlers when an option check box that affects them changes.
Partial Public Class ctrBACS
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Because of On Error Resume Next, a failing assignment is skipped and execution moves to the
    ''' next statement. Return True is therefore reached whatever happens, and callers cannot tell
    ''' from the result whether a control or model member failed.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        ' The residential flag is written before the mode checks, so it is saved in every
        ' Modalità.
        BACS.Residenziale = chkResidenziale.Checked

        ' TUTTO writes every group. HWC writes only heating, hot water, cooling and aperture
        ' control. Any section whose mode is not selected keeps whatever values BACS already held.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.HWC Then

            ' When the project says the building has no heating plant, ImpiantoH is left exactly
            ' as it was, including any levels saved earlier.
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013) Then

                With BACS.ImpiantoH

                    .ElevataInerziaTermica = chkH_inerzia.Checked

                    ' Each item follows the same pattern: the _Attivo flag always mirrors the
                    ' check box, while the level is taken from SelectedIndex only when the box is
                    ' checked. For example, if level 2 was saved and the user unchecks the box,
                    ' _Attivo becomes False and the stored level stays 2, so rechecking later
                    ' restores it.
                    .ControlloEmissione_Attivo = chkH_ControlloEmissione.Checked
                    ' The level is stored as the combo's position, not its text, so the order of
                    ' combo items must match the meaning the model gives to each index.
                    If chkH_ControlloEmissione.Checked Then .ControlloEmissione = cmbH_ControlloEmissione.SelectedIndex


                    .ControlloEmissioneTABS_Attivo = chkH_ControlloTABS.Checked
                    If chkH_ControlloTABS.Checked Then .ControlloEmissioneTABS = cmbH_ControlloTABS.SelectedIndex


                    .RegolazioneTemperaturaAcqua_Attivo = chkH_RegolazioneAcqua.Checked
                    If chkH_RegolazioneAcqua.Checked Then .RegolazioneTemperaturaAcqua = cmbH_RegolazioneAcqua.SelectedIndex


                    .ControlloPompeCircolazione_Attivo = chkH_ControlloCircolazione.Checked
                    If chkH_ControlloCircolazione.Checked Then .ControlloPompeCircolazione = cmbH_ControlloCircolazione.SelectedIndex


                    .DistribuzioneBilanciamento_Attivo = chkH_DistribuzioneBilanciamento.Checked
                    If chkH_DistribuzioneBilanciamento.Checked Then .DistribuzioneBilanciamento = cmbH_DistribuzioneBilanciamento.SelectedIndex


                    .ControlloIntermittenteDistribuzione_Attivo = chkH_ControlloIntermittente.Checked
                    If chkH_ControlloIntermittente.Checked Then .ControlloIntermittenteDistribuzione = cmbH_ControlloIntermittente.SelectedIndex


                    .ControlloGenerazioneCaldaie_Attivo = chkH_GenerazioneCaldaie.Checked
                    If chkH_GenerazioneCaldaie.Checked Then .ControlloGenerazioneCaldaie = cmbH_GenerazioneCaldaie.SelectedIndex


                    .ControlloGenerazionePDC_Attivo = chkH_GenerazionePDC.Checked
                    If chkH_GenerazionePDC.Checked Then .ControlloGenerazionePDC = cmbH_GenerazionePDC.SelectedIndex


                    .ControlloGenerazioneUnita_Attivo = chkH_GenerazioneUnita.Checked
                    If chkH_GenerazioneUnita.Checked Then .ControlloGenerazioneUnita = cmbH_GenerazioneUnita.SelectedIndex


                    .GestioneSequenzialeGeneratori_Attivo = chkH_GestioneSequenziale.Checked
                    If chkH_GestioneSequenziale.Checked Then .GestioneSequenzialeGeneratori = cmbH_GestioneSequenziale.SelectedIndex


                    .ControlloAccumulatoreTES_Attivo = chkH_TES.Checked
                    If chkH_TES.Checked Then .ControlloAccumulatoreTES = cmbH_TES.SelectedIndex


                End With

            End If


            ' Hot-water items are written only when the project has a hot-water plant. This
            ' section has no inertia flag, unlike heating and cooling.
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013) Then

                With BACS.ImpiantoW

                    .ControlloTMediantePDC_Attivo = chkW_ControlloPDC.Checked
                    If chkW_ControlloPDC.Checked Then .ControlloTMediantePDC = cmbW_ControlloPDC.SelectedIndex


                    .ControlloTMedianteGeneratore_Attivo = chkW_ControlloGeneratore.Checked
                    If chkW_ControlloGeneratore.Checked Then .ControlloTMedianteGeneratore = cmbW_ControlloGeneratore.SelectedIndex


                    .ControlloTMedianteCollettore_Attivo = chkW_ControlloCollettore.Checked
                    If chkW_ControlloCollettore.Checked Then .ControlloTMedianteCollettore = cmbW_ControlloCollettore.SelectedIndex


                    .ControlloPompeCircolazione_Attivo = chkW_ControlloCircolazione.Checked
                    If chkW_ControlloCircolazione.Checked Then .ControlloPompeCircolazione = cmbW_ControlloCircolazione.SelectedIndex


                End With

            End If

            ' The cooling section mirrors heating but uses its own members: distribution pump
            ' control instead of circulation pump control, plus a heating/cooling interlock and a
            ' single generator control.
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013) Then

                With BACS.ImpiantoC

                    .ElevataInerziaTermica = chkC_inerzia.Checked

                    .ControlloEmissione_Attivo = chkC_ControlloEmissione.Checked
                    If chkC_ControlloEmissione.Checked Then .ControlloEmissione = cmbC_ControlloEmissione.SelectedIndex


                    .ControlloEmissioneTABS_Attivo = chkC_ControlloTABS.Checked
                    If chkC_ControlloTABS.Checked Then .ControlloEmissioneTABS = cmbC_ControlloTABS.SelectedIndex


                    .RegolazioneTemperaturaAcqua_Attivo = chkC_RegolazioneAcqua.Checked
                    If chkC_RegolazioneAcqua.Checked Then .RegolazioneTemperaturaAcqua = cmbC_RegolazioneAcqua.SelectedIndex


                    .ControlloPompeDistribuzione_Attivo = chkC_ControlloDistribuzione.Checked
                    If chkC_ControlloDistribuzione.Checked Then .ControlloPompeDistribuzione = cmbC_ControlloDistribuzione.SelectedIndex


                    .DistribuzioneBilanciamento_Attivo = chkC_DistribuzioneBilanciamento.Checked
                    If chkC_DistribuzioneBilanciamento.Checked Then .DistribuzioneBilanciamento = cmbC_DistribuzioneBilanciamento.SelectedIndex


                    .ControlloIntermittenteDistribuzione_Attivo = chkC_ControlloIntermittente.Checked
                    If chkC_ControlloIntermittente.Checked Then .ControlloIntermittenteDistribuzione = cmbC_ControlloIntermittente.SelectedIndex


                    ' Interlock between heating and cooling systems is stored only in the cooling
                    ' section; the heating section has no matching member.
                    .InterlockSistemiHC_Attivo = chkC_Interlock.Checked
                    If chkC_Interlock.Checked Then .InterlockSistemiHC = cmbC_Interlock.SelectedIndex


                    .ControlloGeneratori_Attivo = chkC_ControlloGeneratori.Checked
                    If chkC_ControlloGeneratori.Checked Then .ControlloGeneratori = cmbC_ControlloGeneratori.SelectedIndex


                    .GestioneSequenzialeGeneratori_Attivo = chkC_GestioneSequenziale.Checked
                    If chkC_GestioneSequenziale.Checked Then .GestioneSequenzialeGeneratori = cmbC_GestioneSequenziale.SelectedIndex


                    .ControlloAccumulatoreTES_Attivo = chkC_TES.Checked
                    If chkC_TES.Checked Then .ControlloAccumulatoreTES = cmbC_TES.SelectedIndex


                End With

            End If

            ' Aperture control lives in ImpiantoAltro but is written in the HWC branch. It is not
            ' gated by any missing-plant flag, so it is saved whenever Modalità is TUTTO or HWC.
            With BACS.ImpiantoAltro

                .ControlloAperture_Attivo = chkFin_Aperture.Checked
                If chkFin_Aperture.Checked Then .ControlloAperture = cmbFin_Aperture.SelectedIndex

            End With

        End If
        ' VL mode covers ventilation and lighting; TUTTO also reaches this branch after the HWC
        ' one.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.VL Then

            ' Ventilation items are skipped entirely when the project has no ventilation plant.
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013) Then

                With BACS.ImpiantoV

                    .ControlloPortataAmbienti_Attivo = chkV_Portata.Checked
                    If chkV_Portata.Checked Then .ControlloPortataAmbienti = cmbV_Portata.SelectedIndex

                    .ControlloTtuttaria_Attivo = chkV_Tuttaria.Checked
                    If chkV_Tuttaria.Checked Then .ControlloTtuttaria = cmbV_Tuttaria.SelectedIndex

                    .ControlloTmisto_Attivo = chkV_Misto.Checked
                    If chkV_Misto.Checked Then .ControlloTmisto = cmbV_Misto.SelectedIndex

                    .ControlloPortataEsterna_Attivo = chkV_PortataEsterna.Checked
                    If chkV_PortataEsterna.Checked Then .ControlloPortataEsterna = cmbV_PortataEsterna.SelectedIndex

                    .ControlloPortataUTA_Attivo = chkV_Uta.Checked
                    If chkV_Uta.Checked Then .ControlloPortataUTA = cmbV_Uta.SelectedIndex

                    .ControlloAntiGhiaccio_Attivo = chkV_Antighiaccio.Checked
                    If chkV_Antighiaccio.Checked Then .ControlloAntiGhiaccio = cmbV_Antighiaccio.SelectedIndex

                    .ControlloRecuperatore_Attivo = chkV_Recuperatore.Checked
                    If chkV_Recuperatore.Checked Then .ControlloRecuperatore = cmbV_Recuperatore.SelectedIndex

                    .ModalitàFreeCooling_Attivo = chkV_Freecooling.Checked
                    If chkV_Freecooling.Checked Then .ModalitàFreeCooling = cmbV_Freecooling.SelectedIndex

                    .ControlloTaria_Attivo = chkV_Taria.Checked
                    If chkV_Taria.Checked Then .ControlloTaria = cmbV_Taria.SelectedIndex

                    .ControlloUmidità_Attivo = chkV_Umidita.Checked
                    If chkV_Umidita.Checked Then .ControlloUmidità = cmbV_Umidita.SelectedIndex

                End With

            End If


            ' Lighting has only two items, occupancy and daylight control, and is skipped when the
            ' project has no lighting plant.
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013) Then

                With BACS.ImpiantoL

                    .ControlloOccupanti_Attivo = chkL_Occupanti.Checked
                    If chkL_Occupanti.Checked Then .ControlloOccupanti = cmbL_Occupanti.SelectedIndex

                    .ControlloNaturale_Attivo = chkL_Naturale.Checked
                    If chkL_Naturale.Checked Then .ControlloNaturale = cmbL_Naturale.SelectedIndex


                End With

            End If

        End If
        ' ALTRO writes the building-management items into ImpiantoAltro. These items have no
        ' missing-plant check, and this branch never touches the aperture fields written in the
        ' HWC branch.
        If Modalità = MODALITA.TUTTO OrElse Modalità = MODALITA.ALTRO Then

            With BACS.ImpiantoAltro

                .GestioneSetpoint_Attivo = chkTBM_Setpoint.Checked
                If chkTBM_Setpoint.Checked Then .GestioneSetpoint = cmbTBM_Setpoint.SelectedIndex

                .GestioneTempoEsecuzione_Attivo = chkTBM_Texe.Checked
                If chkTBM_Texe.Checked Then .GestioneTempoEsecuzione = cmbTBM_Texe.SelectedIndex

                .RilevamentoGuasti_Attivo = chkTBM_Guasti.Checked
                If chkTBM_Guasti.Checked Then .RilevamentoGuasti = cmbTBM_Guasti.SelectedIndex

                .ReportConsumi_Attivo = chkTBM_Report.Checked
                If chkTBM_Report.Checked Then .ReportConsumi = cmbTBM_Report.SelectedIndex

                .ProduzioneEnergia_Attivo = chkTBM_Produzione.Checked
                If chkTBM_Produzione.Checked Then .ProduzioneEnergia = cmbTBM_Produzione.SelectedIndex

                .RecuperoCalore_Attivo = chkTBM_Recupero.Checked
                If chkTBM_Recupero.Checked Then .RecuperoCalore = cmbTBM_Recupero.SelectedIndex

                .SmartGrid_Attivo = chkTBM_Smartgrid.Checked
                If chkTBM_Smartgrid.Checked Then .SmartGrid = cmbTBM_Smartgrid.SelectedIndex

            End With

        End If

        ' This call comes after every write in every mode, so it runs only once the model holds
        ' the form's current values.
        dataListener.ResetListener()

        Return True
    End Function

    ''' <summary>
    ''' Option check boxes do not gate a combo; instead they change how existing selections are
    ''' handled. The handler calls the combo selection handlers directly, passing the combo as
    ''' sender, so their logic runs again as if the user had reselected the current item.
    ''' </summary>
    Private Sub chkOpzioni_CheckedChanged(sender As Object, e As EventArgs) Handles chkH_inerzia.CheckedChanged, chkResidenziale.CheckedChanged, chkC_inerzia.CheckedChanged
        On Error Resume Next
        ' With Select Case True, the first Case whose expression is True runs. Each case compares
        ' sender by reference to a specific control.
        Select Case True
            ' The residential flag affects the distribution balancing combos for heating and
            ' cooling, both lighting combos, and three building-management combos, so all seven
            ' handlers are re-run.
            Case sender Is chkResidenziale
                cmbH_SelectedIndexChanged(cmbH_DistribuzioneBilanciamento, e)
                cmbC_SelectedIndexChanged(cmbC_DistribuzioneBilanciamento, e)
                cmbL_SelectedIndexChanged(cmbL_Occupanti, e)
                cmbL_SelectedIndexChanged(cmbL_Naturale, e)
                cmbTBM_SelectedIndexChanged(cmbTBM_Setpoint, e)
                cmbTBM_SelectedIndexChanged(cmbTBM_Texe, e)
                cmbTBM_SelectedIndexChanged(cmbTBM_Guasti, e)

            ' Heating inertia is re-evaluated only through the heating emission control combo.
            Case sender Is chkH_inerzia
                cmbH_SelectedIndexChanged(cmbH_ControlloEmissione, e)

            ' Cooling inertia likewise re-runs only the cooling emission control handler.
            Case sender Is chkC_inerzia
                cmbC_SelectedIndexChanged(cmbC_ControlloEmissione, e)

        End Select

    End Sub

    ''' <summary>
    ''' Each heating check box enables or disables its paired combo. This matches Registra, which
    ''' reads a combo's SelectedIndex only when its check box is checked, so a disabled combo always
    ''' corresponds to an ignored level.
    ''' </summary>
    Private Sub chkH_CheckedChanged(sender As Object, e As EventArgs) Handles chkH_ControlloCircolazione.CheckedChanged, chkH_ControlloEmissione.CheckedChanged, chkH_ControlloIntermittente.CheckedChanged, chkH_ControlloTABS.CheckedChanged, chkH_DistribuzioneBilanciamento.CheckedChanged, chkH_GenerazionePDC.CheckedChanged, chkH_GenerazioneUnita.CheckedChanged, chkH_GestioneSequenziale.CheckedChanged, chkH_GenerazioneCaldaie.CheckedChanged, chkH_RegolazioneAcqua.CheckedChanged, chkH_TES.CheckedChanged
        On Error Resume Next
        Dim chk As DevComponents.DotNetBar.Controls.CheckBoxX = sender
        Select Case True
            Case sender Is chkH_ControlloEmissione
                ' sender is typed Object, so Checked is resolved by late binding at run time. If
                ' sender lacked a Checked member, the error would be skipped under On Error Resume
                ' Next and the combo would keep its state.
                cmbH_ControlloEmissione.Enabled = sender.Checked
            Case sender Is chkH_ControlloTABS
                cmbH_ControlloTABS.Enabled = sender.Checked
            Case sender Is chkH_RegolazioneAcqua
                cmbH_RegolazioneAcqua.Enabled = sender.Checked
            Case sender Is chkH_ControlloCircolazione
                cmbH_ControlloCircolazione.Enabled = sender.Checked
            Case sender Is chkH_DistribuzioneBilanciamento
                cmbH_DistribuzioneBilanciamento.Enabled = sender.Checked
            Case sender Is chkH_ControlloIntermittente
                cmbH_ControlloIntermittente.Enabled = sender.Checked
            Case sender Is chkH_GenerazioneCaldaie
                cmbH_GenerazioneCaldaie.Enabled = sender.Checked
            Case sender Is chkH_GenerazionePDC
                cmbH_GenerazionePDC.Enabled = sender.Checked
            Case sender Is chkH_GenerazioneUnita
                cmbH_GenerazioneUnita.Enabled = sender.Checked
            Case sender Is chkH_GestioneSequenziale
                cmbH_GestioneSequenziale.Enabled = sender.Checked
            ' Any other sender matches no case, and then nothing changes.
            Case sender Is chkH_TES
                cmbH_TES.Enabled = sender.Checked
        End Select

    End Sub

End Class
