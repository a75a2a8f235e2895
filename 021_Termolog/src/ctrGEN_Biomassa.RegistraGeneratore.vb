' Moves a biomass generator's data between this user control's widgets and the generator object
' istanzaGeneratore, in both directions. RegistraGeneratore first lets the two child controls save
' their part and runs field validation, then copies every widget value into the generator and
' clears the modified flag. VisualizzaGeneratore does the reverse: it initialises the child
' controls, formats numbers into text boxes and proposes design temperatures from the project
' zones when none are stored. PreparaPerTipologia_B3 and AbilitaMinimiB3 enable or disable input
' groups according to the selected generator type. Every method runs under On Error Resume Next,
' so a failing statement is skipped and execution continues with the next one.
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Metro
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar

Partial Public Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Errors inside SalvaXML are caught by On Error Resume Next and reported as a False result.
    ''' </summary>
    Public Function RegistraXML(GUID_XML As String) As Boolean
        On Error Resume Next

        istanzaGeneratore.SalvaXML(GUID_XML)
        Return Err.Number = 0
    End Function

    ''' <summary>
    ''' Returns True only when both child controls save successfully and controlliCampi passes.
    ''' Because of On Error Resume Next, a single failing assignment in the copy below does not stop
    ''' the method, and it can still return True.
    ''' </summary>
    Public Function RegistraGeneratore() As Boolean
        On Error Resume Next

        ' The result starts as False, so each Exit Function before the end reports failure to the
        ' caller.
        RegistraGeneratore = False

        ' The child controls write into the generator before this control's own fields. If either
        ' child fails, nothing from this control is copied.
        If CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore = False Then
            Exit Function
        End If

        If CtrGEN_DatiIntervento1.RegistraGeneratore() = False Then
            Exit Function
        End If

        ' When validation fails, the generator already holds the child controls' data but none of
        ' the fields below.
        If Me.controlliCampi = False Then Exit Function

        istanzaGeneratore.NomeGeneratore = txtNomeGen.Text
        istanzaGeneratore.cmbTipoGeneratore = cmbTipoGeneratore.SelectedIndex
        ' The fuel name and its companion InfoAggiuntiva value both come from the same combo item.
        ' If no item is selected, the cast raises an error and both assignments are skipped, so
        ' the previous values are kept.
        istanzaGeneratore.Combustibile = CType(cmbTipoCombustibile.SelectedItem, clElementoComboInfoAggiuntiva).Text
        istanzaGeneratore.PotCalInf_Combustibile = CType(cmbTipoCombustibile.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        istanzaGeneratore.AnnoCostruzione = CInt(txtCENED2_AnnoCostruzione.Value)
        istanzaGeneratore.Polivalente = chkPolivalente.Checked
        istanzaGeneratore.cmbTipoPolivalente = cmbTipologiaPolivalente.SelectedIndex
        ' Index 0 means storage is present. Every other index, including -1 for no selection,
        ' stores False. VisualizzaGeneratore maps the flag back to index 0 or 1.
        istanzaGeneratore.boolHoAccumuloPolivalente = cmbAccumuloPolivalente.SelectedIndex = 0
        istanzaGeneratore.boolGeneratoreModulante = chkModulante.Checked
        ' Some widgets are read through TextBox.Value, some through Value and others through Text.
        ' If converting a Text value to a property raises an error, that assignment alone is
        ' skipped and the property keeps its old value.
        istanzaGeneratore.Fi_gn_Pn_Semp = txtFi_gn_Pn_Semp.TextBox.Value
        istanzaGeneratore.Fi_gn_Pn_SempMIN = txtFi_gn_Pn_SempMIN.TextBox.Value
        istanzaGeneratore.Fi_gn_Pint_Semp = txtFi_gn_Pint_Semp.Value
        istanzaGeneratore.Fi_gn_Pn_SempW = txtFi_gn_Pn_SempW.TextBox.Value
        istanzaGeneratore.Fi_gn_Pn_SempMINW = txtFi_gn_Pn_SempMINW.TextBox.Value
        istanzaGeneratore.Fi_gn_Pint_SempW = txtFi_gn_Pint_SempW.Value
        istanzaGeneratore.Waux_Pn_Semp = txtWaux_Pn_Semp.Value
        istanzaGeneratore.Waux_Pint_Semp = txtWaux_Pint_Semp.Value
        istanzaGeneratore.Waux_P0_Semp = txtWaux_P0_Semp.Value
        istanzaGeneratore.boolValoreBaseDichiarato_Semp = chkValoreBaseDichiaratoFabbricante.Checked
        ' The stored value is 100 times the widget value, and VisualizzaGeneratore divides by 100
        ' when showing it. For example, 0.92 in the widget is stored as 92 and shown again as
        ' 0.92.
        istanzaGeneratore.ValoreBase_Semp = txtValoreBase.Value * 100
        istanzaGeneratore.Fi_gn_Pn = txtFi_gn_Pn.Text
        istanzaGeneratore.Fi_gn_PnW = txtFi_gn_PnW.Text
        istanzaGeneratore.Eta_gn_Pn = txtEta_gn_Pn.Text
        istanzaGeneratore.Teta_gn_test_Pn = txtTeta_gn_test_Pn.Text
        istanzaGeneratore.f_cor_Pn = txtf_cor_Pn.Text
        istanzaGeneratore.Fi_gn_Pint = txtFi_gn_Pint.Text
        istanzaGeneratore.Fi_gn_PintW = txtFi_gn_PintW.Text
        istanzaGeneratore.Eta_gn_Pint = txtEta_gn_Pint.Text
        istanzaGeneratore.Teta_gn_test_Pint = txtTeta_gn_test_Pint.Text
        istanzaGeneratore.f_cor_Pint = txtf_cor_Pint.Text
        istanzaGeneratore.Fi_gn_l_P0 = txtFi_gn_l_Po.Text
        istanzaGeneratore.cmbUbicazioneGeneratore = cmbUbicazioneGeneratore.SelectedIndex
        istanzaGeneratore.b_gn = txtb_gn.Text
        istanzaGeneratore.boolTeta_a_gn_Imposto = chkImponi_Teta_a_gn.Checked
        istanzaGeneratore.Teta_a_gn = txtTeta_a_gn.Text
        istanzaGeneratore.RadioBruciatoreAtmosferico = RadioBruciatoreAtmosferico.Checked

        istanzaGeneratore.W_aux_P0 = txtW_aux_Po.Text
        istanzaGeneratore.W_aux_Pn = txtW_aux_Pn.Text
        istanzaGeneratore.W_aux_Pint = txtW_aux_Pint.Text
        istanzaGeneratore.Kgn = txtKgn.Text
        istanzaGeneratore.P_gn_env = txtP_gn_env.Text

        istanzaGeneratore.Teta_w_gn_w = txtTeta_w_gn_w.TextBox.Value

        istanzaGeneratore.B3_DeltaTwfl = txtB3_deltatwfl.Text
        istanzaGeneratore.B3_DeltaTwflMin = txtB3_deltatwflmin.Text
        istanzaGeneratore.B3_FiCn = txtB3_ficn.Text
        istanzaGeneratore.B3_FiCnMin = txtB3_ficnmin.Text
        istanzaGeneratore.B3_FiRef = txtB3_firef.Text
        istanzaGeneratore.B3_FiCnW = txtB3_ficnW.Text
        istanzaGeneratore.B3_FiCnMinW = txtB3_ficnminW.Text
        istanzaGeneratore.B3_FiRefW = txtB3_firefW.Text
        istanzaGeneratore.B3_Kaf = txtB3_kaf.Text
        istanzaGeneratore.B3_Kbr = txtB3_kbr.Text
        istanzaGeneratore.B3_O2FlDry = txtB3_o2fldry.Text
        istanzaGeneratore.B3_O2FlDryMin = txtB3_o2fldrymin.Text
        istanzaGeneratore.B3_PchOff = txtB3_Pchoff.Text
        istanzaGeneratore.B3_PchOn = txtB3_pchon.Text
        istanzaGeneratore.B3_PchOnMin = txtB3_PchonMin.Text
        istanzaGeneratore.B3_PgnEnv = txtB3_pgnenv.Text
        istanzaGeneratore.B3_TetaWTest = txtB3_tetagnwtest.Text
        istanzaGeneratore.B3_TetagnTest = txtB3_tetaagntest.Text
        istanzaGeneratore.B3_Waf = txtB3_waf.Text
        istanzaGeneratore.B3_Wbr = txtB3_wbr.Text
        istanzaGeneratore.B3_WbrMin = txtB3_wbrmin.Text
        istanzaGeneratore.B3_Wbr = txtB3_wbr.Text
        istanzaGeneratore.B3_B13 = cmbB3_B13.SelectedIndex
        istanzaGeneratore.B3_B15 = cmbB3_B15.SelectedIndex
        istanzaGeneratore.B3_B16 = cmbB3_B16.SelectedIndex
        istanzaGeneratore.B3_B12 = cmbB3_B12.SelectedIndex
        istanzaGeneratore.B3_B17 = cmbB3_B17.SelectedIndex
        istanzaGeneratore.B3_HUMair = txtB3_HumAir.Text
        istanzaGeneratore.B3_HUMfl = txtB3_HUMfl.Text
        ' This is written as 0 on every save, whatever the form shows.
        istanzaGeneratore.B3_RendimentoSistemaElettricoNaevlarix = 0
        istanzaGeneratore.B3_PgnEnvB14 = cmbB3_B14.SelectedIndex
        istanzaGeneratore.B3_B18 = cmbB3_B18.SelectedIndex
        istanzaGeneratore.cmbF2 = cmbF2.SelectedIndex
        istanzaGeneratore.cmbF3_F6 = cmbF3_F6.SelectedIndex
        istanzaGeneratore.cmbF4 = cmbF4.SelectedIndex
        istanzaGeneratore.cmbF5 = cmbF5.SelectedIndex
        istanzaGeneratore.cmbF7 = cmbF7.SelectedIndex
        istanzaGeneratore.B3_Eta30 = txtB3_Eta30.Text
        istanzaGeneratore.B3_Eta100 = txtB3_Eta100.Text

        istanzaGeneratore.B3_cmbWbr_min = cmbB3_Wbr_min.SelectedIndex
        istanzaGeneratore.B3_cmbO2_Pm = cmbB3_O2_Pm.SelectedIndex

        istanzaGeneratore.TemperaturaMandataProgetto = Me.txtTMandataProgetto.TextBox.Value
        istanzaGeneratore.TemperaturaRitornoProgetto = Me.txtTRitornoProgetto.TextBox.Value
        ' The label holds text that VisualizzaGeneratore formatted with "0.0", so this value has
        ' at most one decimal.
        istanzaGeneratore.TemperaturaMediaProva = Me.lblTMediaProva.Text


        ' Only the simplified method copies the lock state. The B2 and B3 cases do nothing, so
        ' Locked keeps whatever value it had before.
        Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
            Case clProgetto.METODO_DI_CALCOLO.SEMPLIFICATO
                istanzaGeneratore.Locked = lockPn_Semp.Locked
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
        End Select

        ' The modified flag is cleared only after every check has passed and the whole copy has
        ' run.
        FlipModificato(False)

        RegistraGeneratore = True

    End Function

    ''' <summary>
    ''' For the analytic methods, finds the zone with the highest supply temperature and takes the
    ''' return temperature from that same zone. With zones (70,55), (80,60), (80,65) the result is
    ''' 80/60, because the strict greater-than keeps the first maximum. For the simplified method,
    ''' or when there are no zones, both fields are set to 0.
    ''' </summary>
    Private Sub ProponiTemperatureMaxZR_Analitico()
        On Error Resume Next

        Dim tmpMandata As Double = 0
        Dim tmpRitorno As Double = 0

        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> clProgetto.METODO_DI_CALCOLO.SEMPLIFICATO Then
            With progettoCorrente.IstanzaProprieta
                ' Zones are numbered from 1 to gb_numZone inclusive.
                For nZona As Int16 = 1 To .gb_numZone
                    If .gb_Zone(nZona).TMandata > tmpMandata Then
                        tmpMandata = .gb_Zone(nZona).TMandata
                        tmpRitorno = .gb_Zone(nZona).TRitorno
                    End If
                Next
            End With
        End If

        ' These fields are overwritten even when the loop did not run, which leaves 0 in both.
        Me.txtTMandataProgetto.TextBox.Value = tmpMandata
        Me.txtTRitornoProgetto.TextBox.Value = tmpRitorno
    End Sub
    ''' <summary>
    ''' Acts only when the data listener is not suspended, the project is Lombardia, diretto is set,
    ''' the method is simplified and the generator type index is 2 or 4. In that case a fuel whose
    ''' text contains "liquid" triggers a message and is replaced by the pellet fuel.
    ''' </summary>
    Private Sub CheckCoerenzaCombustibile()
        On Error Resume Next

        If dataListener.IsSospeso Then Return
        If Not progettoCorrente.IsLombardia Then Return

        If diretto Then
            If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.SEMPLIFICATO Then
                If cmbTipoGeneratore.SelectedIndex = 4 OrElse cmbTipoGeneratore.SelectedIndex = 2 Then
                    ' The text is lowercased first, so "Liquid" and "LIQUID" also match.
                    If cmbTipoCombustibile.Text.ToLower.Contains("liquid") Then
                        MsgBox(String.Format("Per il tipo [{0}] è ammessa solo la biomassa solida.", cmbTipoGeneratore.Text), MsgBoxStyle.Information, My.Resources.Attenzione)
                        cmbTipoCombustibile.Text = "Biomasse-Pellet"
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Fills the form from istanzaGeneratore, the reverse of RegistraGeneratore. The child controls
    ''' are initialised first, with Nothing as their second argument.
    ''' </summary>
    Private Sub VisualizzaGeneratore()
        On Error Resume Next

        CtrGEN_DatiAggiuntiviDocumenti1.init(istanzaGeneratore, Nothing)
        CtrGEN_DatiIntervento1.init(istanzaGeneratore, Nothing)

        txtNomeGen.Text = istanzaGeneratore.NomeGeneratore
        cmbTipoGeneratore.SelectedIndex = istanzaGeneratore.cmbTipoGeneratore
        ' The fuel is restored by its text, not by its index. This matches RegistraGeneratore,
        ' which saves the selected item's Text.
        cmbTipoCombustibile.Text = istanzaGeneratore.Combustibile
        txtCENED2_AnnoCostruzione.Value = istanzaGeneratore.AnnoCostruzione
        chkPolivalente.Checked = istanzaGeneratore.Polivalente
        cmbTipologiaPolivalente.SelectedIndex = istanzaGeneratore.cmbTipoPolivalente
        ' When boolHoAccumulo_2013 is set, index 0 is shown whatever boolHoAccumuloPolivalente
        ' holds. Because RegistraGeneratore writes back only boolHoAccumuloPolivalente, the next
        ' save stores True.
        If istanzaGeneratore.boolHoAccumulo_2013 Then
            cmbAccumuloPolivalente.SelectedIndex = 0
        Else
            ' True maps to index 0 and False to index 1, the inverse of the mapping used when
            ' saving.
            cmbAccumuloPolivalente.SelectedIndex = IIf(istanzaGeneratore.boolHoAccumuloPolivalente, 0, 1)
        End If
        chkModulante.Checked = istanzaGeneratore.boolGeneratoreModulante
        txtFi_gn_Pn_Semp.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_Semp
        txtFi_gn_Pn_SempMIN.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_SempMIN
        txtFi_gn_Pint_Semp.Value = istanzaGeneratore.Fi_gn_Pint_Semp
        txtFi_gn_Pn_SempW.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_SempW
        txtFi_gn_Pn_SempMINW.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_SempMINW
        txtFi_gn_Pint_SempW.Value = istanzaGeneratore.Fi_gn_Pint_SempW
        txtWaux_Pn_Semp.Value = istanzaGeneratore.Waux_Pn_Semp
        txtWaux_Pint_Semp.Value = istanzaGeneratore.Waux_Pint_Semp
        txtWaux_P0_Semp.Value = istanzaGeneratore.Waux_P0_Semp
        chkValoreBaseDichiaratoFabbricante.Checked = istanzaGeneratore.boolValoreBaseDichiarato_Semp
        txtValoreBase.Value = istanzaGeneratore.ValoreBase_Semp / 100
        txtTeta_w_gn_w.TextBox.Value = istanzaGeneratore.Teta_w_gn_w

        ' The text boxes show rounded values, and RegistraGeneratore saves from this text. A
        ' stored f_cor of 1.23456 is therefore shown as 1.2346 and saved back as 1.2346.
        txtFi_gn_Pn.Text = Format(istanzaGeneratore.Fi_gn_Pn, "0.00")
        txtFi_gn_PnW.Text = Format(istanzaGeneratore.Fi_gn_PnW, "0.00")
        txtEta_gn_Pn.Text = Format(istanzaGeneratore.Eta_gn_Pn, "0.000")
        txtTeta_gn_test_Pn.Text = Format(istanzaGeneratore.Teta_gn_test_Pn, "0.0")
        txtf_cor_Pn.Text = Format(istanzaGeneratore.f_cor_Pn, "0.0000")
        txtFi_gn_Pint.Text = Format(istanzaGeneratore.Fi_gn_Pint, "0.00")
        txtFi_gn_PintW.Text = Format(istanzaGeneratore.Fi_gn_PintW, "0.00")
        txtEta_gn_Pint.Text = Format(istanzaGeneratore.Eta_gn_Pint, "0.000")
        txtTeta_gn_test_Pint.Text = Format(istanzaGeneratore.Teta_gn_test_Pint, "0.0")
        txtf_cor_Pint.Text = Format(istanzaGeneratore.f_cor_Pint, "0.0000")
        txtFi_gn_l_Po.Text = Format(istanzaGeneratore.Fi_gn_l_P0, "0.00")
        cmbUbicazioneGeneratore.SelectedIndex = istanzaGeneratore.cmbUbicazioneGeneratore

        chkImponi_Teta_a_gn.Checked = istanzaGeneratore.boolTeta_a_gn_Imposto
        txtTeta_a_gn.Text = Format(istanzaGeneratore.Teta_a_gn, "0.0")
        txtb_gn.Text = Format(istanzaGeneratore.b_gn, "0.0")

        RadioBruciatoreAtmosferico.Checked = istanzaGeneratore.RadioBruciatoreAtmosferico
        ' The two burner radios are set explicitly as opposites, so exactly one of them is
        ' checked.
        RadioBruciatoreAriaSoffiata.Checked = Not RadioBruciatoreAtmosferico.Checked

        txtW_aux_Po.Text = Format(istanzaGeneratore.W_aux_P0, "0.00")
        txtW_aux_Pn.Text = Format(istanzaGeneratore.W_aux_Pn, "0.00")
        txtW_aux_Pint.Text = Format(istanzaGeneratore.W_aux_Pint, "0.00")
        txtKgn.Text = Format(istanzaGeneratore.Kgn, "0.00")
        ' A P_gn_env of 0 is treated as unset and replaced by a default that depends on the burner
        ' radio set just above: 0.5 for an atmospheric burner, 0.75 otherwise. The radio must
        ' therefore be assigned before this check.
        If istanzaGeneratore.P_gn_env <> 0 Then
            txtP_gn_env.Text = Format(istanzaGeneratore.P_gn_env, "0.00")
        Else
            If RadioBruciatoreAtmosferico.Checked Then
                txtP_gn_env.Text = Format(0.5, "0.00")
            Else
                txtP_gn_env.Text = Format(0.75, "0.00")
            End If
        End If

        txtB3_Eta30.Text = Format(istanzaGeneratore.B3_Eta30, "0.000")
        txtB3_Eta100.Text = Format(istanzaGeneratore.B3_Eta100, "0.000")
        txtB3_deltatwfl.Text = Format(istanzaGeneratore.B3_DeltaTwfl, "0.00")
        txtB3_deltatwflmin.Text = Format(istanzaGeneratore.B3_DeltaTwflMin, "0.00")
        txtB3_ficn.Text = Format(istanzaGeneratore.B3_FiCn, "0.00")
        txtB3_ficnmin.Text = Format(istanzaGeneratore.B3_FiCnMin, "0.00")
        txtB3_firef.Text = Format(istanzaGeneratore.B3_FiRef, "0.00")
        txtB3_ficnW.Text = Format(istanzaGeneratore.B3_FiCnW, "0.00")
        txtB3_ficnminW.Text = Format(istanzaGeneratore.B3_FiCnMinW, "0.00")
        txtB3_firefW.Text = Format(istanzaGeneratore.B3_FiRefW, "0.00")
        txtB3_kaf.Text = Format(istanzaGeneratore.B3_Kaf, "0.00")
        txtB3_kbr.Text = Format(istanzaGeneratore.B3_Kbr, "0.00")
        cmbB3_O2_Pm.SelectedIndex = istanzaGeneratore.B3_cmbO2_Pm
        txtB3_o2fldry.Text = Format(istanzaGeneratore.B3_O2FlDry, "0.00")
        txtB3_o2fldrymin.Text = Format(istanzaGeneratore.B3_O2FlDryMin, "0.00")
        cmbB3_B12.SelectedIndex = istanzaGeneratore.B3_B12
        txtB3_pchon.Text = Format(istanzaGeneratore.B3_PchOn, "0.00")
        txtB3_PchonMin.Text = Format(istanzaGeneratore.B3_PchOnMin, "0.00")
        cmbB3_B17.SelectedIndex = istanzaGeneratore.B3_B17
        txtB3_Pchoff.Text = Format(istanzaGeneratore.B3_PchOff, "0.00")
        txtB3_tetagnwtest.Text = Format(istanzaGeneratore.B3_TetaWTest, "0.00")
        txtB3_tetaagntest.Text = Format(istanzaGeneratore.B3_TetagnTest, "0.00")
        txtB3_waf.Text = Format(istanzaGeneratore.B3_Waf, "0.00")
        cmbB3_B18.SelectedIndex = istanzaGeneratore.B3_B18
        txtB3_wbr.Text = Format(istanzaGeneratore.B3_Wbr, "0.00")
        cmbB3_Wbr_min.SelectedIndex = istanzaGeneratore.B3_cmbWbr_min
        txtB3_wbrmin.Text = Format(istanzaGeneratore.B3_WbrMin, "0.00")
        txtB3_HumAir.Text = Format(istanzaGeneratore.B3_HUMair, "0.00")
        txtB3_HUMfl.Text = Format(istanzaGeneratore.B3_HUMfl, "0.00")


        cmbB3_B14.SelectedIndex = istanzaGeneratore.B3_PgnEnvB14
        txtB3_pgnenv.Text = Format(istanzaGeneratore.B3_PgnEnv, "0.00")
        cmbB3_B13.SelectedIndex = istanzaGeneratore.B3_B13
        cmbB3_B15.SelectedIndex = istanzaGeneratore.B3_B15
        cmbB3_B16.SelectedIndex = istanzaGeneratore.B3_B16
        cmbF2.SelectedIndex = istanzaGeneratore.cmbF2
        cmbF3_F6.SelectedIndex = istanzaGeneratore.cmbF3_F6
        cmbF4.SelectedIndex = istanzaGeneratore.cmbF4
        cmbF5.SelectedIndex = istanzaGeneratore.cmbF5
        cmbF7.SelectedIndex = istanzaGeneratore.cmbF7

        Me.txtTMandataProgetto.TextBox.Value = istanzaGeneratore.TemperaturaMandataProgetto
        Me.txtTRitornoProgetto.TextBox.Value = istanzaGeneratore.TemperaturaRitornoProgetto
        Me.lblTMediaProva.Text = Format(istanzaGeneratore.TemperaturaMediaProva, "0.0")

        ' When both stored design temperatures are 0, values are proposed from the project zones,
        ' overwriting the two fields set just above.
        If istanzaGeneratore.TemperaturaMandataProgetto = 0 And istanzaGeneratore.TemperaturaRitornoProgetto = 0 Then
            ProponiTemperatureMaxZR_Analitico()
        End If

    End Sub

    ''' <summary>
    ''' Switches the four minimum-load inputs on or off together, used by PreparaPerTipologia_B3 for
    ''' each generator type.
    ''' </summary>
    Private Sub AbilitaMinimiB3(abilita As Boolean)
        On Error Resume Next

        txtB3_ficnmin.Enabled = abilita
        txtB3_ficnminW.Enabled = abilita
        txtB3_wbrmin.Enabled = abilita
        txtB3_PchonMin.Enabled = abilita

    End Sub
    ''' <summary>
    ''' Configures the B3 inputs from the generator type index. Types 0 and 2 disable the minimum
    ''' fields, while types 1 and 3 enable them. The condensation group is enabled only for types 2
    ''' and 3. Any other index, including -1, changes neither, yet BringToFront_SendToBack still
    ''' runs first and SistemaPannelli still runs last.
    ''' </summary>
    Private Sub PreparaPerTipologia_B3() ' biomasse
        On Error Resume Next
        Me.BringToFront_SendToBack()

        Select Case cmbTipoGeneratore.SelectedIndex
            Case 0 ' 0	punto 9-400%	100%	valore del fabbricante	NA	NA
                Me.AbilitaMinimiB3(False)
                Me.GroupBox_Condensazione.Enabled = False
            Case 1 ' 1	punto 9-400%	100%	valore limite prestaevlarix	NA	NA
                Me.AbilitaMinimiB3(True)
                Me.GroupBox_Condensazione.Enabled = False
            Case 2 ' 2	punto 9-400%	30%	valore del fabbricante	punto 9-100% o modulante	valore limite prestaevlarix modulante per Pint (NOTA 1)
                Me.AbilitaMinimiB3(False)
                Me.GroupBox_Condensazione.Enabled = True
                ' The integer 5 is written as the text "5". This replaces any value the user typed
                ' each time the type is 2 or 3 when this method runs.
                txtB3_PchonMin.Text = 5
            Case 3 ' 3	punto 9-400%	30%	valore limite prestaevlarix	punto 9-100% o modulante	valore limite prestaevlarix modulante per Pint (NOTA 1)
                Me.AbilitaMinimiB3(True)
                Me.GroupBox_Condensazione.Enabled = True
                txtB3_PchonMin.Text = 5
        End Select

        Me.SistemaPannelli()

    End Sub


End Class
