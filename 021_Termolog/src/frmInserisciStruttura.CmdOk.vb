' Collects, checks and returns the data for one building element (opaque, precalculated, thermal
' bridge, ground-facing or window) entered in a dialog. CaricaCombo fills the lists and
' SistemaDesignerGeometria_RispettoStruttura adapts the geometry inputs to strutturaAttuale.Tipo.
' A change of direction in cmbVerso cascades into the group-box, exposure-factor and solar-screen
' refresh methods. cmdOk_Click then validates in a fixed order, fills in net values, saves
' remembered defaults, rebuilds ListaStrutAssociate from the association grid and closes with
' DialogResult.OK. Shared form state such as strutturaAttuale, progettoCorrente, p_idZone,
' p_idLocali and listStruttureOpache ties the methods together.
#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.Editors
Imports devDept
Imports devDept.Geometry
Imports RensaTra
Imports Newtonsoft.Json
Imports Syncfusion.Shared
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Diagram
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.XCAD2D

#End Region

Partial Public Class frmInserisciStruttura
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Each check shows a message, focuses the offending control and exits, so the dialog stays
    ''' open until every check passes; only then are net values defaulted, settings saved,
    ''' associations collected and the form closed, and callers read pIdZona, pIdLocale and
    ''' ListaStrutAssociate afterwards.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' With On Error Resume Next, a runtime error in any statement is skipped and execution
        ' goes on with the next one, so a failed lookup leaves the target variable with its
        ' previous value instead of aborting the handler.
        On Error Resume Next

        ' p_idZone is indexed in parallel with cmbZona; with no selection the lookup fails and the
        ' assignment is skipped, which is why SelectedIndex = -1 is tested explicitly and not only
        ' the id.
        pIdZona = p_idZone(cmbZona.SelectedIndex)
        ' A zone id of 0 is treated exactly like no selection.
        If cmbZona.SelectedIndex = -1 Or pIdZona = 0 Then  'la zona è obbligatoria
            MsgBox(My.Resources.Resources.E_necessario_selezionare_la_zo, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            cmbZona.Focus()
            Exit Sub
        End If

        ' The room is optional: an empty p_idLocali gives pIdLocale 0, otherwise the id is taken
        ' at the same index as cmbLocale's selection.
        If p_idLocali.Count > 0 Then
            pIdLocale = p_idLocali(cmbLocale.SelectedIndex)
        Else
            pIdLocale = 0
        End If

        ' This point is reached only with a nonzero zone id, and this direction combined with any
        ' positive zone id stops the save.
        If VERSO_DaStringaAEnum(cmbVerso.Text) = E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO And pIdZona > 0 Then
            MsgBox(My.Resources.Resources.Il_verso_di_dispersione_selezi0, MsgBoxStyle.Information, "TERMOLOG")
            cmbZona.Focus()
            Exit Sub
        End If

        ' When detraction from another structure is requested, the total area may not exceed
        ' DetraggoDa_Area: with DetraggoDa_Area 12.5 and a total of 15 the message quotes both
        ' values and the save stops, while equal values pass.
        If Me.chkDetrazione.Checked = True Then
            If DetraggoDa_Area < txtAreaTotale.Value Then
                MsgBox(My.Resources.Resources.Non_è_consentito_l_assegnament & txtAreaTotale.Value & My.Resources.Resources._m_ad_una_struttura_di_area_in & Format(DetraggoDa_Area, "#,##0.00") & " m²]")
                Exit Sub
            End If
        End If

        ' Only inputs that are both visible and editable must be positive, so fields made
        ' read-only or hidden by SistemaDesignerGeometria_RispettoStruttura (for windows or
        ' thermal bridges) skip these checks.
        If optArea.Checked Then
            If txtAreaSingola.TextBox.ReadOnly = False And txtAreaSingola.Visible = True Then
                If txtAreaSingola.TextBox.Value <= 0 Then
                    'la complessità di simulazione porta a bloccare anche il caso in cui non esista una parte trasparente
                    If strutturaAttuale.Tipo = E_TIPO_STRUTTURA.PONTE Then
                        MsgBox(My.Resources.Resources.E_necessario_digitare_la_lungh, MsgBoxStyle.Information, "TERMOLOG")

                    Else
                        MsgBox(My.Resources.Resources.E_necessario_digitare_l_area, MsgBoxStyle.Information, "TERMOLOG")

                    End If
                    txtAreaSingola.Focus()
                    Exit Sub
                End If

                Dim area_totale As Double = txtAreaSingola.TextBox.Value
                Dim area_netta As Double = txtAreaNetta.TextBox.Value
                ' Net area is clamped to the gross area: gross 10 and net 12 leaves net at 10,
                ' while a net value below gross is kept as entered.
                If area_netta > area_totale Then
                    txtAreaNetta.TextBox.Value = txtAreaSingola.TextBox.Value
                End If
            End If
        Else
            If txtAltezza1.TextBox.ReadOnly = False And txtAltezza1.Visible = True Then
                If txtAltezza1.TextBox.Value <= 0 Then
                    'la complessità di simulazione porta a bloccare anche il caso in cui non esista una parte trasparente
                    MsgBox(My.Resources.Resources.E_necessario_digitare_l_altezz, MsgBoxStyle.Information, "TERMOLOG")
                    txtAltezza1.Focus()
                    Exit Sub
                End If
            End If
            If txtBase.TextBox.ReadOnly = False And txtBase.Visible = True Then
                If txtBase.TextBox.Value <= 0 Then
                    'la complessità di simulazione porta a bloccare anche il caso in cui non esista una parte trasparente
                    MsgBox(My.Resources.Resources.E_necessario_digitare_la_base, MsgBoxStyle.Information, "TERMOLOG")
                    txtBase.Focus()
                    Exit Sub
                End If
            End If

        End If

        ' AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx enables these group
        ' boxes and preselects index 0 when it does, so a selection is demanded only when that
        ' method has switched the box on.
        If GroupBoxMaggiorazionePT.Enabled = True Then
            If cmbMaggPonteTermico_11300.SelectedIndex = -1 Then
                MsgBox(My.Resources.Resources.E_necessario_selezionare_la_ma, MsgBoxStyle.Information, "TERMOLOG")
                cmbMaggPonteTermico_11300.Focus()
                Exit Sub
            End If
        End If

        If GroupBoxPavimento_btrg.Enabled = True Then
            If cmbAmbienteConfinante_11300.SelectedIndex = -1 Then
                MsgBox(My.Resources.Resources.E_necessario_selezionare_l_amb, MsgBoxStyle.Information, "TERMOLOG")
                cmbAmbienteConfinante_11300.Focus()
                Exit Sub
            End If
        End If

        ' The azimuth is required only when the user opts to specify it; the text is compared
        ' numerically through VB's implicit conversion and the range -180 to 180 is inclusive.
        If chkSpecificaGamma.Checked = True Then
            If txtgamma.Text = "" Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_il_valor39, MsgBoxStyle.Information, "TERMOLOG")
                txtgamma.Focus()
                Exit Sub
            ElseIf txtgamma.Text < -180 OrElse txtgamma.Text > 180 Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_un_valor7, MsgBoxStyle.Information, "TERMOLOG")
                txtgamma.Focus()
                Exit Sub
            End If

        End If

        ' The tilt is always required and must lie within -90 to 90 inclusive; for thermal bridges
        ' CaricaDefaultBeta_RispettoStruttura has already set it to 0.
        If txtbeta.Text = "" Then
            MsgBox(My.Resources.Resources.E_necessario_inserire_il_valor40, MsgBoxStyle.Information, "TERMOLOG")
            txtbeta.Focus()
            Exit Sub
        Else
            If txtbeta.Text < -90 OrElse txtbeta.Text > 90 Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_un_valor8, MsgBoxStyle.Information, "TERMOLOG")
                txtbeta.Focus()
                Exit Sub

            End If
        End If

        ' The flags decide which entered heights become remembered defaults, and Save writes them
        ' to user settings at once.
        If p_SalvaSettingsOpaca = True Then
            My.Settings.H1Opaca = txtAltezza1.TextBox.Value
            My.Settings.H2Opaca = txtAltezza2.TextBox.Value
            My.Settings.Save()
        End If
        If p_SalvaSettingsPonte = True Then
            My.Settings.H1PonteV = txtAltezza1.TextBox.Value
            My.Settings.Save()
        End If


        ' Net values left at zero or below are taken from the gross ones: in area mode the single
        ' and total areas are copied, in dimension mode both heights and the base are copied too.
        If optArea.Checked = True Then
            Dim area_netta_ As Double = txtAreaNetta.TextBox.Value
            If area_netta_ <= 0 Then
                'se l'area netta non è stata assegnata
                txtAreaNetta.TextBox.Value = txtAreaSingola.TextBox.Value
                txtAreaTotaleNetta.Value = txtAreaTotale.Value
            End If
        Else
            Dim area_totale_netta As Double = txtAreaTotaleNetta.Value
            If area_totale_netta <= 0 Then
                txtAltezza1Netta.TextBox.Value = txtAltezza1.TextBox.Value
                txtAltezza2Netta.TextBox.Value = txtAltezza2.TextBox.Value
                txtBaseNetta.TextBox.Value = txtBase.TextBox.Value
                txtAreaTotaleNetta.Value = txtAreaTotale.Value
            End If
        End If

        ' The list is cleared on every OK so entries from an earlier attempt are dropped; it is
        ' refilled only for a thermal bridge that is not a generic ZNR dispersion and whose
        ' association tab is present.
        ListaStrutAssociate.Clear()
        If strutturaAttuale.Tipo = E_TIPO_STRUTTURA.PONTE And p_disp_di_ZNR_generica = False And TabControl1.TabPages.Contains(TabPageAssociazioni) Then
            Dim K As Integer
            Dim i As Integer

            ' Grid rows start at 1; a Tag of 0 in column 1 marks a row to skip, and column 2's Tag
            ' indexes listStruttureOpache, so a ticked row whose column 2 Tag is 3 adds
            ' listStruttureOpache(3).
            For i = 1 To gridAssociazioni.RowCount

                If gridAssociazioni(i, 1).Tag = 0 Then Continue For
                K = gridAssociazioni(i, 2).Tag
                If gridAssociazioni(i, 1).CellValue Then
                    ListaStrutAssociate.Add(listStruttureOpache(K))
                End If
            Next i
        End If

        ' Stores the user's group entries so that RiempiComboItemsUtente in CaricaCombo can reload
        ' them next time.
        Call helper.SalvaComboItemsUtente(cmbGruppo)
        ' Tax-bonus data are recorded only when the intervention control exists.
        If ctrIntervento IsNot Nothing Then
            BonusFiscali_Registra()
        End If

        ' Setting DialogResult before Close lets the code that showed the dialog tell OK apart
        ' from the Cancel path in cmdAnnulla_Click.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Thermal bridges get a tilt of 0 with the tilt panel locked; every other type takes its
    ''' default from clDispersione_11300 for the current project and the structure's type and id.
    ''' </summary>
    Private Sub CaricaDefaultBeta_RispettoStruttura()

        On Error Resume Next
        Select Case strutturaAttuale.Tipo
            Case E_TIPO_STRUTTURA.PONTE
                PanelBeta.Enabled = False
                txtbeta.Text = 0
            Case Else
                txtbeta.Text = Archivi.Edificio.clDispersione_11300.From_Struttura_To_Beta_Default(progettoCorrente, strutturaAttuale.Tipo, strutturaAttuale.id)
        End Select

    End Sub

    ''' <summary>
    ''' The roof combo and its label are shown only when the project has a summer calculation and
    ''' the structure is opaque of type E_COPERTURA or Soffitto; in every other case both are
    ''' hidden.
    ''' </summary>
    Private Sub AggiornaForm_Tetto_per_CarichiEstivi()

        On Error Resume Next
        Dim Show_combo_tetto As Boolean = False
        If progettoCorrente.HO_CalcoloProgetto_Estivo Then

            Select Case strutturaAttuale.Tipo
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    Select Case strutturaAttuale.TipoOpaca

                        Case E_TIPO_OPACA.E_COPERTURA
                            Show_combo_tetto = True
                        Case E_TIPO_OPACA.E_COPERTURA
                            Show_combo_tetto = True
                        Case E_TIPO_OPACA.Soffitto
                            Show_combo_tetto = True

                    End Select
            End Select
        End If

        Label5.Visible = Show_combo_tetto
        cmbTetto.Visible = Show_combo_tetto
    End Sub

    ''' <summary>
    ''' All three group boxes are disabled first, so each call rebuilds their state from the current
    ''' direction alone; for a thermal bridge the association box opens for any non-horizontal
    ''' direction unless it is a generic ZNR dispersion, and a horizontal direction also unticks the
    ''' association.
    ''' </summary>
    Private Sub AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()
        On Error Resume Next
        GroupBoxPonte.Enabled = False
        GroupBoxMaggiorazionePT.Enabled = False
        GroupBoxPavimento_btrg.Enabled = False
        If strutturaAttuale.Tipo = E_TIPO_STRUTTURA.PONTE Then
            If VERSO_DaStringaAEnum(Me.cmbVerso.Text) <> E_VERSO.ORIZZONTALE Then
                If p_disp_di_ZNR_generica = False Then
                    GroupBoxPonte.Enabled = True
                End If
            Else
                chkAssociaPonte.Checked = False
                GroupBoxPonte.Enabled = False
            End If
            GroupBoxPonte.BringToFront()
        Else
            ' The bridge percentage increase applies only when thermal bridges are not computed
            ' analytically, and only to walls (opaque or precalculated) not facing "terreno"; a
            ' horizontal direction keeps it disabled, and an empty choice is set to index 0, the
            ' no-increase item.
            If progettoCorrente.boolAnalitico_PontiTermici = False Then
                If strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And strutturaAttuale.TipoOpaca = E_TIPO_OPACA.E_PARETE Or strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And strutturaAttuale.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PARETE Then
                    If Not (Me.cmbVerso.Text.ToLower() = "terreno") Then
                        If VERSO_DaStringaAEnum(Me.cmbVerso.Text) <> E_VERSO.ORIZZONTALE Then
                            GroupBoxMaggiorazionePT.Enabled = True
                        Else
                            GroupBoxMaggiorazionePT.Enabled = False
                        End If
                        If cmbMaggPonteTermico_11300.SelectedIndex = -1 Then
                            cmbMaggPonteTermico_11300.SelectedIndex = 0
                        End If
                        GroupBoxMaggiorazionePT.BringToFront()
                    End If
                End If
            End If
            ' Ground parameters are offered only when ground-facing structures are not computed
            ' analytically; the direction text "terreno" is matched in any case, and an empty
            ' choice defaults to the first item, floor on ground.
            If progettoCorrente.boolAnalitico_StruttureVersoTerreno = False Then
                If strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And (strutturaAttuale.TipoOpaca = E_TIPO_OPACA.E_PARETE Or strutturaAttuale.TipoOpaca = E_TIPO_OPACA.E_COPERTURA Or strutturaAttuale.TipoOpaca = E_TIPO_OPACA.Soffitto) Or strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And (strutturaAttuale.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PARETE Or strutturaAttuale.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PARETE) Or strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And strutturaAttuale.TipoOpaca = E_TIPO_OPACA.E_COPERTURA Or strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And strutturaAttuale.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PARETE Or
                 strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And strutturaAttuale.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PAVIMENTO Then
                    If Me.cmbVerso.Text.ToLower() = "terreno" Then
                        If VERSO_DaStringaAEnum(Me.cmbVerso.Text) <> E_VERSO.ORIZZONTALE Then
                            GroupBoxPavimento_btrg.Enabled = True
                        Else
                            GroupBoxPavimento_btrg.Enabled = False
                        End If
                        If cmbAmbienteConfinante_11300.SelectedIndex = -1 Then
                            cmbAmbienteConfinante_11300.SelectedIndex = 0
                        End If
                        GroupBoxPavimento_btrg.BringToFront()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' "esterno" in any case selects the include option and any other direction selects exclude;
    ''' the refresh calls then follow in this order: group boxes, exposure factor, solar screen.
    ''' </summary>
    Private Sub cmbVerso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVerso.SelectedIndexChanged

        On Error Resume Next
        If Me.cmbVerso.Text.ToLower() = "esterno" Then
            Me.RadioIncludi.Checked = True
            Me.RadioEscludi.Checked = False
        Else
            Me.RadioIncludi.Checked = False
            Me.RadioEscludi.Checked = True
        End If

        Call AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()
        Call Aggiorna_e()
        Call ApportiSolari_PreparaSchermo()
        Call ApportiSolari_ControlloTab()

    End Sub

    ''' <summary>
    ''' The direction index picks the exposure factor, for example index 2 gives 1.10 and index 7
    ''' gives 1.05, while an index outside 0 to 8 leaves the text unchanged; the field then stays
    ''' editable only when the direction text is exactly "Esterno", otherwise it shows "-" and
    ''' becomes read-only.
    ''' </summary>
    Private Sub Aggiorna_e()

        On Error Resume Next
        txtFattoreEsposizione.ReadOnly = False
        Select Case Me.cmbDir.ComboBox.SelectedIndex
            Case 0
                Me.txtFattoreEsposizione.Text = Format(1.2, "#,##0.00")
            Case 1
                Me.txtFattoreEsposizione.Text = Format(1.15, "#,##0.00")
            Case 2
                Me.txtFattoreEsposizione.Text = Format(1.1, "#,##0.00")
            Case 3
                Me.txtFattoreEsposizione.Text = Format(1, "#,##0.00")
            Case 4
                Me.txtFattoreEsposizione.Text = Format(1.2, "#,##0.00")
            Case 5
                Me.txtFattoreEsposizione.Text = Format(1.15, "#,##0.00")
            Case 6
                Me.txtFattoreEsposizione.Text = Format(1.1, "#,##0.00")
            Case 7
                Me.txtFattoreEsposizione.Text = Format(1.05, "#,##0.00")
            Case 8
                Me.txtFattoreEsposizione.Text = Format(1, "#,##0.00")
        End Select
        If Me.cmbVerso.Text = "Esterno" Then
            Me.txtFattoreEsposizione.ReadOnly = False
        Else
            Me.txtFattoreEsposizione.Text = "-"
            Me.txtFattoreEsposizione.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' The azimuth is first realigned to the new direction, then the automatic azimuth lock is
    ''' cleared, and only afterwards is the exposure factor refreshed.
    ''' </summary>
    Private Sub cmbDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDir.Changed

        On Error Resume Next
        Call DatiCoerenti_Direzione_Gamma(True)
        bloccaOrientamento_Gamma_Automatico = False

        Call Aggiorna_e()

    End Sub

    ''' <summary>
    ''' Lets the caller preset the screening choice; an index outside the list raises an error that
    ''' is skipped, leaving the selection as it was.
    ''' </summary>
    Public Sub SettaCmbSchermoDellaStrutturaComeDefault(_schermo_ As Integer)

        On Error Resume Next
        cmbSchermo_11300.SelectedIndex = _schermo_

    End Sub

    ''' <summary>
    ''' Stores the opaque structures that the association grid points to through its column 2 Tag
    ''' values, which cmdOk_Click later uses to index this list, then refreshes the association
    ''' choices.
    ''' </summary>
    Public Sub EunPonteTermico(_listStruttureOpache As List(Of clElementoComboOpaca))

        On Error Resume Next
        listStruttureOpache = _listStruttureOpache
        Call AggiornaComboAssociazioniPerPT_ConZonaLocale()

    End Sub

    ''' <summary>
    ''' Sets the caption and geometry mode per type: thermal bridges are entered as a length in
    ''' metres in area mode only, ground structures in area mode only, and windows in dimension mode
    ''' with read-only fields, which the OK checks then skip.
    ''' </summary>
    Private Sub SistemaDesignerGeometria_RispettoStruttura()


        On Error Resume Next
        Select Case strutturaAttuale.Tipo

            Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Me.Text = "Struttura precalcolata"
                Me.optArea.Checked = True
                Me.optArea.Enabled = True
                Me.optDimensioni.Enabled = True
            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Me.Text = "Struttura opaca"
                Me.optArea.Checked = True
                Me.optArea.Enabled = True
                Me.optDimensioni.Enabled = True
            Case E_TIPO_STRUTTURA.PONTE
                Me.Text = "Ponte termico"
                Me.optArea.Checked = True
                Me.optArea.Enabled = False
                Me.optDimensioni.Enabled = False
                Me.PanelDimensioni.Visible = False
                Me.lblArea.Text = "Lunghezza"
                Me.lblAreaTotale.Text = "Lunghezza totale"
                Me.lblUMArea.Text = "m"
                Me.lblUMAreaTotale.Text = "m"
                Me.txtAreaNetta.TextBox.ReadOnly = True
            Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                Me.Text = "Struttura verso terreno"
                Me.optArea.Enabled = False
                Me.optDimensioni.Enabled = False
                Me.optArea.Checked = True
                Me.PanelDimensioni.Visible = False
            Case E_TIPO_STRUTTURA.FINESTRA
                Me.Text = "Finestra"
                Me.txtAltezza1.TextBox.ReadOnly = True
                Me.txtBase.TextBox.ReadOnly = True
                Me.txtAltezza1Netta.TextBox.ReadOnly = True
                Me.txtBaseNetta.TextBox.ReadOnly = True
                Me.optArea.Enabled = False
                Me.optDimensioni.Enabled = False
                Me.optDimensioni.Checked = True
                Me.PanelArea.Enabled = False
                Me.lblAltezza2.Enabled = False
                Me.txtAltezza2.TextBox.ReadOnly = True
                Me.lblUM2.Visible = False
                Me.txtAltezza2Netta.TextBox.ReadOnly = True
        End Select
    End Sub

    ''' <summary>
    ''' The solar screen choice is shown only for opaque or precalculated structures not facing
    ''' "terreno", and index 1 is selected when nothing has been chosen yet.
    ''' </summary>
    Private Sub ApportiSolari_PreparaSchermo()

        On Error Resume Next
        If strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA Or
                                 strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA Or
                                 strutturaAttuale.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
            If Me.cmbVerso.Text.ToLower() = "terreno" Then
                Me.lblSchermo.Visible = False
                Me.cmbSchermo_11300.Visible = False
            Else
                Me.lblSchermo.Visible = True
                Me.cmbSchermo_11300.Visible = True
                If Me.cmbSchermo_11300.SelectedIndex = -1 Then
                    Me.cmbSchermo_11300.SelectedIndex = 1 '1/10  medio
                End If
            End If
        Else
            Me.lblSchermo.Visible = False
            Me.cmbSchermo_11300.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Saved user groups are loaded first and the built-in facade list is added only when none
    ''' exist; DropDown style lets the user type a new group, which SalvaComboItemsUtente stores on
    ''' OK. Index 0 of the increase list is the no-increase item that the group-box refresh
    ''' preselects.
    ''' </summary>
    Private Sub CaricaCombo()

        On Error Resume Next
        cmbGruppo.Items.Clear()
        Call helper.RiempiComboItemsUtente(cmbGruppo)
        If cmbGruppo.Items.Count = 0 Then
            cmbGruppo.Items.Add("(nessuno)")
            cmbGruppo.Items.Add("Facciata N")
            cmbGruppo.Items.Add("Facciata S")
            cmbGruppo.Items.Add("Facciata E")
            cmbGruppo.Items.Add("Facciata W")
            cmbGruppo.Items.Add("Copertura")
        End If
        cmbGruppo.DropDownStyle = ComboBoxStyle.DropDown
        Me.cmbAmbienteConfinante_11300.Items.Clear()
        Me.cmbAmbienteConfinante_11300.Items.Add("Pavimento controterra")
        Me.cmbAmbienteConfinante_11300.Items.Add("Parete controterra")
        Me.cmbAmbienteConfinante_11300.Items.Add("Pavimento su vespaio aerato")
        Me.cmbMaggPonteTermico_11300.Items.Clear()
        Me.cmbMaggPonteTermico_11300.Items.Add("- Nessuna maggiorazione -")
        Me.cmbMaggPonteTermico_11300.Items.Add("Parete con isolamento dall'esterno (a cappotto) senza aggetti/balconi e ponti termici corretti [5%]")
        Me.cmbMaggPonteTermico_11300.Items.Add("Parete con isolamento dall'esterno (a cappotto) con aggetti/balconi  [15%]")
        Me.cmbMaggPonteTermico_11300.Items.Add("Parete omogenea in mattoni pieni o in pietra (senza isolante)  [5%]")
        Me.cmbMaggPonteTermico_11300.Items.Add("Parete a cassa vuota con mattoni forati (senza isolante)  [10%]")
        Me.cmbMaggPonteTermico_11300.Items.Add("Parete a cassa vuota con isolamento nell'intercapedine (ponte termico corretto)  [10%]")
        Me.cmbMaggPonteTermico_11300.Items.Add("Parete a cassa vuota con isolamento nell'intercapedine (ponte termico non corretto)  [20%]")
        Me.cmbMaggPonteTermico_11300.Items.Add("Pannello prefabbricato in calcestruzzo con pannello isolante all'interno  [30%]")

        Call RiempiComboSchermatura_Opaca(Me.cmbSchermo_11300)

        Call Archivi.Edificio.clDispersione_11300.CaricaCombo_Tetto(cmbTetto)


    End Sub

End Class
