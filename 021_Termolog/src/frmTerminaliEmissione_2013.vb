' Dialog that edits one emission terminal of a branch: the constructor fills the combos and
' labels, then Mostra_Terminale copies Terminale into the controls. Value-change handlers chain
' the calculations, from T_ritorno to the mean temperature difference, Fi_primo_des, Fi_des and
' finally the design mass flow. The regulation combos cascade: each selection refills the
' dependent combo, and CaricaImmagine rebuilds the diagram file name. Saving validates a few
' fields, copies every control back through Registra_Terminale and closes with OK. Servizio picks
' which ZR internal temperature and which branch subtype are used throughout.
Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma

Public Class frmTerminaliEmissione_2013
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Chooses H or C behaviour: which internal temperature of ZR feeds the formulas, which subtype
    ''' Ramificazione is cast to, which defaults helper is called and which labels are applied.
    ''' </summary>
    Private Servizio As Archivi.ClGlobal.E_SERVIZIO
    ''' <summary>
    ''' Read only for TempIntRiscaldamento in the H formulas and TempIntRaffrescamento in the C
    ''' formulas.
    ''' </summary>
    Private ZR As Archivi.Edificio.clZonaRiscaldata_11300
    ''' <summary>
    ''' Public so the caller can read the terminal after the dialog closes; Mostra_Terminale copies
    ''' it into the controls, and Registra_Terminale copies the controls back only on a save that
    ''' passes validation.
    ''' </summary>
    Public Terminale As Archivi.cl_Ramificazione_TerminaleEmissione
    ''' <summary>
    ''' Held as the base type and cast with DirectCast to cl_Ramificazione_H or cl_Ramificazione_C
    ''' according to Servizio; cast errors are skipped by each method's On Error Resume Next.
    ''' </summary>
    Private Ramificazione As Archivi.cl_Ramificazione
    ''' <summary>
    ''' Picks between the two pairs of regulation modes in CaricaCombo and the two image-selection
    ''' branches in CaricaImmagine; it is assigned in CaricaCombo before cmbRegolazione is filled.
    ''' </summary>
    Private boolVentilconvettori As Boolean


    ''' <summary>
    ''' The fields are stored first because CaricaCombo, the label setup and Mostra_Terminale all
    ''' read Servizio, Ramificazione, ZR and Terminale. Mostra_Terminale runs last, so the combos
    ''' already hold the items its Text assignments must match.
    ''' </summary>
    Public Sub New(ByVal _Servizio As Archivi.ClGlobal.E_SERVIZIO, ByVal _ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal _Ramificazione As Archivi.cl_Ramificazione, ByVal _Terminale As Archivi.cl_Ramificazione_TerminaleEmissione)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent

        Servizio = _Servizio
        ZR = _ZR
        Terminale = _Terminale
        Ramificazione = _Ramificazione

        'Carica la combo
        CaricaCombo()

        'Carica le label
        InitForm_RispettoRamificazione()

        'INIZIALIZZAZIONE DEI RIQUADRI
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanel1, True, False, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanel2, True, False, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanel3, True, False, True)

        ' Init Textbox
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_T_mandata, 1000, 1, -100)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPortataMassicaRiferimento, Double.MaxValue, 3, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_T_ritorno, 1000, 1, -100)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtEsponentiCurva, Double.MaxValue, 2, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPt, Double.MaxValue, 2, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtDeltaTetaRef, 1000, 1, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtB, Double.MaxValue, 3, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtFi_primo_des, Double.MaxValue, 2, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCoefficienteMoltiplicatore, Double.MaxValue, 2, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtFi_des, Double.MaxValue, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPortataMassicaProgetto, Double.MaxValue, 3, 0)
        ' txtDeltaTetaRef is filled by Calcola_Fi_primo_Des and Mostra_Terminale from the
        ' temperatures, so it is shown but not typed by the user.
        txtDeltaTetaRef.Enabled = False
        InitTooltip()
        Mostra_Terminale()
    End Sub

    ''' <summary>
    ''' Character codes 46 and 44 are '.' and ','; either one is rewritten to Sep_Dec, so typing 3.5
    ''' or 3,5 enters the same number whatever the current decimal separator is. Other keys pass
    ''' through unchanged.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Sostituisce il punto o la virgola con il separatore decimale corrente
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(Sep_Dec) = False Then
                e.KeyChar = CChar(Sep_Dec)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus is set on Shown rather than in the constructor because a control can only take focus
    ''' once the form is visible.
    ''' </summary>
    Private Sub frmTerminaliEmissione_2013_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order; the first failure shows a message, focuses the offending
    ''' box and leaves without saving. Values within 0.1 of zero count as zero. For example,
    ''' T_mandata 45 and T_ritorno 45.05 differ by 0.05 and are rejected.
    ''' </summary>
    Private Sub cmdRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegistra.Click
        On Error Resume Next

        'Controllo la congruenza dei dati
        Dim dblControllo As Double

        dblControllo = txtFi_des.Value
        If Math.Abs(dblControllo) < 0.1 Then
            MsgBox(My.Resources.La_potenza_dei_terminali_è_nul, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtFi_des.Focus()
            Exit Sub
        End If

        dblControllo = 0
        dblControllo = txtPt.Value
        If Math.Abs(dblControllo) < 0.1 Then
            MsgBox(My.Resources.La_potenza_termica_di_riferime, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtPt.Focus()
            Exit Sub
        End If

        ' The difference is tested before each temperature on its own, so T_mandata 0 and
        ' T_ritorno 0 report the equal-temperatures message rather than the zero-temperature one.
        Dim dblT_Mandata As Double = txt_T_mandata.Value
        Dim dblT_Ritorno As Double = txt_T_ritorno.Value
        dblControllo = dblT_Mandata - dblT_Ritorno
        If Math.Abs(dblControllo) < 0.1 Then
            MsgBox(My.Resources.La_temperatura_di_mandata_e_di, MsgBoxStyle.Information, My.Resources.Attenzione)
            txt_T_mandata.Focus()
            Exit Sub
        End If

        If Math.Abs(dblT_Mandata) < 0.1 Then
            MsgBox(My.Resources.La_temperatura_di_mandata_è_nu, MsgBoxStyle.Information, My.Resources.Attenzione)
            txt_T_mandata.Focus()
            Exit Sub
        End If

        If Math.Abs(dblT_Ritorno) < 0.1 Then
            MsgBox(My.Resources.La_temperatura_di_ritorno_è_nu, MsgBoxStyle.Information, My.Resources.Attenzione)
            txt_T_ritorno.Focus()
            Exit Sub
        End If

        ' When chkAuto is checked, Registra_Terminale recomputes B and Fi_des before copying the
        ' controls into Terminale.
        Registra_Terminale()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel skips Registra_Terminale, so edits in the controls are not copied back. Changes
    ''' already made to Terminale by Terminale.Calcola or by the suggestion link remain.
    ''' </summary>
    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        On Error Resume Next
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The exponent, the reference difference and Pt feed B when chkAuto is checked, and B feeds
    ''' Fi_primo_des, hence this order. Calcola_B also calls Calcola_Fi_primo_Des itself when it
    ''' runs; when chkAuto is off, the second line still refreshes Fi_primo_des from the unchanged
    ''' B.
    ''' </summary>
    Private Sub txtEsponentiCurva_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEsponentiCurva.ValueChanged, txtDeltaTetaRef.ValueChanged, txtPt.ValueChanged
        Calcola_B()
        Calcola_Fi_primo_Des()
    End Sub

    ''' <summary>
    ''' A change in either factor of Fi_des = Fi_primo_des × multiplier recomputes the total.
    ''' </summary>
    Private Sub txtFi_primo_des_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCoefficienteMoltiplicatore.ValueChanged, txtFi_primo_des.ValueChanged
        Calcola_Fi_Des()
    End Sub

    ''' <summary>
    ''' The help text for the curve exponent is built from several resource strings joined with CR
    ''' LF.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        MsgBox(My.Resources.Esponente_della_curva_caratter & Chr(13) + Chr(10) & _
        My.Resources.Esempi & Chr(13) + Chr(10) & My.Resources._1_3_per_i_radiatori & Chr(13) + Chr(10) & _
        My.Resources._1_1_per_i_pannelli_radianti & Chr(13) + Chr(10) & My.Resources._1_4_per_i_termoconvettori & Chr(13) + Chr(10) & _
        My.Resources._1_per_i_ventilconvettori, _
        MsgBoxStyle.Information, My.Resources.Attenzione)

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        MsgBox(My.Resources.Costante_dichiarata_dal_fabbri, MsgBoxStyle.Information, My.Resources.Attenzione)

    End Sub

    ''' <summary>
    ''' The branch-specific helper, ctrZONA_Emissione_2013 for H or ctrZONA_Emissione_RAFF for C,
    ''' fills Terminale with defaults. All controls are then reloaded from it and Fi_primo_des is
    ''' recomputed, so the suggestion replaces whatever the user had typed.
    ''' </summary>
    Private Sub LinkLabelSuggerisci_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSuggerisci.LinkClicked
        On Error Resume Next

        Select Case Servizio
            Case Archivi.ClGlobal.E_SERVIZIO.H
                ctrZONA_Emissione_2013.DatiDefault_TerminaliEmissione(DirectCast(Ramificazione, Archivi.cl_Ramificazione_H), Terminale)
            Case Archivi.ClGlobal.E_SERVIZIO.C
                ctrZONA_Emissione_RAFF.DatiDefault_TerminaliEmissione(DirectCast(Ramificazione, Archivi.cl_Ramificazione_C), Terminale)
        End Select

        Mostra_Terminale()
        Calcola_Fi_primo_Des()


    End Sub

    ''' <summary>
    ''' T_mandata, the reference mass flow and B are inputs of Calcola_T_Ritorno. Its result then
    ''' feeds the mean temperature difference used by Calcola_Fi_primo_Des, hence this order.
    ''' </summary>
    Private Sub txt_T_mandata_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt_T_mandata.ValueChanged, txtPortataMassicaRiferimento.ValueChanged, txtB.ValueChanged
        On Error Resume Next
        Calcola_T_Ritorno()
        Calcola_Fi_primo_Des()
    End Sub

    ''' <summary>
    ''' Both option panels are hidden first, so at most one is visible. For
    ''' ON_OFF_TEMPERATURA_INTERNA and PROPOREVLARIX neither panel appears, and
    ''' chkConValvolaTermostatica is hidden instead.
    ''' </summary>
    Private Sub cmbRegolazione_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRegolazione.SelectedIndexChanged
        On Error Resume Next

        Panel_Modulante.Visible = False
        Panel_OnOff.Visible = False

        Select Case cmbRegolazione.Text
            Case Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.MODULANTE)
                Panel_Modulante.Visible = True
            Case Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF)
                Panel_OnOff.Visible = True
            Case Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF_TEMPERATURA_INTERNA)
                chkConValvolaTermostatica.Visible = False
            Case Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.PROPOREVLARIX)
                chkConValvolaTermostatica.Visible = False
        End Select

        CaricaImmagine()

    End Sub


    ''' <summary>
    ''' The valve list is cleared and refilled, so its choices depend on the power-modulation mode.
    ''' Modulazione_temperatura_di_mandata_per_miscela offers four characteristics and shows the
    ''' thermostatic-valve box; Modulazione_di_portata offers two and hides it.
    ''' </summary>
    Private Sub cmbModulante_PotenzaPer_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbModulante_PotenzaPer.SelectedIndexChanged
        On Error Resume Next

        cmbModulante_CaratteristicaValvola.Items.Clear()
        Select Case cmbModulante_PotenzaPer.Text
            Case Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_temperatura_di_mandata_per_miscela)
                chkConValvolaTermostatica.Visible = True
                cmbModulante_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.COSTANTE))
                cmbModulante_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.LINEARE))
                cmbModulante_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.EQUI_PERCENTUALE))
                cmbModulante_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.QUADRATICA))

            Case Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_di_portata)
                chkConValvolaTermostatica.Visible = False
                cmbModulante_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_miscelatrice_sulla_mandata))
                cmbModulante_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_modulante))
        End Select

        ' Selecting index 0 keeps the valve combo from staying blank after the refill and raises
        ' its SelectedIndexChanged, which redraws the image too.
        If cmbModulante_CaratteristicaValvola.Items.Count > 0 Then
            cmbModulante_CaratteristicaValvola.SelectedIndex = 0
        End If
        CaricaImmagine()
    End Sub

    ''' <summary>
    ''' This is the same cascade as the modulating panel: the valve type decides which bypass
    ''' options exist, two for Valvola_di_intecettazione and one for Valvola_a_tre_vie.
    ''' </summary>
    Private Sub cmbOnOff_CaratteristicaValvola_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbOnOff_CaratteristicaValvola.SelectedIndexChanged
        On Error Resume Next
        cmbOnOff_CircuitoByPass.Items.Clear()
        Select Case cmbOnOff_CaratteristicaValvola.Text
            Case Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione)
                cmbOnOff_CircuitoByPass.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CIRCUITO_BYPASS_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Senza_circuito_di_bypass))
                cmbOnOff_CircuitoByPass.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CIRCUITO_BYPASS_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Circuito_di_bypass_sulla_mandata))
            Case Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_a_tre_vie)
                cmbOnOff_CircuitoByPass.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CIRCUITO_BYPASS_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Valvola_deviatrice_on_off_sulla_mandata))
        End Select

        ' The first bypass choice is selected automatically, so CaricaImmagine does not read the
        ' bypass text left from the previous valve type.
        If cmbOnOff_CircuitoByPass.Items.Count > 0 Then
            cmbOnOff_CircuitoByPass.SelectedIndex = 0
        End If

        CaricaImmagine()
    End Sub


    Private Sub PictureBox_Modulante_PotenzaPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_Modulante_PotenzaPer.Click
        MsgBox(My.Resources.I_terminali_con_regolazione_di & Chr(13) + Chr(10) & _
                My.Resources.Nel_caso_di_regolazione_di_pot, _
                       MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub

    ''' <summary>
    ''' Without regulation, the whole regulation panel is hidden and CaricaImmagine clears the
    ''' picture.
    ''' </summary>
    Private Sub chkSenzaRegolazione_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSenzaRegolazione.CheckedChanged
        PanelConRegolazione.Visible = Not chkSenzaRegolazione.Checked
        CaricaImmagine()

    End Sub

    Private Sub cmbOnOff_CircuitoByPass_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbOnOff_CircuitoByPass.SelectedIndexChanged
        CaricaImmagine()
    End Sub

    Private Sub cmbModulante_CaratteristicaValvola_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbModulante_CaratteristicaValvola.SelectedIndexChanged
        CaricaImmagine()
    End Sub

    ''' <summary>
    ''' T_ritorno only affects the mean temperature difference, so unlike T_mandata it does not
    ''' trigger Calcola_T_Ritorno.
    ''' </summary>
    Private Sub txt_T_ritorno_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt_T_ritorno.ValueChanged
        Calcola_Fi_primo_Des()
    End Sub

    ''' <summary>
    ''' This handler listens to TextChanged, so each value written into txtFi_des by Calcola_Fi_Des
    ''' or Mostra_Terminale also refreshes the design mass flow.
    ''' </summary>
    Private Sub txtFi_des_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFi_des.TextChanged
        Calcola_Portata_Massica_Progetto()
    End Sub


    ''' <summary>
    ''' PORTATA_MASSICA shows the reference mass-flow panel. Calcola_T_Ritorno then derives
    ''' T_ritorno only in that case; with POTENZA, the return temperature is left as entered.
    ''' </summary>
    Private Sub cmbGrandezzaRiferimento_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGrandezzaRiferimento.SelectedIndexChanged
        On Error Resume Next

        'Seleziona ed carica le label:label di riferimento per l'utente
        Select Case cmbGrandezzaRiferimento.Text
            Case Archivi.cl_Ramificazione_TerminaleEmissione.GRANDEZZA_NOTA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_GRANDEZZA_NOTA.PORTATA_MASSICA)
                PanelPortataMassica.Visible = True
            Case Archivi.cl_Ramificazione_TerminaleEmissione.GRANDEZZA_NOTA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_GRANDEZZA_NOTA.POTENZA)
                PanelPortataMassica.Visible = False
        End Select

        Calcola_T_Ritorno()
    End Sub

    ''' <summary>
    ''' After OK, the chosen element's n and Qn go into the exponent and Pt boxes, whose change
    ''' handler recomputes B and Fi_primo_des. Focus then moves to the multiplier. The dialog is
    ''' disposed whether or not OK was pressed.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        Dim F As Archivi.frmScegliElemento
        F = New Archivi.frmScegliElemento
        If F.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtEsponentiCurva.Value = F.Elemento.n
            txtPt.Value = F.Elemento.Qn
            txtCoefficienteMoltiplicatore.Focus()
        End If
        F.Dispose()

    End Sub


    ''' <summary>
    ''' Returns True when enum_Descrizione_Minore4 is VENTILCONVETTORI (if LocaliHMinore4m) or when
    ''' enum_Descrizione_Maggiore4 is Ventilconvettori_2013 (otherwise); every other value returns
    ''' False.
    ''' </summary>
    Private Function CaricaCombo_cmbRegolazione_H_Ventilconvettori() As Boolean
        On Error Resume Next

        If (DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).LocaliHMinore4m) Then
            Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).enum_Descrizione_Minore4
                Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.VENTILCONVETTORI
                    Return True
            End Select
        Else
            Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).enum_Descrizione_Maggiore4
                Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                    Return True
            End Select
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns True only for Ventilconvettori_idronici; every other cmbTerminaleErogazione value
    ''' returns False.
    ''' </summary>
    Private Function CaricaCombo_cmbRegolazione_C_Ventilconvettori() As Boolean
        On Error Resume Next

        Dim blnRet As Boolean = False
        Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_C).cmbTerminaleErogazione

            Case Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
                Return True

        End Select

        Return False

    End Function


    ''' <summary>
    ''' Each combo is cleared before items are added, so a second call does not duplicate entries.
    ''' Items are DaEnumAString display strings that later code maps back with the matching
    ''' DaStringAEnum helper, so they must come from the same helpers used in Mostra_Terminale.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        'Carica Combo cmbGrandezzarRiferimento
        cmbGrandezzaRiferimento.Items.Clear()
        cmbGrandezzaRiferimento.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.GRANDEZZA_NOTA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_GRANDEZZA_NOTA.PORTATA_MASSICA))
        cmbGrandezzaRiferimento.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.GRANDEZZA_NOTA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_GRANDEZZA_NOTA.POTENZA))

        Select Case Servizio
            Case Archivi.ClGlobal.E_SERVIZIO.H
                boolVentilconvettori = False

            Case Archivi.ClGlobal.E_SERVIZIO.C
                boolVentilconvettori = False

        End Select

        'Carica Combo cmbRegolazione
        cmbRegolazione.Items.Clear()
        ' False offers MODULANTE and ON_OFF; True offers the two modes that CaricaImmagine handles
        ' in its Else branch.
        If boolVentilconvettori = False Then
            cmbRegolazione.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.MODULANTE))
            cmbRegolazione.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF))
        Else 'Se si tratta di Ventilconvettori
            cmbRegolazione.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF_TEMPERATURA_INTERNA))
            cmbRegolazione.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.PROPOREVLARIX))
        End If

        'Carica Combo cmbModulante_PotenzaPer
        cmbModulante_PotenzaPer.Items.Clear()
        ' The dependent combos for valve characteristic and bypass are not filled here; the
        ' SelectedIndexChanged handlers of these parent combos fill them.
        cmbModulante_PotenzaPer.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_temperatura_di_mandata_per_miscela))
        cmbModulante_PotenzaPer.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_di_portata))


        'Carica cmbOnOff_CaratteristicaValvola
        cmbOnOff_CaratteristicaValvola.Items.Clear()
        cmbOnOff_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione))
        cmbOnOff_CaratteristicaValvola.Items.Add(Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_a_tre_vie))


    End Sub

    ''' <summary>
    ''' Overrides the default labels for some H emission systems. Radiators and TERMOCONVETTORI get
    ''' per-element wording, and the panel types get per-area wording with W/m² and m² units; any
    ''' other system keeps the defaults.
    ''' </summary>
    Private Sub InitForm_RispettoRamificazione_H()
        On Error Resume Next

        If (DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).LocaliHMinore4m) Then
            Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).enum_Descrizione_Minore4
                Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata, Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.TERMOCONVETTORI
                    lblPotenzaRiferimento.Text = My.Resources.Potenza_di_riferimento_del_sin
                    lblCoeffMoltiplicatore.Text = My.Resources.Numero_di_elementi

                Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete, _
                    Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013, _
                    Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto

                    lblPotenzaRiferimento.Text = My.Resources.Potenza_termica_di_riferimento
                    lbl_UMPotenzaRiferimento.Text = "W/m" & ChrW(&HB2)
                    lblCoeffMoltiplicatore.Text = My.Resources.Superficie_coperta_dal_pannell
                    lblUMCoeffMoltiplicatore.Text = "m" & ChrW(&HB2)

            End Select
        Else
            Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).enum_Descrizione_Maggiore4
                Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati, Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.PANNELLI_RADIANTI_CON_REGOLAZIONE
                    lblPotenzaRiferimento.Text = My.Resources.Potenza_termica_di_riferimento
                    lbl_UMPotenzaRiferimento.Text = "W/m" & ChrW(&HB2)
                    lblCoeffMoltiplicatore.Text = My.Resources.Superficie_coperta_dal_pannell
                    lblUMCoeffMoltiplicatore.Text = "m" & ChrW(&HB2)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' C has nothing to override, so the defaults set by InitForm_RispettoRamificazione stay.
    ''' </summary>
    Private Sub InitForm_RispettoRamificazione_C()
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' The labels are reset to the generic W and multiplier wording first, so a service-specific
    ''' method only needs to change what differs.
    ''' </summary>
    Private Sub InitForm_RispettoRamificazione()
        On Error Resume Next

        lblPotenzaRiferimento.Text = My.Resources.Potenza_termica_di_riferimento0
        lbl_UMPotenzaRiferimento.Text = "W"
        lblCoeffMoltiplicatore.Text = My.Resources.Coefficiente_moltiplicatore
        lblUMCoeffMoltiplicatore.Text = ""
        Select Case Servizio
            Case Archivi.ClGlobal.E_SERVIZIO.H
                InitForm_RispettoRamificazione_H()
            Case Archivi.ClGlobal.E_SERVIZIO.C
                InitForm_RispettoRamificazione_C()
        End Select
    End Sub

    ''' <summary>
    ''' Builds two Syncfusion tooltips, one on the exponent box and one on the multiplier box, each
    ''' with a bold header and a regular body. The body lines are separated by a bare carriage
    ''' return, Chr(13).
    ''' </summary>
    Private Sub InitTooltip()
        On Error Resume Next

        Dim STT As New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        With STT
            With .Body
                .Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Text = My.Resources.Suggerimenti & Chr(13)
                .Text &= My.Resources.Radiatori_n_1_3 & Chr(13)
                .Text &= My.Resources.Pannelli_radianti_n_1_1 & Chr(13)
                .Text &= My.Resources.Termoconvettori_n_1_5 & Chr(13)
                .Text &= My.Resources.Ventilconvettori_n_1
            End With
            With .Header
                .Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Text = My.Resources.Esponente_della_curva_caratter0
            End With

        End With

        SuperToolTip1.SetToolTip(txtEsponentiCurva, STT)

        Dim STT1 As New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        With STT1
            With .Body
                .Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Text = My.Resources.Numero_totale_di_elementi_per_
            End With

            With .Header
                .Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Text = My.Resources.Coefficiente_moltiplicatore
            End With

        End With

        SuperToolTip2.SetToolTip(txtCoefficienteMoltiplicatore, STT1)
    End Sub

    ''' <summary>
    ''' Runs only with chkAuto checked: B = Pt / difference^n, using the difference already in
    ''' txtDeltaTetaRef. Example: Pt 1500, difference 50 and n 1.3 give 50^1.3 ≈ 161.7, so B ≈ 9.28.
    ''' A zero difference with positive n divides by zero, and a result isNumero rejects becomes 0.
    ''' </summary>
    Private Sub Calcola_B()
        On Error Resume Next
        If chkAuto.Checked Then
            Dim dblControllo As Double
            'Qn è Pt
            dblControllo = CDbl(txtPt.Value) / (CDbl(txtDeltaTetaRef.Value) ^ CDbl(txtEsponentiCurva.Value))

            If isNumero(dblControllo) = False Then dblControllo = 0
            txtB.Value = dblControllo

            ' Fi_primo_des is refreshed here because it depends directly on the new B.
            Calcola_Fi_primo_Des()
        End If
    End Sub

    ''' <summary>
    ''' The file name is a family prefix taken from the branch's emission system plus a picture
    ''' chosen by the regulation combos, loaded from Folder_Eseguibile_Immagini. Example: H,
    ''' LocaliHMinore4m, Radiatori_su_parete_esterna_isolata, MODULANTE, mixing supply temperature
    ''' and LINEARE give radiatore_R2.png. When no case matches, the parts stay empty and a Load
    ''' error is skipped by On Error Resume Next.
    ''' </summary>
    Private Sub CaricaImmagine()
        On Error Resume Next
        If chkSenzaRegolazione.Checked = True Then
            Me.PictureBoxTerminale.Image = Nothing
        Else
            Dim str1 As String = ""
            Dim str2 As String = ""

            Select Case Servizio
                Case Archivi.ClGlobal.E_SERVIZIO.H
                    If (DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).LocaliHMinore4m) Then
                        Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).enum_Descrizione_Minore4
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                                str1 = "radiatore_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.TERMOCONVETTORI
                                str1 = "radiatore_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.VENTILCONVETTORI
                                str1 = "emett_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.PANNELLI_ALTA_TEMPERATURA_A_BASSA_DENSITA
                                str1 = "termo_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete
                                str1 = "pannello_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                                str1 = "pannello_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
                                str1 = "pannello_"
                        End Select

                    Else
                        Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_H).enum_Descrizione_Maggiore4
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.TERMOCONVETTORI_MODULATE_ON_OFF_ON_OFF_1
                                str1 = "radiatore_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.TERMOCONVETTORI_MODULATE_ON_OFF_ON_OFF_2
                                str1 = "radiatore_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                                str1 = "emett_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                                str1 = "emett_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.RADIATORI_MODULATI_CON_AUTRITARATURA
                                str1 = "emett_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                                str1 = "pannello_"
                            Case Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.PANNELLI_RADIANTI_CON_REGOLAZIONE
                                str1 = "pannello_"

                        End Select
                    End If

                Case Archivi.ClGlobal.E_SERVIZIO.C
                    Select Case DirectCast(Ramificazione, Archivi.cl_Ramificazione_C).cmbTerminaleErogazione
                        Case Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici
                            str1 = "emett_"
                        Case Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.RADIATORE
                            str1 = "emett_"
                        Case Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento
                            str1 = "pannello_"
                        Case Archivi.cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_soffitto
                            str1 = "pannello_"
                    End Select
            End Select

            ' With boolVentilconvettori False, modulating layouts map to R1–R6 and on/off layouts
            ' to R7–R9. In the other branch, the two modes either clear the picture or reuse R9.
            If boolVentilconvettori = False Then
                Select Case Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaStringAEnum(cmbRegolazione.Text)
                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.MODULANTE
                        Select Case Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaStringAEnum(cmbModulante_PotenzaPer.Text)
                            Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_temperatura_di_mandata_per_miscela
                                Select Case Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaStringAEnum(cmbModulante_CaratteristicaValvola.Text)
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.COSTANTE
                                        str2 = "R1.png"
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.LINEARE
                                        str2 = "R2.png"
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.EQUI_PERCENTUALE
                                        str2 = "R3.png"
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.QUADRATICA
                                        str2 = "R4.png"
                                End Select

                            Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_di_portata
                                Select Case Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaStringAEnum(cmbModulante_CaratteristicaValvola.Text)
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_miscelatrice_sulla_mandata
                                        str2 = "R5.png"
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_modulante
                                        str2 = "R6.png"
                                End Select
                        End Select

                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF
                        Select Case Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaStringAEnum(cmbOnOff_CaratteristicaValvola.Text)
                            Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione
                                Select Case Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CIRCUITO_BYPASS_DaStringAEnum(cmbOnOff_CircuitoByPass.Text)
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Senza_circuito_di_bypass
                                        str2 = "R7.png"
                                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Circuito_di_bypass_sulla_mandata
                                        str2 = "R8.png"
                                End Select

                            Case Archivi.cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_a_tre_vie
                                str2 = "R9.png"
                        End Select
                End Select
            Else
                Select Case Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaStringAEnum(cmbRegolazione.Text)
                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.ON_OFF_TEMPERATURA_INTERNA
                        ' Exit Sub skips the Load below, which would otherwise run with an empty
                        ' picture name.
                        Me.PictureBoxTerminale.Image = Nothing
                        Exit Sub
                    Case Archivi.cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.PROPOREVLARIX
                        str2 = "R9.png"
                End Select
            End If
            Me.PictureBoxTerminale.Load(Programma.Folder_Eseguibile_Immagini & "\" & str1 & str2)

        End If
    End Sub


    ''' <summary>
    ''' Design mass flow = Fi_des / (4186.6 × |T_mandata − T_ritorno|). Example: Fi_des 1000 with
    ''' temperatures 70 and 60 gives 1000 / 41866 ≈ 0.0239. Abs keeps the result positive whichever
    ''' temperature is higher.
    ''' </summary>
    Private Sub Calcola_Portata_Massica_Progetto()
        On Error Resume Next
        Dim DeltaT As Double = Math.Abs(CDbl(txt_T_mandata.Value) - CDbl(txt_T_ritorno.Value))
        Dim dblControllo As Double

        dblControllo = CDbl(txtFi_des.Value) / (4186.6 * DeltaT)

        ' Equal temperatures divide by zero, which for Double gives infinity or NaN rather than an
        ' exception. The result is set to 0 when isNumero returns False.
        If isNumero(dblControllo) = False Then
            dblControllo = 0
        End If
        txtPortataMassicaProgetto.Value = dblControllo

    End Sub


    ''' <summary>
    ''' The mean temperature difference is (T_mandata + T_ritorno)/2 minus ZR's internal
    ''' temperature, taken as an absolute value for C; then Fi_primo_des = B × difference^n. Example
    ''' for H: 70 and 60 with TempIntRiscaldamento 20 give 45. With B 0.5 and n 1.3, 45^1.3 ≈ 141,
    ''' so Fi_primo_des ≈ 70.5.
    ''' </summary>
    Private Sub Calcola_Fi_primo_Des()
        On Error Resume Next

        Dim t_medio_des As Double

        'Seleziona:in base al servizio prevede dei requisiti dei dati di ingresso
        Select Case Servizio
            Case Archivi.ClGlobal.E_SERVIZIO.H
                ' For H the difference is not made absolute, so a mean below the internal
                ' temperature gives a negative base. Raised to a fractional exponent that yields
                ' NaN, which then goes through the isNumero check.
                t_medio_des = (CDbl(txt_T_mandata.Value) + CDbl(txt_T_ritorno.Value)) / 2 - ZR.TempIntRiscaldamento
            Case Archivi.ClGlobal.E_SERVIZIO.C
                t_medio_des = Math.Abs((CDbl(txt_T_mandata.Value) + CDbl(txt_T_ritorno.Value)) / 2 - ZR.TempIntRaffrescamento)
        End Select

        ' Writing the difference can raise txtDeltaTetaRef's ValueChanged, which is wired to
        ' Calcola_B and this method, so B is rederived from this same difference when chkAuto is
        ' checked.
        txtDeltaTetaRef.Value = t_medio_des


        Dim dblControllo As Double

        dblControllo = CDbl(txtB.Value) * (t_medio_des ^ CDbl(txtEsponentiCurva.Value))

        If isNumero(dblControllo) = False Then
            dblControllo = 0
        End If
        txtFi_primo_des.Value = dblControllo


        ' The total is refreshed at once because Fi_des is the product of the value just written
        ' and the multiplier.
        Calcola_Fi_Des()


    End Sub

    ''' <summary>
    ''' Fi_des = Fi_primo_des × multiplier; for example, 70.5 × 10 = 705. Nothing is written while
    ''' either factor box is blank.
    ''' </summary>
    Private Sub Calcola_Fi_Des()
        On Error Resume Next
        If txtCoefficienteMoltiplicatore.Text = "" Then Exit Sub
        If txtFi_primo_des.Text = "" Then Exit Sub

        Dim dblControllo As Double


        dblControllo = CDbl(txtFi_primo_des.Value) * CDbl(txtCoefficienteMoltiplicatore.Value)

        If isNumero(dblControllo) = False Then
            dblControllo = 0
        End If
        ' Writing txtFi_des raises its TextChanged whenever the text changes, which recomputes the
        ' design mass flow.
        txtFi_des.Value = dblControllo

    End Sub


    ''' <summary>
    ''' Terminale.Calcola runs first with the internal temperature for the current Servizio; IIf
    ''' evaluates both ZR temperatures before choosing one. Each assignment below may fire the
    ''' change handlers, so the derived values (Fi_primo_des, Fi_des, design mass flow) are loaded
    ''' after Calcola_T_Ritorno, leaving the stored figures in place.
    ''' </summary>
    Private Sub Mostra_Terminale()
        On Error Resume Next

        Terminale.Calcola(Servizio, IIf(Servizio = Archivi.ClGlobal.E_SERVIZIO.H, ZR.TempIntRiscaldamento, ZR.TempIntRaffrescamento))

        txtNome.Text = ControlliStringhe.controlloStringaDaVisualizzare(Trim(Terminale.Nome))

        txt_T_mandata.Value = Terminale.T_mandata

        txtEsponentiCurva.Value = Terminale.Esponente_curva
        txtB.Value = Terminale.B

        chkAuto.Checked = Terminale.boolRicavaB

        txtPt.Value = Terminale.Potenza_termica_nominale


        txtDeltaTetaRef.Value = Terminale.Differenza_T_media_fluido_ambiente

        txtPortataMassicaRiferimento.Value = Terminale.Portata_massica_fluido_termovettore
        txt_T_ritorno.Value = Terminale.T_ritorno
        cmbGrandezzaRiferimento.Text = Archivi.cl_Ramificazione_TerminaleEmissione.GRANDEZZA_NOTA_DaEnumAString(Terminale.cmbGrandezzaNota)

        ' When the reference quantity is PORTATA_MASSICA, T_ritorno is recomputed from the
        ' just-loaded mass flow, T_mandata and B, replacing the stored return temperature.
        Calcola_T_Ritorno()


        txtFi_primo_des.Value = Terminale.Fi_primo_des

        txtCoefficienteMoltiplicatore.Value = Terminale.CoeffMolt

        txtFi_des.Value = Terminale.Fi_des

        txtPortataMassicaProgetto.Value = Terminale.Portata_massica_progetto

        ''new 22.02.2011
        chkSenzaRegolazione.Checked = Terminale.boolSenzaRegolazione
        ' Parent combos are set before their dependents. Setting cmbModulante_PotenzaPer and
        ' cmbOnOff_CaratteristicaValvola refills the valve and bypass lists, so those texts are
        ' assigned afterwards, when a matching item exists.
        cmbRegolazione.Text = Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaEnumAString(Terminale.cmbRegolazione)
        cmbModulante_PotenzaPer.Text = Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaEnumAString(Terminale.cmbModulante_PotenzaPer)
        cmbModulante_CaratteristicaValvola.Text = Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(Terminale.cmbModulante_CaratteristicaValvola)
        cmbOnOff_CaratteristicaValvola.Text = Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaEnumAString(Terminale.cmbOnOff_CaratteristicaValvola)
        cmbOnOff_CircuitoByPass.Text = Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CIRCUITO_BYPASS_DaEnumAString(Terminale.cmbOnOff_CircuitoByPass)
        chkConValvolaTermostatica.Checked = Terminale.boolConValvolaTermostatica
        ''end

    End Sub

    ''' <summary>
    ''' With chkAuto checked, B and Fi_des are recomputed first so the saved values reflect the
    ''' current Pt, exponent and difference. Every control is then copied into Terminale, and combo
    ''' texts are converted back with the DaStringAEnum helpers paired with the DaEnumAString
    ''' helpers used when loading.
    ''' </summary>
    Private Sub Registra_Terminale()
        On Error Resume Next

        If chkAuto.Checked Then
            Calcola_B()
            Calcola_Fi_Des()
        End If

        ' The name passes through controlloStringaDaRegistrare, the counterpart of
        ' controlloStringaDaVisualizzare used in Mostra_Terminale.
        Terminale.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
        'legge "Scegli Grandezza Riferimento:"
        Terminale.cmbGrandezzaNota = Archivi.cl_Ramificazione_TerminaleEmissione.GRANDEZZA_NOTA_DaStringAEnum(cmbGrandezzaRiferimento.Text)
        Terminale.Portata_massica_fluido_termovettore = CType(txtPortataMassicaRiferimento.Value, Double)
        Terminale.T_ritorno = CType(txt_T_ritorno.Value, Double)
        Terminale.T_mandata = CType(txt_T_mandata.Value, Double)
        Terminale.Esponente_curva = CType(txtEsponentiCurva.Value, Double)
        Terminale.B = CType(txtB.Value, Double)
        Terminale.boolRicavaB = chkAuto.Checked


        Terminale.Potenza_termica_nominale = CType(txtPt.Value, Double)
        Terminale.Differenza_T_media_fluido_ambiente = CType(txtDeltaTetaRef.Value, Double)
        Terminale.Fi_primo_des = CType(txtFi_primo_des.Value, Double)
        Terminale.CoeffMolt = CType(txtCoefficienteMoltiplicatore.Value, Double)
        Terminale.Fi_des = CType(txtFi_des.Value, Double)
        Terminale.Portata_massica_progetto = CType(txtPortataMassicaProgetto.Value, Double)


        'new 22022.2011
        Terminale.boolSenzaRegolazione = chkSenzaRegolazione.Checked
        ' Every regulation combo is saved, including those on hidden panels, whatever mode is
        ' chosen.
        Terminale.cmbRegolazione = Archivi.cl_Ramificazione_TerminaleEmissione.REGOLAZIONE_DaStringAEnum(cmbRegolazione.Text)
        Terminale.cmbModulante_PotenzaPer = Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_POTENZA_PER_DaStringAEnum(cmbModulante_PotenzaPer.Text)
        Terminale.cmbModulante_CaratteristicaValvola = Archivi.cl_Ramificazione_TerminaleEmissione.MODULANTE_CARATTERISTICA_VALVOLA_DaStringAEnum(cmbModulante_CaratteristicaValvola.Text)
        Terminale.cmbOnOff_CaratteristicaValvola = Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CARATTERISTICA_VALVOLA_DaStringAEnum(cmbOnOff_CaratteristicaValvola.Text)
        Terminale.cmbOnOff_CircuitoByPass = Archivi.cl_Ramificazione_TerminaleEmissione.ON_OFF_CIRCUITO_BYPASS_DaStringAEnum(cmbOnOff_CircuitoByPass.Text)
        Terminale.boolConValvolaTermostatica = chkConValvolaTermostatica.Checked

    End Sub

    ''' <summary>
    ''' Acts only with PORTATA_MASSICA: T_ritorno = (2·m·4186.6·T_mandata − B·(T_mandata − 2·T_int))
    ''' / (B + 2·m·4186.6), with T_int taken from ZR according to Servizio. Example: m 0.1,
    ''' T_mandata 70, T_int 20 and B 10 give (58612.4 − 300) / 847.32 ≈ 68.82. The curve exponent
    ''' does not enter this formula.
    ''' </summary>
    Private Sub Calcola_T_Ritorno()
        On Error Resume Next

        ' The local B is txtB multiplied by the multiplier; txtB itself is not modified.
        Dim B As Double = CDbl(txtB.Value) * CDbl(txtCoefficienteMoltiplicatore.Value)
        Dim mezzaQn As Double
        Select Case cmbGrandezzaRiferimento.Text
            Case Archivi.cl_Ramificazione_TerminaleEmissione.GRANDEZZA_NOTA_DaEnumAString(Archivi.cl_Ramificazione_TerminaleEmissione.E_GRANDEZZA_NOTA.PORTATA_MASSICA)
                Select Case Servizio
                    Case Archivi.ClGlobal.E_SERVIZIO.H
                        mezzaQn = (2 * CDbl(txtPortataMassicaRiferimento.Value) * 4186.6 * CDbl(txt_T_mandata.Value) - B * (CDbl(txt_T_mandata.Value) - (2 * ZR.TempIntRiscaldamento))) / (B + 2 * CDbl(txtPortataMassicaRiferimento.Value) * 4186.6)
                    Case Archivi.ClGlobal.E_SERVIZIO.C
                        mezzaQn = (2 * CDbl(txtPortataMassicaRiferimento.Value) * 4186.6 * CDbl(txt_T_mandata.Value) - B * (CDbl(txt_T_mandata.Value) - (2 * ZR.TempIntRaffrescamento))) / (B + 2 * CDbl(txtPortataMassicaRiferimento.Value) * 4186.6)
                End Select

                If isNumero(mezzaQn) = False Then
                    mezzaQn = 0
                End If
                ' Assigning T_ritorno can raise its ValueChanged, which recomputes Fi_primo_des
                ' and Fi_des from the new return temperature.
                txt_T_ritorno.Value = mezzaQn

        End Select

    End Sub

    ''' <summary>
    ''' With chkAuto checked, B, Fi_primo_des, Fi_des and the design mass flow are disabled, so only
    ''' the calculations fill them. Unchecked, they can be typed, but the value handlers still
    ''' overwrite Fi_primo_des, Fi_des and the mass flow when their inputs change.
    ''' </summary>
    Private Sub CalcoloAutomatico()
        txtB.Enabled = Not chkAuto.Checked
        txtFi_primo_des.Enabled = Not chkAuto.Checked
        txtFi_des.Enabled = Not chkAuto.Checked
        txtPortataMassicaProgetto.Enabled = Not chkAuto.Checked
    End Sub

    ''' <summary>
    ''' Only the enabled state changes here. B is recomputed on the next change of Pt, the exponent
    ''' or the difference, or at save, not when the box is ticked.
    ''' </summary>
    Private Sub chkAuto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAuto.CheckedChanged
        CalcoloAutomatico()
    End Sub

End Class
