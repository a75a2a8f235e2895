' Handles the mechanical-ventilation part of the ventilation user control. Event handlers show or
' hide input panels according to the chosen fan arrangement, ventilation type, sensor and
' free-cooling options, and each edit sets Modificato. ControlliCampi_Meccanica validates the
' visible fields in a fixed order and stops at the first failure, with a message and focus on that
' box. vMax computes the suggested maximum air flow from the zone classification and from the room
' type and net volume, using the largest room of the zone when DiZonaVent is set. It writes that
' limit to the two max labels and feeds the over-limit questions in the validation. The unit
' combos cmbUM and cmbUM2 are kept in step and convert the three flow boxes between the two units.
Imports logicalTool
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.ClGlobal
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG_Varie_Utilita


Partial Public Class ctrVentilazione
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True when the control is disabled or every checked field passes; otherwise it shows
    ''' a message, focuses the offending box and returns False. Only fields inside visible panels
    ''' are checked, so cmbFunzionamentoVentilatori and chkFreeCooling decide what gets validated.
    ''' Comparisons such as Text &lt;= 0 convert the box text to a number at run time.
    ''' </summary>
    Public Function ControlliCampi_Meccanica() As Boolean

        ' Any runtime error, for example from a text-to-number conversion, is skipped and
        ' execution continues with the next statement.
        On Error Resume Next

        ' A disabled control is not validated, so it never blocks the caller.
        If Not Me.Enabled Then Return True

        Dim strTitolo As String = "Ventilazione"
        ' Set up front so that every Exit Function below returns False.
        ControlliCampi_Meccanica = False

        If Panel_qve_night.Visible Then
            ' The night flow must be present and strictly positive, so zero is rejected here,
            ' unlike the extraction and supply flows below, which accept zero.
            If txtqve_night.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor63, MsgBoxStyle.Exclamation, strTitolo)
                txtqve_night.Focus() : Exit Function
            ElseIf Not IsNumeric(txtqve_night.Text) OrElse txtqve_night.Text <= 0 Then
                MsgBox(My.Resources.Il_valore_della_portata_d_aria, MsgBoxStyle.Exclamation, strTitolo)
                txtqve_night.Focus() : Exit Function
            End If
        End If

        ' The extraction flow must be numeric and not negative. The over-limit question is skipped
        ' when vMax returns 0, which happens when ZR or ilLocale is missing.
        ' messPortataEstrElevata is cleared before the question, so it is asked at most once while
        ' that flag stays False.
        If Me.Panel_qve_ext_6.Visible Then
            If txtqve_ext.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor64, MsgBoxStyle.Exclamation, strTitolo)
                txtqve_ext.Focus() : Exit Function
            ElseIf Not IsNumeric(txtqve_ext.Text) OrElse txtqve_ext.Text < 0 Then
                MsgBox(My.Resources.Il_valore_della_portata_di_est, MsgBoxStyle.Exclamation, strTitolo)
                txtqve_ext.Focus() : Exit Function
            ElseIf messPortataEstrElevata AndAlso vMax() > 0 AndAlso txtqve_ext.Text > vMax() Then
                'Il valore della portata di estrazione è maggiore
                'del massimo valore suggerito dalla norma.Proseguire 
                'comunque?
                'Si - No
                messPortataEstrElevata = False
                ' No returns False with focus on the field; any other answer lets validation
                ' continue.
                If MsgBox(My.Resources.Il_valore_della_portata_di_est0, MsgBoxStyle.YesNo + MsgBoxStyle.Question, strTitolo) = MsgBoxResult.No Then
                    txtqve_ext.Focus() : Exit Function
                End If
            End If
        End If

        ' Same rules as extraction, with its own once-only flag messPortataImmElevata. Both flows
        ' are compared with the same vMax value: with a limit of 4500, a supply of 5000 triggers
        ' the question but 4500 does not, since the test is strictly greater.
        If Me.Panel_qve_sup_5.Visible Then
            If Me.txtqve_sup.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor65, MsgBoxStyle.Exclamation, strTitolo)
                txtqve_sup.Focus() : Exit Function
            ElseIf Not IsNumeric(txtqve_sup.Text) OrElse txtqve_sup.Text < 0 Then
                MsgBox(My.Resources.il_valore_della_portata_di_imm, MsgBoxStyle.Exclamation, strTitolo)
                txtqve_sup.Focus() : Exit Function
            ElseIf messPortataImmElevata AndAlso vMax() > 0 AndAlso Me.txtqve_sup.Text > vMax() Then
                'Il valore della portata di immissione è maggiore
                'del massimo valore suggerito dalla norma.Proseguire 
                'comunque?
                'Si - No
                messPortataImmElevata = False

                If MsgBox(My.Resources.Il_valore_della_portata_di_imm0, MsgBoxStyle.YesNo + MsgBoxStyle.Question, strTitolo) = MsgBoxResult.No Then
                    txtqve_sup.Focus() : Exit Function
                End If
            End If
        End If

        ' The supply air temperature is checked only when this panel is visible and chkFlussoAria
        ' is ticked, and only for the active service.
        If PanelPreRISCPreRAFF_9.Visible Then
            If chkFlussoAria.Checked Then
                ' strServ is the message suffix naming the service. Deumidificazione gets a
                ' suffix, but neither the empty check nor the limit check below covers it, so that
                ' service always passes.
                Dim strServ As String = ""
                Select Case QualeServizio_Attivo
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                        strServ = My.Resources._della_temperatura_invernale_d
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                        strServ = My.Resources._della_temperatura_estiva_di_i
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Deumidificazione
                        strServ = My.Resources._della_temperatura_invernale_d0
                End Select


                If QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento Then
                    If txtT_ImmissioneFlussoAriah.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor66 & strServ, MsgBoxStyle.Exclamation, strTitolo)
                        txtT_ImmissioneFlussoAriah.Focus() : Exit Function
                    End If
                ElseIf QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento Then
                    If txtT_ImmissioneFlussoAriac.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor66 & strServ, MsgBoxStyle.Exclamation, strTitolo)
                        txtT_ImmissioneFlussoAriac.Focus() : Exit Function
                    End If
                End If

                ' The heating supply temperature may not exceed ZR.TempIntRiscaldamento, and the
                ' cooling supply temperature may not be below ZR.TempIntRaffrescamento; equal
                ' values pass. With a heating value of 20, a supply of 22 fails and the message
                ' shows the limit as 20.0 °C.
                Select Case QualeServizio_Attivo
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                        If txtT_ImmissioneFlussoAriah.Text > ZR.TempIntRiscaldamento Then
                            MsgBox(My.Resources.Il_valore_della_temperatura_in & Format(ZR.TempIntRiscaldamento, "#,##0.0") & " °C].", MsgBoxStyle.Exclamation, strTitolo)
                            txtT_ImmissioneFlussoAriah.Focus() : Exit Function
                        End If

                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                        If txtT_ImmissioneFlussoAriac.Text < ZR.TempIntRaffrescamento Then
                            MsgBox(My.Resources.Il_valore_della_temperatura_es & Format(ZR.TempIntRaffrescamento, "#,##0.0") & " °C].", MsgBoxStyle.Exclamation, strTitolo)
                            txtT_ImmissioneFlussoAriac.Focus() : Exit Function
                        End If
                    Case Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Deumidificazione

                End Select
            End If
        End If

        ' The efficiency must satisfy 0 < value <= 1. The checks run as empty, then non-numeric or
        ' negative, then above 1, then exactly 0. So 0.75 and 1 pass, 1.2 fails the third check
        ' and 0 the fourth.
        If PanelEtahru_eff_7.Visible Then
            '--- Rendimento di recupero nominale: 
            '--- E' necessario inserire il rendimento nominale del recuperatore termico.
            If txtEtahru_eff.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor67, MsgBoxStyle.Exclamation, strTitolo)
                txtEtahru_eff.Focus() : Exit Function
            ElseIf Not IsNumeric(txtEtahru_eff.Text) OrElse txtEtahru_eff.Text < 0 Then
                '--- Il valore del rendimento del recuperatore termico nominale è errato, inserirne uno positivo.
                MsgBox(My.Resources.Il_valore_del_rendimento_del_r, MsgBoxStyle.Exclamation, strTitolo)
                txtEtahru_eff.Focus() : Exit Function
            ElseIf txtEtahru_eff.Text > 1 Then
                '--- Il valore del rendimento del recuperatore termico nominale è errato, inserirne uno positivo e minore di 1.
                MsgBox(My.Resources.Il_valore_del_rendimento_del_r0, MsgBoxStyle.Exclamation, strTitolo)
                txtEtahru_eff.Focus() : Exit Function
            ElseIf txtEtahru_eff.Text = 0 Then
                '--- Il valore del rendimento del recuperatore termico nominale è errato, inserirne uno maggiore di 0 e minore di 1.
                MsgBox(My.Resources.Il_valore_del_rendimento_del_r1, MsgBoxStyle.Exclamation, strTitolo)
                txtEtahru_eff.Focus() : Exit Function
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Maps the selected text to a fan arrangement and shows only the panels it needs. Dual flow
    ''' shows both flows and the air-treatment panel, and adds the recovery efficiency panel only
    ''' with recovery. Supply-only shows the supply flow and the treatment panel, while
    ''' extraction-only shows just the extraction flow. For single fans, boolSempliceFlusso becomes
    ''' True and the direct-exchange panel follows boolDiretta. Text matching no case leaves every
    ''' flag False, which hides these panels and leaves boolSempliceFlusso unchanged.
    ''' </summary>
    Private Sub cmbFunzionamentoVentilatori_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFunzionamentoVentilatori.SelectedIndexChanged
        On Error Resume Next

        Modificato = True
        Dim bQve_ext As Boolean = False, bQve_sup As Boolean = False, bRiscRaff As Boolean = False
        Dim bEtaReq As Boolean = False, bcmbZNR As Boolean = False
        Select Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Enum_FunzionamentoVentilatori(Me.cmbFunzionamentoVentilatori.Text)
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                bQve_ext = True : bQve_sup = True : bRiscRaff = True : boolSempliceFlusso = False : bEtaReq = True
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero
                bQve_ext = True : bQve_sup = True : bRiscRaff = True : boolSempliceFlusso = False
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                bRiscRaff = True : bQve_ext = False : bQve_sup = True : bcmbZNR = boolDiretta : boolSempliceFlusso = True
            Case Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                bQve_ext = True : bQve_sup = False : bcmbZNR = boolDiretta : boolSempliceFlusso = True
        End Select
        Me.Panel_qve_ext_6.Visible = bQve_ext
        Me.Panel_qve_sup_5.Visible = bQve_sup
        Me.PanelPreRISCPreRAFF_9.Visible = bRiscRaff
        Me.PanelEtahru_eff_7.Visible = bEtaReq
        ' The cooling and ventilation efficiency boxes and the help label appear only in
        ' simplified mode, and Label34 is moved to 547 or 360 to match.
        Me.txtEtahru_eff_C.Visible = Me.Semplificato
        Me.txtEtahru_eff_V.Visible = Me.Semplificato
        Me.Panel_Diretta_Immissione_Estrazione_10.Visible = bcmbZNR

        Me.lblEta_H.Visible = Me.Semplificato And VisibileAiuto
        If Me.Semplificato Then
            Me.Label34.Left = 547
        Else
            Me.Label34.Left = 360
        End If

        ' Each efficiency box gets a tooltip made of the Label18 caption followed by its period
        ' name in lower case.
        Dim strText As String = Label18.Text & ": "
        Me.ToolTip1.SetToolTip(Me.txtEtahru_eff, strText & My.Resources.Periodo_riscaldamento0.ToLower)
        Me.ToolTip1.SetToolTip(Me.txtEtahru_eff_C, strText & My.Resources.Periodo_raffrescamento0.ToLower)
        Me.ToolTip1.SetToolTip(Me.txtEtahru_eff_V, strText & My.Resources.Periodo_ventilazione0.ToLower)

        ' Clearing the check while the panel is hidden runs its CheckedChanged handler, which
        ' disables cmbZNR_Serra_Diretta.
        If Not Me.Panel_Diretta_Immissione_Estrazione_10.Visible Then Me.chkFlussoEspulsoAmbienteNon_Diretta.Checked = False


    End Sub

    ''' <summary>
    ''' Refills cmbTipoSensore2 for the chosen sensor type: index 0 offers three devices, while 1
    ''' and 2 offer the same two. Any other index leaves the list empty, and selecting item 0 then
    ''' raises an error that On Error Resume Next passes over.
    ''' </summary>
    Private Sub cmbTipoSensore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoSensore.SelectedIndexChanged
        On Error Resume Next

        Modificato = True
        cmbTipoSensore2.Items.Clear()
        Select Case Me.cmbTipoSensore.SelectedIndex
            Case 0
                Me.cmbTipoSensore2.Items.Add("Bocchetta con rilevatore di presenza integrato")
                Me.cmbTipoSensore2.Items.Add("Modulo di regolazione della portata")
                Me.cmbTipoSensore2.Items.Add("Ventilatore a velocità variabile")
            Case 1
                Me.cmbTipoSensore2.Items.Add("Modulo di regolazione della portata")
                Me.cmbTipoSensore2.Items.Add("Ventilatore a velocità variabile")
            Case 2
                Me.cmbTipoSensore2.Items.Add("Modulo di regolazione della portata")
                Me.cmbTipoSensore2.Items.Add("Ventilatore a velocità variabile")
        End Select
        Me.cmbTipoSensore2.SelectedIndex = 0

    End Sub


    Private Sub chkPresenteSistemaControlloPortata_CheckedChanged(sender As Object, e As EventArgs) Handles chkPresenteSistemaControlloPortata.CheckedChanged
        Modificato = True
        Me.PanelTipoSensore.Visible = Me.chkPresenteSistemaControlloPortata.Checked
    End Sub

    Private Sub chkFreeCooling_CheckedChanged(sender As Object, e As EventArgs) Handles chkFreeCooling.CheckedChanged
        Modificato = True
        ' The night flow panel, which ControlliCampi_Meccanica then validates, appears only when
        ' free cooling is ticked and either cooling is the active service or simplified mode is
        ' on.
        Me.Panel_qve_night.Visible = Me.chkFreeCooling.Checked AndAlso (QualeServizio_Attivo = Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento OrElse Me.Semplificato)
    End Sub

    Private Sub chkImpiantoMistoAriaAcqua_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpiantoMistoAriaAcqua.CheckedChanged
        On Error Resume Next

        Modificato = True
        Me.cmbDescrizioneImpiantoMisto.Visible = Me.chkImpiantoMistoAriaAcqua.Checked
        Me.PictureBox_DescrizioneImpiantoMisto.Visible = Me.chkImpiantoMistoAriaAcqua.Checked

    End Sub

    ''' <summary>
    ''' Explains the selected mixed-system description. strMes and strMes2 are joined by a carriage
    ''' return, and an example line is added only for indexes 0 and 1, where strEsempiIn is set.
    ''' With no selection all three strings stay empty.
    ''' </summary>
    Private Sub PictureBox_DescrizioneImpiantoMisto_Click(sender As Object, e As EventArgs) Handles PictureBox_DescrizioneImpiantoMisto.Click
        On Error Resume Next

        Dim strMes As String = "", strMes2 As String = "", strEsempiIn As String = ""

        Select Case cmbDescrizioneImpiantoMisto.SelectedIndex
            Case 0
                strMes = My.Resources.Ventilconvettori_che_trattano_
                strMes2 = My.Resources.Lancio_dell_aria_immessa_dal_d
                strEsempiIn = My.Resources._Per_esempio_si_ha_questa_cond
            Case 1
                strMes = My.Resources.Ventilconvettori_che_trattano_
                strMes2 = My.Resources.Lancio_dell_aria_immessa_dal_d0
                strEsempiIn = My.Resources._Per_esempio_si_ha_questa_cond0
            Case 2
                strMes = My.Resources.Ventilconvettori_che_trattano_
                strMes2 = My.Resources.Flusso_aria_immessa_dal_diffus
            Case 3
                strMes = My.Resources.Diffusione_combinata_dell_aria
                strMes2 = My.Resources.Flusso_aria_immessa_non_attrav
            Case 4
                strMes = My.Resources.Diffusione_combinata_dell_aria
                strMes2 = My.Resources.Flusso_aria_immessa_attraversa
            Case 5
                strMes = My.Resources.Impianto_con_pannelli_a_pavime
                strMes2 = My.Resources.Pannello_radiante_a_soffitto_e
            Case 6
                strMes = My.Resources.Impianto_con_pannelli_a_pavime
                strMes2 = My.Resources.Pannello_radiante_a_pavimento_
            Case 7
                strMes = My.Resources.Impianto_con_pannelli_a_pavime
                strMes2 = My.Resources.In_tutti_gli_altri_casi
        End Select

        MsgBox(strMes & Chr(13) & strMes2 & IIf(strEsempiIn <> "", Chr(13) & strEsempiIn, ""), vbInformation, "TERMOLOG")

    End Sub

    ''' <summary>
    ''' Rebuilds the fan-arrangement list from the ventilation type. The two dual-flow entries are
    ''' added only when boolNaturale or boolDiretta is True, and supply-only is always present.
    ''' Extraction-only is left out for index 2, the mixed air-water type, which also shows its own
    ''' panel. For example, index 2 with both flags False leaves supply-only as the only entry.
    ''' </summary>
    Private Sub cmbTipologiaVentilazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologiaVentilazione.SelectedIndexChanged
        On Error Resume Next

        Modificato = True

        Me.cmbFunzionamentoVentilatori.BeginUpdate()
        Me.cmbFunzionamentoVentilatori.Items.Clear()

        Dim bCond As Boolean = Not boolNaturale And Not boolDiretta
        If Not bCond Then
            Me.cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero))
            Me.cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero))
        End If
        Me.cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione))

        Select Case Me.cmbTipologiaVentilazione.SelectedIndex
            Case 2 'Meccanica con impianto misto acqua-aria
                Me.PanelImpiantoMistoAriaAcqua_3.Visible = True
            Case Else
                Me.PanelImpiantoMistoAriaAcqua_3.Visible = False

                Me.cmbFunzionamentoVentilatori.Items.Add(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione))

        End Select
        Me.cmbFunzionamentoVentilatori.EndUpdate()
        ' Clear left no selection, so choosing the first entry always fires
        ' cmbFunzionamentoVentilatori_SelectedIndexChanged, and the panels are refreshed for the
        ' new list.
        Me.cmbFunzionamentoVentilatori.SelectedIndex = 0
    End Sub

    Private Sub PictureBox_Etahrueff_Click(sender As Object, e As EventArgs) Handles PictureBox_Etahrueff.Click
        '--- E' necessario inserire un numero maggiore di zero ed uguale o minore di 1.
        MsgBox(My.Resources.E_necessario_inserire_un_numer, vbInformation, "TERMOLOG")
    End Sub

    Private Sub txtqve_night_TextChanged(sender As Object, e As EventArgs) Handles txtqve_night.TextChanged
        Modificato = True
    End Sub

    Private Sub cmbTipologiaDiffusore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologiaDiffusore.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub cmbDescrizioneImpiantoMisto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDescrizioneImpiantoMisto.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub txtEtahru_eff_TextChanged(sender As Object, e As EventArgs) Handles txtEtahru_eff.TextChanged, txtEtahru_eff_V.TextChanged, txtEtahru_eff_C.TextChanged
        Modificato = True
    End Sub

    Private Sub txtqve_ext_TextChanged(sender As Object, e As EventArgs) Handles txtqve_ext.TextChanged
        Modificato = True
    End Sub

    Private Sub txtqve_sup_TextChanged(sender As Object, e As EventArgs) Handles txtqve_sup.TextChanged
        Modificato = True
    End Sub

    Private Sub txtVentAux_TextChanged(sender As Object, e As EventArgs) Handles txtVentAux.TextChanged
        Modificato = True
    End Sub

    Private Sub cmbTipoSensore2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoSensore2.SelectedIndexChanged
        Modificato = True
    End Sub

    Private Sub txtT_ImmissioneFlussoAria_TextChanged(sender As Object, e As EventArgs) Handles txtT_ImmissioneFlussoAriah.TextChanged, txtT_ImmissioneFlussoAriac.TextChanged
        Modificato = True
    End Sub

    Private Sub PictureBoxFreeCooling_Click(sender As Object, e As EventArgs) Handles PictureBoxFreeCooling.Click
        MsgBox(My.Resources.Free_Cooling, vbInformation, "TERMOLOG")
    End Sub

    ''' <summary>
    ''' Refuses the option when the project has no unheated zones and no sunspaces. The message is
    ''' shown and the check cleared, which re-enters this handler on the unchecked path and disables
    ''' cmbZNR_Serra_Diretta before Exit Sub is reached.
    ''' </summary>
    Private Sub chkFlussoEspulsoAmbienteNon_Diretta_CheckedChanged(sender As Object, e As EventArgs) Handles chkFlussoEspulsoAmbienteNon_Diretta.CheckedChanged
        On Error Resume Next
        Modificato = True

        If chkFlussoEspulsoAmbienteNon_Diretta.Checked Then
            If (prog.IstanzaProprieta.Conta_ZoneNonRiscaldate + prog.IstanzaProprieta.Conta_SerreSolari()) = 0 Then
                MsgBox(My.Resources.Nella_relazione_non_risultano_ & vbCr &
                   My.Resources.Per_indicare_uno_scambio_di_ve, vbInformation, "TERMOLOG")
                chkFlussoEspulsoAmbienteNon_Diretta.Checked = False
                Exit Sub
            End If
        End If
        cmbZNR_Serra_Diretta.Enabled = chkFlussoEspulsoAmbienteNon_Diretta.Checked
    End Sub

    ''' <summary>
    ''' Opens the indirect-flow dialog for the active service and passes whether cmbTipoVent is at
    ''' index 0. Only OK copies the dialog's collection back into the service found by
    ''' FindBy_Servizio. Modificato is set before the dialog opens, so it stays True even when the
    ''' user cancels.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles LinkLabel_INDIRETTE.Click
        On Error Resume Next
        Modificato = True

        Using frm As New frm_Locale_PortateIndirette(ilLocale.Descrizione, prog, Me.cmbTipoVent.SelectedIndex = 0, ZR, ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo).collPortateIndirette, ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo), ilLocale)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ilLocale.collVentilazione_Servizi.FindBy_Servizio(QualeServizio_Attivo).collPortateIndirette = frm.collPortateIndirette
            End If
        End Using

    End Sub

    Private Sub cmbZNR_Serra_Diretta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZNR_Serra_Diretta.SelectedIndexChanged
        Modificato = True
    End Sub

    ''' <summary>
    ''' Shared by both unit combos. Changing one combo mirrors its index to the other with that
    ''' combo's Tag set to "A". The mirrored event then only refreshes Label14 and the limit labels
    ''' and exits, so the values are converted once per user change.
    ''' </summary>
    Private Sub cmbUM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUM.SelectedIndexChanged, cmbUM2.SelectedIndexChanged
        On Error Resume Next

        Me.Label14.Text = Me.cmbUM.Text
        vMax()

        If sender.Tag = "A" Then Exit Sub

        If sender Is cmbUM Then
            Me.cmbUM2.Tag = "A"
            Me.cmbUM2.SelectedIndex = Me.cmbUM.SelectedIndex
            Me.cmbUM2.Tag = ""
        Else
            Me.cmbUM.Tag = "A"
            Me.cmbUM.SelectedIndex = Me.cmbUM2.SelectedIndex
            Me.cmbUM.Tag = ""
        End If

        ' Index 1 multiplies by 3600 and the other index divides by 3600, so 0.0250 becomes 90.0
        ' and 90.0 becomes 0.0250. A box whose text fails to convert leaves its variable at 0,
        ' because the error is skipped, so that box is rewritten as zero.
        Dim mqPerSec_a_mcubiPerOra As Double = IIf(Me.cmbUM.SelectedIndex = 1, 3600, 1 / 3600)
        Dim vExt As Double = Me.txtqve_ext.Text
        Dim vSup As Double = Me.txtqve_sup.Text
        Dim vNight As Double = Me.txtqve_night.Text

        vExt = vExt * mqPerSec_a_mcubiPerOra
        vSup = vSup * mqPerSec_a_mcubiPerOra
        vNight = vNight * mqPerSec_a_mcubiPerOra


        ' Per-hour values show one decimal and per-second values show four, matching the N1 and N4
        ' formats vMax uses for the limit labels.
        If Me.cmbUM.SelectedIndex = 1 Then
            Me.txtqve_ext.NumeroDecimali = 1
            Me.txtqve_sup.NumeroDecimali = 1
            Me.txtqve_night.NumeroDecimali = 1
            Me.txtqve_ext.Text = vExt.ToString("#,##0.0")
            Me.txtqve_sup.Text = vSup.ToString("#,##0.0")
            Me.txtqve_night.Text = vNight.ToString("#,##0.0")
        Else
            Me.txtqve_ext.NumeroDecimali = 4
            Me.txtqve_sup.NumeroDecimali = 4
            Me.txtqve_night.NumeroDecimali = 4
            Me.txtqve_ext.Text = vExt.ToString("#,##0.0000")
            Me.txtqve_sup.Text = vSup.ToString("#,##0.0000")
            Me.txtqve_night.Text = vNight.ToString("#,##0.0000")
        End If
    End Sub


    ''' <summary>
    ''' Sets the room type and net volume that vMax reads from ilLocale when DiZonaVent is False.
    ''' </summary>
    Public Sub AggiornaLocale(ByVal tipoAmbiente As Integer, ByVal vnetto As Double)
        On Error Resume Next

        ilLocale.cmbTipologiaAmbiente = tipoAmbiente
        ilLocale.VolumeNetto = vnetto
    End Sub

    ''' <summary>
    ''' Returns the suggested maximum flow in the unit selected in cmbUM and writes it to both limit
    ''' labels. It returns 0 without touching the labels when ZR or ilLocale is Nothing. The
    ''' reference room is either the placeholder from vConsMaxLocaleFittizio or ilLocale itself.
    ''' </summary>
    Public Function vMax() As Double
        On Error Resume Next

        If ZR Is Nothing OrElse ilLocale Is Nothing Then Return 0

        Dim ris As Double
        Dim vConsMaxLocale As New Archivi.Edificio.clLocale_11300(prog, folderTemp)

        If DiZonaVent Then
            vConsMaxLocale = vConsMaxLocaleFittizio(ZR)
        Else
            vConsMaxLocale = ilLocale
        End If

        '--- Portata di estrazione elevata:
        '--- Il valore della portata di estrazione è maggiore del massimo valore suggerito dalla norma.
        '--- Proseguire comunque? [Si/No]
        ris = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.nMax(ZR.Classificazione, ZR.SubClassificazione, vConsMaxLocale.cmbTipologiaAmbiente)
        '--- ris Espressa in l/(s m^2)

        Dim vMax_Qve_ext As Double
        ' The limit is 10 × ris × net volume for index 1, divided by 3600 for index 0. For
        ' example, ris 1.5 and volume 300 give 4500.0 at index 1 and 1.2500 at index 0. Both
        ' labels show this same value.
        Dim Format_NDecimali As String
        If Me.cmbUM.SelectedIndex = 0 Then
            vMax_Qve_ext = 10 * ris * vConsMaxLocale.VolumeNetto / 3600
            Format_NDecimali = "N4"
        Else
            vMax_Qve_ext = 10 * ris * vConsMaxLocale.VolumeNetto
            Format_NDecimali = "N1"
        End If
        Me.lblqveextmax.Text = String.Format("(max: {0} {1})", vMax_Qve_ext.ToString(Format_NDecimali), Me.cmbUM.Text)
        Me.lblqvesupmax.Text = String.Format("(max: {0} {1})", vMax_Qve_ext.ToString(Format_NDecimali), Me.cmbUM.Text)

        Return vMax_Qve_ext
    End Function

    ''' <summary>
    ''' Builds a placeholder room that copies the net volume, useful area and room type of the room
    ''' with the largest net volume in the zone. The strict &gt; keeps the first of several equal
    ''' rooms. With no rooms, the new object is returned with whatever values its constructor sets.
    ''' </summary>
    Public Shared Function vConsMaxLocaleFittizio(Zr As Archivi.Edificio.clZonaRiscaldata_11300) As Archivi.Edificio.clLocale_11300
        On Error Resume Next

        Dim volMax As Double = Double.MinValue
        '--- L'ipotetico locale di riferimento ha il volume netto maggiore tra i locali
        Dim LocaleVolumeMassimo As New Archivi.Edificio.clLocale_11300(prog, folderTemp)
        For i = 0 To Zr.collLocali.Count - 1
            With Zr.collLocali.Item(i)
                If .VolumeNetto > volMax Then
                    volMax = .VolumeNetto
                    LocaleVolumeMassimo.VolumeNetto = volMax
                    LocaleVolumeMassimo.SUtile = .SUtile
                    LocaleVolumeMassimo.cmbTipologiaAmbiente = .cmbTipologiaAmbiente
                End If
            End With
        Next i
        Return LocaleVolumeMassimo
    End Function
End Class
