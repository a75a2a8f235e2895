' Copies the combustion generator's edit form into istanzaGeneratore, writes that generator to
' XML, and proposes design flow and return temperatures from the project's zones.
' RegistraGeneratore first lets the two embedded controls save, then checks the fields, then
' copies every input into istanzaGeneratore, including the calculation method and the efficiency
' that goes with it. RegistraXML is a separate step that writes the object already filled in
' memory, so RegistraGeneratore must run first for the form's edits to reach the XML.
' ProponiTemperatureMaxZR_Analitico works the other way, writing values from the project into two
' form boxes.
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi.Generatore
Imports TERMOLOG.Strumenti
Imports RensaTra

Partial Public Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns False and saves nothing of its own if either embedded control fails to save or the
    ''' field check fails. If any step raises an error, the method stops there and returns False.
    ''' </summary>
    Public Function RegistraGeneratore() As Boolean
        ' Any runtime error jumps to ErroreRegistrazione and returns False. Values already copied
        ' into istanzaGeneratore before the error stay there, because nothing undoes them.
        On Error GoTo ErroreRegistrazione
        ' Sets the result before any check, so each Exit Function below returns False.
        RegistraGeneratore = False

        ' The documents control saves before the intervention control, and the intervention
        ' control is skipped if the first one fails. Both run before controlliCampi, so they may
        ' already have saved when the field check then fails.
        If CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore = False Then Exit Function
        If Me.CtrGEN_DatiIntervento1.RegistraGeneratore = False Then Exit Function

        If controlliCampi() = False Then Exit Function


        ' The flag is written on the heating plant that owns this generator, found through
        ' GUID_appartenenza, not on the generator itself.
        Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).bool31 = chk31.Checked
        istanzaGeneratore.NomeGeneratore = txtNomeGen.Text

        ' In Prospetto31_ACS mode the combo index goes through a mapping function before it is
        ' stored. Otherwise the raw index is stored, so the combo's item order must match the
        ' values that cmbTipoGeneratore expects.
        If Prospetto31_ACS Then
            istanzaGeneratore.cmbTipoGeneratore = TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile.Prospetto31_DAcmbTipoGeneratoreIndex_AEnumerativo(cmbTipoGeneratore.SelectedIndex)
        Else
            istanzaGeneratore.cmbTipoGeneratore = cmbTipoGeneratore.SelectedIndex
        End If

        ' The selected item must be a clElementoComboInfoAggiuntiva. Its InfoAggiuntiva is stored
        ' as the fuel's lower calorific value on the next line. If the cast fails, the save
        ' stops and returns False.
        istanzaGeneratore.Combustibile = CType(cmbTipoCombustibile.SelectedItem, clElementoComboInfoAggiuntiva).Text
        istanzaGeneratore.PotCalInf_Combustibile = CType(cmbTipoCombustibile.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva

        istanzaGeneratore.boolGeneratoreModulante = chkModulante.Checked

        istanzaGeneratore.Fi_gn_Pn_Semp = txtFi_gn_Pn_Semp.TextBox.Value 'kWh/m^3
        istanzaGeneratore.Fi_gn_Pn_SempMIN = txtFi_gn_Pn_SempMIN.TextBox.Value
        istanzaGeneratore.Fi_gn_Pn_SempW = txtFi_gn_Pn_SempW.TextBox.Value 'kWh/kg
        istanzaGeneratore.Fi_gn_Pn_SempMINW = txtFi_gn_Pn_SempMINW.TextBox.Value
        istanzaGeneratore.Wgn_Po_Semp = txtWgn_Po_Semp.Value 'kW/kW
        ' Always stored as 0 and not read from any control, like
        ' B3_RendimentoSistemaElettricoNaevlarix further down.
        istanzaGeneratore.EtaSen_Semp = 0 'kW/kW
        istanzaGeneratore.Waux_Pn_Semp = txtWaux_Pn_Semp.Value 'kW/kW
        istanzaGeneratore.Eta30_Semp = txtEta30_Semp.Value 'al 30% - kW/kW
        istanzaGeneratore.Eta100_Semp = txtEta100_Semp.Value 'al 100% - kW/kW

        istanzaGeneratore.Fi_gn_Pn = txtFi_gn_Pn.TextBox.Value 'kWh/m^3 (Al potere calorifico inferiore)
        istanzaGeneratore.Fi_gn_PnW = txtFi_gn_PnW.TextBox.Value 'kWh/m^3 (Al potere calorifico inferiore)

        istanzaGeneratore.Eta_gn_Pn = txtEta_gn_Pn.Value 'kW/kW (100%)
        istanzaGeneratore.Teta_gn_test_Pn = txtTeta_gn_test_Pn.Value 'C°
        istanzaGeneratore.f_cor_Pn = txtf_cor_Pn.Value
        istanzaGeneratore.Fi_gn_Pint = txtFi_gn_Pint.Value 'kWh/m^3
        istanzaGeneratore.Fi_gn_PintW = txtFi_gn_PintW.Value 'kWh/m^3

        istanzaGeneratore.Eta_gn_Pint = txtEta_gn_Pint.Value 'kW/kW
        istanzaGeneratore.Teta_gn_test_Pint = txtTeta_gn_test_Pint.Value 'C°
        istanzaGeneratore.f_cor_Pint = txtf_cor_Pint.Value
        istanzaGeneratore.Fi_gn_l_P0 = txtFi_gn_l_Po.Value
        istanzaGeneratore.cmbUbicazioneGeneratore = cmbUbicazioneGeneratore.SelectedIndex

        istanzaGeneratore.b_gn = txtb_gn.Value
        istanzaGeneratore.boolTeta_a_gn_Imposto = chkImponi_Teta_a_gn.Checked
        istanzaGeneratore.Teta_a_gn = txtTeta_a_gn.Value

        ' True only when the first item is selected. Any other item, or no selection (index -1),
        ' stores False.
        istanzaGeneratore.RadioBruciatoreAtmosferico = cmbB2AtmoAriaSoff.SelectedIndex = 0

        istanzaGeneratore.W_aux_P0 = txtW_aux_Po.Value
        istanzaGeneratore.W_aux_Pn = txtW_aux_Pn.Value
        istanzaGeneratore.W_aux_Pint = txtW_aux_Pint.Value

        istanzaGeneratore.Kgn = txtKgn.Value
        istanzaGeneratore.P_gn_env = txtP_gn_env.Value

        'Teta_w_gn_w
        istanzaGeneratore.Teta_w_gn_w = txtTeta_w_gn_w.TextBox.Value

        istanzaGeneratore.FunzionamentoFiamma = cmbCENED2_FunzionamentoFiamma.SelectedIndex
        istanzaGeneratore.AnnoCostruzione = txtCENED2_AnnoCostruzione.Value

        istanzaGeneratore.B3_DeltaTwfl = txtB3_deltatwfl.Value
        istanzaGeneratore.B3_DeltaTwflMin = txtB3_deltatwflmin.Value
        istanzaGeneratore.B3_FiCn = txtB3_ficn.TextBox.Value
        istanzaGeneratore.B3_FiCnMin = txtB3_ficnmin.Value
        istanzaGeneratore.B3_FiRef = txtB3_firef.Value
        istanzaGeneratore.B3_FiCnW = txtB3_ficnW.TextBox.Value
        istanzaGeneratore.B3_FiCnMinW = txtB3_ficnminW.Value
        istanzaGeneratore.B3_FiRefW = txtB3_firefW.Value
        istanzaGeneratore.B3_Kaf = txtB3_kaf.Value
        istanzaGeneratore.B3_Kbr = txtB3_kbr.Value
        istanzaGeneratore.B3_O2FlDry = txtB3_o2fldry.Value
        istanzaGeneratore.B3_O2FlDryMin = txtB3_o2fldrymin.Value
        istanzaGeneratore.B3_PchOff = txtB3_Pchoff.Value
        istanzaGeneratore.B3_PchOn = txtB3_pchon.Value
        istanzaGeneratore.B3_PchOnMin = txtB3_PchonMin.Value
        istanzaGeneratore.B3_PgnEnv = txtB3_pgnenv.Value
        istanzaGeneratore.B3_TetaWTest = txtB3_tetagnwtest.Value
        istanzaGeneratore.B3_TetagnTest = txtB3_tetaagntest.Value
        istanzaGeneratore.B3_Waf = txtB3_waf.Value
        istanzaGeneratore.B3_Wbr = txtB3_wbr.Value
        istanzaGeneratore.B3_WbrMin = txtB3_wbrmin.Value
        istanzaGeneratore.B3_B13 = cmbB3_B13.SelectedIndex
        istanzaGeneratore.B3_B15 = cmbB3_B15.SelectedIndex
        istanzaGeneratore.B3_B16 = cmbB3_B16.SelectedIndex
        istanzaGeneratore.B3_B12 = cmbB3_B12.SelectedIndex
        istanzaGeneratore.B3_B17 = cmbB3_B17.SelectedIndex
        istanzaGeneratore.B3_HUMair = txtB3_HumAir.Value
        istanzaGeneratore.B3_HUMfl = txtB3_HUMfl.Value
        istanzaGeneratore.B3_RendimentoSistemaElettricoNaevlarix = 0
        istanzaGeneratore.B3_PgnEnvB14 = cmbB3_B14.SelectedIndex
        istanzaGeneratore.B3_B18 = cmbB3_B18.SelectedIndex
        istanzaGeneratore.cmbF2 = cmbF2.SelectedIndex
        istanzaGeneratore.cmbF3_F6 = cmbF3_F6.SelectedIndex
        istanzaGeneratore.cmbF4 = cmbF4.SelectedIndex
        ' The flame-operation combo decides F5: index 0 gives Si, and every other index, -1
        ' included, gives No. IIf returns Object, which is converted to the property's type on
        ' assignment.
        istanzaGeneratore.cmbF5 = IIf(cmbCENED2_FunzionamentoFiamma.SelectedIndex = 0, clGeneratore_Gas_CombustibileFossile.E_CENED_F5_BERUCIATORE_DIF_RIC.Si, clGeneratore_Gas_CombustibileFossile.E_CENED_F5_BERUCIATORE_DIF_RIC.No)
        istanzaGeneratore.cmbF7 = cmbF7.SelectedIndex
        istanzaGeneratore.cmbSaltoTermicoF7 = cmbSaltoTermicoF7.SelectedIndex
        istanzaGeneratore.chkF2 = chkF2.Checked
        istanzaGeneratore.chkGenPrima1996 = chkGenPrima1996.Checked
        istanzaGeneratore.chkGenUnaStella = chkGenUnaStella.Checked

        ' Must follow the assignment of cmbTipoGeneratore above, because it reads the stored type.
        ' For Standard the index is stored as is. For any other type it is shifted by one, so
        ' selecting item 0 on a non-standard generator stores 1.
        istanzaGeneratore.Bruciatore_Semp = IIf(istanzaGeneratore.cmbTipoGeneratore = clGeneratore_Gas_CombustibileFossile.E_tipo_generatore.Standard, _
                                                cmbSempAtmoAriaSoff.SelectedIndex, _
                                                cmbSempAtmoAriaSoff.SelectedIndex + 1)

        'Controllo B3_Eta_Pte
        istanzaGeneratore.B3_Eta30 = txtB3_Eta30.TextBox.Value
        istanzaGeneratore.B3_Eta100 = txtB3_Eta100.TextBox.Value
        ' Stores the lock state of the B3 efficiency pair together with the two values read just
        ' above.
        istanzaGeneratore.B3_Eta_Locked = lockB3_Eta.Locked


        istanzaGeneratore.B3_cmbWbr_min = cmbB3_Wbr_min.SelectedIndex
        istanzaGeneratore.B3_cmbO2_Pm = cmbB3_O2_Pm.SelectedIndex
        istanzaGeneratore.TemperaturaMandataProgetto = txtTMandataProgetto.TextBox.Value
        istanzaGeneratore.TemperaturaRitornoProgetto = txtTRitornoProgetto.TextBox.Value
        ' Taken from the label text, so the label must hold a value that converts to the
        ' property's type. A text that cannot be converted stops the save and returns False.
        istanzaGeneratore.TemperaturaMediaProva = lblTMediaProva.Text

        istanzaGeneratore.cmbVersioneACS_31 = cmbVersioneACS_31.SelectedIndex
        istanzaGeneratore.etaGnACS_31 = txtRendimentoSistemaGenerazioneACS_31.Value
        istanzaGeneratore.Wgn_PoACS_31 = txtWgn_PoACS_31.Value
        istanzaGeneratore.Waux_PnACS_31 = txtWaux_PnACS_31.Value
        istanzaGeneratore.PnACS_31 = txtPn_ACS_31.Value


        ' With chk31 ticked on a hot-water service the method is forced to Semplificato and the
        ' combo is ignored. This branch leaves Locked untouched. In the other branch, a combo
        ' index outside 0 to 2 leaves both the method and Locked as they were.
        If chk31.Checked AndAlso istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
            istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Semplificato
        Else
            Select Case cmbMetodoDiCalcolo.SelectedIndex
                Case 0
                    istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Semplificato
                    ' Each method takes Locked from its own lock control: lockPn_Semp, lockPn or
                    ' lockB3_ficn.
                    istanzaGeneratore.Locked = lockPn_Semp.Locked
                Case 1
                    istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Analitico_B2
                    istanzaGeneratore.Locked = lockPn.Locked
                Case 2
                    istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Analitico_B3
                    istanzaGeneratore.Locked = lockB3_ficn.Locked
            End Select
        End If

        ' Reads the method decided just above, so etaS comes from the text box belonging to that
        ' method. Any other method value leaves etaS unchanged.
        Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
            Case clProgetto.METODO_DI_CALCOLO.Semplificato : istanzaGeneratore.etaS = txtEtaS_Semp.Value
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2 : istanzaGeneratore.etaS = txtB2_EtaS.Value
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3 : istanzaGeneratore.etaS = txtB3_EtaS.Value
        End Select


        ' Reached only when every step above succeeded, so a failed save never calls
        ' FlipModificato(False).
        FlipModificato(False)

        Return True
ErroreRegistrazione:
        Return False
    End Function

    ''' <summary>
    ''' Returns False if SalvaXML raises an error, True otherwise.
    ''' </summary>
    Public Function RegistraXML(ByVal GUID_XML As String) As Boolean
        ' Any exception from SalvaXML is swallowed and reported only as False. The in-memory
        ' generator is not changed here.
        Try
            istanzaGeneratore.SalvaXML(GUID_XML)
        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Finds the zone with the highest flow temperature and proposes it, together with that same
    ''' zone's return temperature, which is not necessarily the highest return. For zones with
    ''' TMandata/TRitorno of 70/55, 80/60 and 80/65 it proposes 80 and 60, because the strict &gt;
    ''' keeps the first zone holding the maximum.
    ''' </summary>
    Private Sub ProponiTemperatureMaxZR_Analitico()
        ' A failing statement is skipped and execution continues, so the boxes still receive
        ' whatever maximums were reached.
        On Error Resume Next
        Dim maxTMandata, maxTRitorno As Double
        maxTMandata = 0
        maxTRitorno = 0

        ' When the stored method is 0, or there are no zones, or no zone's TMandata is above 0,
        ' both boxes are set to 0.
        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> 0 Then
            Dim ub As Short
            ub = progettoCorrente.IstanzaProprieta.gb_numZone
            ' Zones are read from index 1 up to gb_numZone inclusive.
            For i As Short = 1 To ub
                If progettoCorrente.IstanzaProprieta.gb_Zone(i).TMandata > maxTMandata Then
                    maxTMandata = progettoCorrente.IstanzaProprieta.gb_Zone(i).TMandata
                    maxTRitorno = progettoCorrente.IstanzaProprieta.gb_Zone(i).TRitorno
                End If
            Next
        End If

        txtTMandataProgetto.TextBox.Value = maxTMandata
        txtTRitornoProgetto.TextBox.Value = maxTRitorno

    End Sub
End Class
