' Loads a combustion generator's stored data into this user control and adjusts the form to the
' chosen calculation method and generator type. Mostra copies each property of istanzaGeneratore
' into its control. The other routines pick the fuel list, show, hide and shift panels and labels,
' attach a note tooltip and compute derived values from the current combo selections. They share
' istanzaGeneratore, combustibiliCaricati, ignoraEventoChangedCombo and Prospetto31_ACS. Every
' routine runs under On Error Resume Next, so a failing statement is skipped and the next one
' still runs.
Option Explicit On

Imports TERMOLOG.Archivi
Imports TERMOLOG.IG
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Partial Public Class ctrGEN_Combustione
    Inherits UserControl

#Region "*** Carica/Aggiorna Dati"

    ''' <summary>
    ''' Copies the stored generator values into the controls, section by section. Some statements
    ''' depend on earlier ones: the type combo is set before the fuel text is decided, and the
    ''' burner combo is set before the P_gn_env default is chosen.
    ''' </summary>
    Private Sub Mostra()
        ' With resume-next, one assignment that throws, such as an index out of range, is skipped
        ' and the remaining fields still load.
        On Error Resume Next
        CtrGEN_DatiAggiuntiviDocumenti1.init(istanzaGeneratore, Nothing)
        CtrGEN_DatiIntervento1.init(istanzaGeneratore, Nothing)
        ' The box is ticked only when the central plant matched by the generator's
        ' GUID_appartenenza has bool31 set and the building's ACS is not centralised.
        chk31.Checked = (Edificio.CentraliTermiche.Find(CType(istanzaGeneratore, clGeneratoreBase_XML).GUID_appartenenza).bool31 AndAlso Edificio.CENTRALIZZATO_ACS = False)


        'GeneraleGGR
        Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
            ' The three calculation methods map to combo positions 0, 1 and 2. Any other method
            ' leaves the combo as it was.
            Case clProgetto.METODO_DI_CALCOLO.SEMPLIFICATO
                cmbMetodoDiCalcolo.SelectedIndex = 0
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                cmbMetodoDiCalcolo.SelectedIndex = 1
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                cmbMetodoDiCalcolo.SelectedIndex = 2
        End Select
        txtNomeGen.Text = CType(istanzaGeneratore, clGeneratoreBase_XML).NomeGeneratore

        If Prospetto31_ACS Then ' flag caricato nella proprieta shared della sottoclasse e per la classe tabella R comabustibile
            ' In Prospetto 31 mode the stored value is an E_TIPOGENERATORE_PROSPETTO31 enum, so a
            ' helper converts it to a combo position. Otherwise the stored number is used directly
            ' as the index.
            cmbTipoGeneratore.SelectedIndex = clGeneratore_Gas_CombustibileFossile.Prospetto31_DAEnumerativo_AcmbTipoGeneratoreIndex(CType(istanzaGeneratore.cmbTipoGeneratore, clGeneratore_Gas_CombustibileFossile.E_TIPOGENERATORE_PROSPETTO31))
        Else

            cmbTipoGeneratore.SelectedIndex = istanzaGeneratore.cmbTipoGeneratore
        End If

        ' Reads the SelectedIndex just set above. For B3 with type 5 the fuel text is left
        ' untouched, which matches CombustibiliRispettoTipoGeneratore loading no fuel list for
        ' that case.
        If Not (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Analitico_B3 And cmbTipoGeneratore.SelectedIndex = 5) Then
            cmbTipoCombustibile.Text = CType(istanzaGeneratore, clGeneratoreBase_XML).Combustibile
        End If
        chkModulante.Checked = istanzaGeneratore.boolGeneratoreModulante


        'CTRGen_Hvac_ItemClones_Semplificato
        txtFi_gn_Pn_Semp.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_Semp
        txtFi_gn_Pn_SempMIN.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_SempMIN
        txtFi_gn_Pn_SempW.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_SempW
        txtFi_gn_Pn_SempMINW.TextBox.Value = istanzaGeneratore.Fi_gn_Pn_SempMINW
        txtWgn_Po_Semp.Value = istanzaGeneratore.Wgn_Po_Semp
        txtWaux_Pn_Semp.Value = istanzaGeneratore.Waux_Pn_Semp
        txtEta30_Semp.Value = istanzaGeneratore.Eta30_Semp
        txtEta100_Semp.Value = istanzaGeneratore.Eta100_Semp
        txtEtaS_Semp.Value = istanzaGeneratore.etaS

        'TRC Generatore
        txtFi_gn_Pn.TextBox.Value = istanzaGeneratore.Fi_gn_Pn
        txtFi_gn_PnW.TextBox.Value = istanzaGeneratore.Fi_gn_PnW
        txtEta_gn_Pn.Value = istanzaGeneratore.Eta_gn_Pn
        txtTeta_gn_test_Pn.Value = istanzaGeneratore.Teta_gn_test_Pn
        txtf_cor_Pn.Value = istanzaGeneratore.f_cor_Pn

        cmbCENED2_FunzionamentoFiamma.SelectedIndex = istanzaGeneratore.FunzionamentoFiamma


        'Anno Costruzione
        txtCENED2_AnnoCostruzione.Value = CType(istanzaGeneratore, clGeneratoreBase_XML).AnnoCostruzione

        ' GENERATORE A CONDENSAZIONE
        txtB2_EtaS.Value = istanzaGeneratore.etaS
        txtFi_gn_Pint.Value = istanzaGeneratore.Fi_gn_Pint
        txtFi_gn_PintW.Value = istanzaGeneratore.Fi_gn_PintW
        txtEta_gn_Pint.Value = istanzaGeneratore.Eta_gn_Pint
        txtTeta_gn_test_Pint.Value = istanzaGeneratore.Teta_gn_test_Pint
        txtf_cor_Pint.Value = istanzaGeneratore.f_cor_Pint

        txtFi_gn_l_Po.Value = istanzaGeneratore.Fi_gn_l_P0

        'GENERATORE
        cmbUbicazioneGeneratore.SelectedIndex = istanzaGeneratore.cmbUbicazioneGeneratore

        chkImponi_Teta_a_gn.Checked = istanzaGeneratore.boolTeta_a_gn_Imposto
        txtTeta_a_gn.Value = istanzaGeneratore.Teta_a_gn
        txtb_gn.Value = istanzaGeneratore.b_gn
        ' A True RadioBruciatoreAtmosferico selects position 0 and False selects position 1. The
        ' next block reads this selection, so this line must stay before it.
        cmbB2AtmoAriaSoff.SelectedIndex = CInt(IIf(istanzaGeneratore.RadioBruciatoreAtmosferico, 0, 1))
        txtW_aux_Po.Value = istanzaGeneratore.W_aux_P0
        txtW_aux_Pn.Value = istanzaGeneratore.W_aux_Pn
        txtW_aux_Pint.Value = istanzaGeneratore.W_aux_Pint
        txtKgn.Value = istanzaGeneratore.Kgn
        ' A stored zero counts as unset. The default then comes from the burner combo: 0.5 for
        ' position 0 and 0.75 otherwise.
        If istanzaGeneratore.P_gn_env <> 0 Then
            txtP_gn_env.Value = istanzaGeneratore.P_gn_env
        Else
            If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then
                txtP_gn_env.Value = 0.5
            Else
                txtP_gn_env.Value = 0.75
            End If
        End If

        txtTeta_w_gn_w.TextBox.Value = istanzaGeneratore.Teta_w_gn_w

        txtB3_Eta30.TextBox.Value = istanzaGeneratore.B3_Eta30
        txtB3_Eta100.TextBox.Value = istanzaGeneratore.B3_Eta100
        txtB3_EtaS.Value = istanzaGeneratore.etaS

        lockB3_Eta.Locked = istanzaGeneratore.B3_Eta_Locked

        txtB3_deltatwfl.Value = istanzaGeneratore.B3_DeltaTwfl
        txtB3_deltatwflmin.Value = istanzaGeneratore.B3_DeltaTwflMin
        txtB3_ficn.TextBox.Value = istanzaGeneratore.B3_FiCn
        txtB3_ficnmin.Value = istanzaGeneratore.B3_FiCnMin
        txtB3_firef.Value = istanzaGeneratore.B3_FiRef
        txtB3_ficnW.TextBox.Value = istanzaGeneratore.B3_FiCnW
        txtB3_ficnminW.Value = istanzaGeneratore.B3_FiCnMinW
        txtB3_firefW.Value = istanzaGeneratore.B3_FiRefW
        txtB3_kaf.Value = istanzaGeneratore.B3_Kaf
        txtB3_kbr.Value = istanzaGeneratore.B3_Kbr
        cmbB3_O2_Pm.SelectedIndex = istanzaGeneratore.B3_cmbO2_Pm
        txtB3_o2fldry.Value = istanzaGeneratore.B3_O2FlDry
        txtB3_o2fldrymin.Value = istanzaGeneratore.B3_O2FlDryMin
        cmbB3_B12.SelectedIndex = istanzaGeneratore.B3_B12
        txtB3_pchon.Value = istanzaGeneratore.B3_PchOn
        txtB3_PchonMin.Value = istanzaGeneratore.B3_PchOnMin
        cmbB3_B17.SelectedIndex = istanzaGeneratore.B3_B17
        txtB3_Pchoff.Value = istanzaGeneratore.B3_PchOff
        txtB3_tetagnwtest.Value = istanzaGeneratore.B3_TetaWTest
        txtB3_tetaagntest.Value = istanzaGeneratore.B3_TetagnTest
        txtB3_waf.Value = istanzaGeneratore.B3_Waf
        cmbB3_B18.SelectedIndex = istanzaGeneratore.B3_B18
        txtB3_wbr.Value = istanzaGeneratore.B3_Wbr
        cmbB3_Wbr_min.SelectedIndex = istanzaGeneratore.B3_cmbWbr_min
        txtB3_wbrmin.Value = istanzaGeneratore.B3_WbrMin
        txtB3_HumAir.Value = istanzaGeneratore.B3_HUMair
        txtB3_HUMfl.Value = istanzaGeneratore.B3_HUMfl
        cmbB3_B14.SelectedIndex = istanzaGeneratore.B3_PgnEnvB14
        txtB3_pgnenv.Value = istanzaGeneratore.B3_PgnEnv
        cmbB3_B13.SelectedIndex = istanzaGeneratore.B3_B13
        cmbB3_B15.SelectedIndex = istanzaGeneratore.B3_B15
        cmbB3_B16.SelectedIndex = istanzaGeneratore.B3_B16

        'SOLO D.M.
        ignoraEventoChangedCombo = True
        cmbF2.SelectedIndex = istanzaGeneratore.cmbF2
        ignoraEventoChangedCombo = False
        cmbF3_F6.SelectedIndex = istanzaGeneratore.cmbF3_F6
        cmbF4.SelectedIndex = istanzaGeneratore.cmbF4
        cmbF7.SelectedIndex = istanzaGeneratore.cmbF7
        cmbSaltoTermicoF7.SelectedIndex = istanzaGeneratore.cmbSaltoTermicoF7
        chkF2.Checked = istanzaGeneratore.chkF2
        chkGenPrima1996.Checked = istanzaGeneratore.chkGenPrima1996
        chkGenUnaStella.Checked = istanzaGeneratore.chkGenUnaStella

        'TEMPERATURE
        cmbSempAtmoAriaSoff.SelectedIndex = CInt(IIf(istanzaGeneratore.cmbTipoGeneratore = 0, istanzaGeneratore.Bruciatore_Semp, istanzaGeneratore.Bruciatore_Semp - 1))


        txtTMandataProgetto.TextBox.Value = istanzaGeneratore.TemperaturaMandataProgetto
        txtTRitornoProgetto.TextBox.Value = istanzaGeneratore.TemperaturaRitornoProgetto
        ' Shows the average test temperature with one decimal.
        lblTMediaProva.Text = Format$(istanzaGeneratore.TemperaturaMediaProva, "0.0")

        ' Proposes temperatures only when both stored flow and return values are zero. If either
        ' is still zero afterwards, the block below replaces both with the generator's defaults
        ' and reloads them into the controls.
        If istanzaGeneratore.TemperaturaMandataProgetto = 0 And istanzaGeneratore.TemperaturaRitornoProgetto = 0 Then
            ProponiTemperatureMaxZR_Analitico()
        End If

        If txtTMandataProgetto.TextBox.Value = 0 OrElse txtTRitornoProgetto.TextBox.Value = 0 Then
            istanzaGeneratore.settaTemperatureDefault()
            txtTMandataProgetto.TextBox.Value = istanzaGeneratore.TemperaturaMandataProgetto
            txtTRitornoProgetto.TextBox.Value = istanzaGeneratore.TemperaturaRitornoProgetto
            lblTMediaProva.Text = CStr(istanzaGeneratore.TemperaturaMediaProva)
        End If

        'prospetto 31
        If cmbVersioneACS_31.Items.Count > 0 Then
            cmbVersioneACS_31.SelectedIndex = istanzaGeneratore.cmbVersioneACS_31
        End If

        txtRendimentoSistemaGenerazioneACS_31.Value = istanzaGeneratore.etaGnACS_31
        txtWgn_PoACS_31.Value = istanzaGeneratore.Wgn_PoACS_31
        txtWaux_PnACS_31.Value = istanzaGeneratore.Waux_PnACS_31
        txtPn_ACS_31.Value = istanzaGeneratore.PnACS_31

    End Sub

    ''' <summary>
    ''' Refills the fuel combo only when the requested category differs from the one recorded in
    ''' combustibiliCaricati. Repeated calls with the same category keep the existing list and
    ''' selection. The field is updated after the load.
    ''' </summary>
    Private Sub CaricaCombustibiliNellaCombo(qualiCombustibili As clCollezioneCombustibili.E_QUALI_COMBUSTIBILI)
        On Error Resume Next

        If qualiCombustibili = combustibiliCaricati Then Exit Sub
        clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, qualiCombustibili)

        combustibiliCaricati = qualiCombustibili
    End Sub
    ''' <summary>
    ''' Picks the fuel category from the mode, method and type. Prospetto 31, SEMPLIFICATO and B2
    ''' always use fossil fuels. B3 uses biomass for type 6 and fossil fuels for 0–4 and 7. Type 5
    ''' and other indices leave the combo unchanged.
    ''' </summary>
    Private Sub CombustibiliRispettoTipoGeneratore()
        On Error Resume Next

        If Prospetto31_ACS Then
            CaricaCombustibiliNellaCombo(clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COMBUSTIBILE_FOSSILE)
        Else
            Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
                Case clProgetto.METODO_DI_CALCOLO.SEMPLIFICATO, clProgetto.METODO_DI_CALCOLO.Analitico_B2
                    CaricaCombustibiliNellaCombo(clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COMBUSTIBILE_FOSSILE)
                Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                    Select Case cmbTipoGeneratore.SelectedIndex
                        Case 0, 1, 2, 3
                            CaricaCombustibiliNellaCombo(clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COMBUSTIBILE_FOSSILE)
                        Case 4
                            CaricaCombustibiliNellaCombo(clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COMBUSTIBILE_FOSSILE)
                        Case 5
                            'PdC
                            'rimando scelta su progetto metodo dinamico
                        Case 6
                            CaricaCombustibiliNellaCombo(clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.BIOMASSA)
                        Case 7
                            CaricaCombustibiliNellaCombo(clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COMBUSTIBILE_FOSSILE)
                    End Select
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Configures the B3 panels for type indices 0–3. Modulating types (1, 3) show the
    ''' minimum-power panels and enable PchonMin. Condensing types (2, 3) show the condensation
    ''' panels and the lock, and highlight the efficiency fields. Other indices keep the current
    ''' visibility, but both surrounding calls still run.
    ''' </summary>
    Private Sub PreparaPerTipologia_B3()
        On Error Resume Next
        BringToFront_SendToBack()
        Select Case cmbTipoGeneratore.SelectedIndex

            Case 0
                'TRADIEVLARIX
                PanelPnMinFocolare.Visible = False
                PanelPotenzeAusiliariWbrmin.Visible = False

                txtB3_PchonMin.Enabled = False

                PanelCondensazione.Visible = False
                PanelCondensazioneEtaS.Visible = False
                lockB3_Eta.Visible = False
                txtB3_Eta30.Highlighted = False
                txtB3_Eta100.Highlighted = False

            Case 1
                '  TRADIEVLARIX MODULANTE E \D{"EF} ALLA MINIMA STANDARD
                PanelPnMinFocolare.Visible = True
                PanelPotenzeAusiliariWbrmin.Visible = True

                txtB3_PchonMin.Enabled = True

                PanelCondensazione.Visible = False
                PanelCondensazioneEtaS.Visible = False
                lockB3_Eta.Visible = False
                txtB3_Eta30.Highlighted = False
                txtB3_Eta100.Highlighted = False

            Case 2
                ' A CONDENSAZIONE NON MODULANTE
                PanelPnMinFocolare.Visible = False
                PanelPotenzeAusiliariWbrmin.Visible = False

                txtB3_PchonMin.Enabled = False

                PanelCondensazione.Visible = True
                PanelCondensazioneEtaS.Visible = True
                lockB3_Eta.Visible = True
                txtB3_Eta30.Highlighted = True
                txtB3_Eta100.Highlighted = True

                ' Condensing types overwrite PchonMin with 5 each time this runs, replacing any
                ' value loaded by Mostra.
                txtB3_PchonMin.Value = 5

            Case 3
                'A CONDENSAZIONE MODULANTE E CON TEMPERATURA FIAMMA ALLA MINIMA STANDARD
                PanelPnMinFocolare.Visible = True
                PanelPotenzeAusiliariWbrmin.Visible = True

                txtB3_PchonMin.Enabled = True

                PanelCondensazione.Visible = True
                PanelCondensazioneEtaS.Visible = True
                lockB3_Eta.Visible = True
                txtB3_Eta30.Highlighted = True
                txtB3_Eta100.Highlighted = True

                txtB3_PchonMin.Value = 5
        End Select
        ' Runs after all visibility changes in this routine, so it works with their final state.
        SistemaPannelli()
    End Sub


    ''' <summary>
    ''' Fills the generation efficiency from a fixed table keyed by generator type and version. For
    ''' example, type 1 with version 2 gives 0.75. Pairs not listed, including every version for
    ''' type 3 and version 2 for type 2, leave the current value unchanged.
    ''' </summary>
    Private Sub CalcolaEtaGnACS_Prospetto31()

        On Error Resume Next

        Select Case cmbTipoGeneratore.SelectedIndex
            Case 0

                Select Case cmbVersioneACS_31.SelectedIndex
                    Case 0
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.45
                    Case 1
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.77
                    Case 2
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.8
                End Select

            Case 1

                Select Case cmbVersioneACS_31.SelectedIndex
                    Case 0
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.4
                    Case 1
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.72
                    Case 2
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.75
                End Select

            Case 2
                Select Case cmbVersioneACS_31.SelectedIndex
                    Case 0
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.7
                    Case 1
                        txtRendimentoSistemaGenerazioneACS_31.Value = 0.9
                End Select

            Case 3

        End Select

    End Sub


    ''' <summary>
    ''' Shows the minimum-power fields only for modulating generators. Each unit label is placed 7
    ''' pixels right of the last visible box in its row. For example, when unchecked, lblUMPnSempMIN
    ''' sits at txtFi_gn_Pn_Semp.Right + 7.
    ''' </summary>
    Private Sub PnMinMax_Semplificato_Visibile()
        On Error Resume Next
        PanelPnSempMinMax.Visible = chkModulante.Checked
        txtFi_gn_Pn_SempMIN.Visible = chkModulante.Checked
        txtFi_gn_Pn_SempMINW.Visible = chkModulante.Checked
        lblUMPnSempMIN.Left = CInt(IIf(chkModulante.Checked, txtFi_gn_Pn_SempMIN.Right + 7, txtFi_gn_Pn_Semp.Right + 7))
        lblUMPnSempMINW.Left = CInt(IIf(chkModulante.Checked, txtFi_gn_Pn_SempMINW.Right + 7, txtFi_gn_Pn_SempW.Right + 7))
        ' Label277 is positioned relative to lblUMPnSempMINW, so it must be moved after that
        ' label.
        Label277.Left = lblUMPnSempMINW.Right + 7
        SistemaPannelli()
    End Sub
    ''' <summary>
    ''' Hides the 30% efficiency fields and their labels for non-modulating generators. The lock is
    ''' moved next to whichever efficiency box is still visible at the row's end.
    ''' </summary>
    Private Sub EtaMinMax_Visibile()
        On Error Resume Next
        txtEta30_Semp.Visible = chkModulante.Checked
        Label59.Visible = chkModulante.Checked
        Label58.Visible = chkModulante.Checked
        txtB3_Eta30.Visible = chkModulante.Checked
        Label139.Visible = chkModulante.Checked
        Label138.Visible = chkModulante.Checked
        lockB3_Eta.Left = CInt(IIf(chkModulante.Checked, txtB3_Eta30.Right + 7, txtB3_Eta100.Right + 7))
    End Sub
    ''' <summary>
    ''' Shows or hides the second column of B3 power fields. When hidden, each unit label moves to
    ''' the left edge of its hidden box, taking that box's place.
    ''' </summary>
    Private Sub PnRiscAcs_B3_Visibile(visibile As Boolean)
        On Error Resume Next

        PanelPotenzeAusiliariHW.Visible = visibile
        txtB3_ficnW.Visible = visibile
        txtB3_ficnminW.Visible = visibile
        txtB3_firefW.Visible = visibile

        Label30.Left = CInt(IIf(visibile, txtB3_ficnW.Right + 7, txtB3_ficnW.Left))
        Label106.Left = CInt(IIf(visibile, txtB3_ficnminW.Right + 7, txtB3_ficnminW.Left))
        Label29.Left = CInt(IIf(visibile, txtB3_firefW.Right + 7, txtB3_firefW.Left))

    End Sub
    ''' <summary>
    ''' Sets a note tooltip on the type combo, only for the SEMPLIFICATO method. The body joins
    ''' resource strings with carriage returns. Indices 4–6 get a no-note header and an empty body.
    ''' For any other index, the new empty info object is still attached.
    ''' </summary>
    Private Sub aggiornaNOTAGeneratoreSEMPLIFICATO()
        On Error Resume Next
        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.SEMPLIFICATO Then
            Dim spti As New SuperTooltipInfo
            Select Case cmbTipoGeneratore.SelectedIndex
                Case 0 'TRADIEVLARIX
                    spti.HeaderText = My.Resources.NOTA
                    spti.BodyText = My.Resources.Valore_base_riferito_a_caldaia & vbCr
                    spti.BodyText = spti.BodyText & My.Resources.installazione_all_interno_cami
                Case 1 ' TRADIEVLARIX MODULANTE E \D{"EF} ALLA MINIMA STANDARD
                    spti.HeaderText = My.Resources.NOTA
                    spti.BodyText = My.Resources.Valore_base_riferito_a_caldaia0 & vbCr
                    spti.BodyText = spti.BodyText & My.Resources.installazione_all_interno_cami
                Case 2 ' A CONDENSAZIONE NON MODULANTE
                    spti.HeaderText = My.Resources.NOTA
                    spti.BodyText = My.Resources.Valore_base_riferito_a_caldaia1 & vbCr
                    spti.BodyText = spti.BodyText & My.Resources.installazione_in_centrale_term & vbCr
                    spti.BodyText = spti.BodyText & My.Resources.temperatura_di_mandata_incondi

                Case 3 'A CONDENSAZIONE MODULANTE E CON TEMPERATURA FIAMMA ALLA MINIMA STANDARD
                    spti.HeaderText = My.Resources.NOTA
                    spti.BodyText = My.Resources.Valore_base_riferito_a_caldaia2 & vbCr
                    spti.BodyText = spti.BodyText & My.Resources.sovradimensionamento_1_riferit & vbCr
                    spti.BodyText = spti.BodyText & My.Resources.chiusura_aria_comburente_all_a & vbCr
                    spti.BodyText = spti.BodyText & My.Resources.per_classi_12_da_12_a_24_oltre

                Case 4, 5, 6
                    spti.HeaderText = My.Resources.Nessuna_nota
                    spti.BodyText = ""

            End Select
            SuperTooltip1.SetSuperTooltip(cmbTipoGeneratore, spti)
        End If
    End Sub
    ''' <summary>
    ''' Computes auxiliary power as P1 + P2 · Fi^P3 from the nominal power box, with parameters
    ''' chosen by the F4 combo and generator type. Type 0 with Fi 24 gives 40 + 0.148 × 24 = 43.552.
    ''' Type 2 gives 45 · Fi^0.48.
    ''' </summary>
    Private Function Calcola_Waux_pn_Semplificato() As Double
        On Error Resume Next
        Dim P1 As Short 'costante fissa
        Dim P2 As Double 'coef moltiplicativo di Fi
        Dim P3 As Double 'Esponente di Fi
        ' F4 position 0 differs from the other positions only for type 3: it gets the zero
        ' parameters there, while the others use 45 and 0.48.
        Dim Daperta As Boolean = (cmbF4.SelectedIndex = 0)
        If Daperta Then
            Select Case cmbTipoGeneratore.SelectedIndex
                Case 0, 1
                    P1 = 40
                    P2 = 0.148
                    P3 = 1
                Case 2
                    P1 = 0
                    P2 = 45
                    P3 = 0.48
                Case Else
                    P1 = 0
                    P2 = 0
                    P3 = 0
            End Select
        Else
            Select Case cmbTipoGeneratore.SelectedIndex
                Case 0, 1
                    P1 = 40
                    P2 = 0.148
                    P3 = 1
                Case 2
                    P1 = 0
                    P2 = 45
                    P3 = 0.48
                Case 3
                    P1 = 0
                    P2 = 45
                    P3 = 0.48
                Case Else
                    P1 = 0
                    P2 = 0
                    P3 = 0
            End Select
        End If

        ' When all three parameters are zero, the result is zero without reading the power box.
        If P1 = 0 And P2 = 0 And P3 = 0 Then
            Calcola_Waux_pn_Semplificato = 0
        Else
            Calcola_Waux_pn_Semplificato = P1 + P2 * CDbl(txtFi_gn_Pn_Semp.TextBox.Value) ^ P3
        End If
    End Function

#End Region


End Class
