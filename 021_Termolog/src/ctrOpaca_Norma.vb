' Edits the check settings of one opaque structure. New_Load copies the fields of istanzaOpaca
' into the controls and Registra writes the controls back into the same fields.
' LavoroSuArchivioGenerale (archive mode) and VisualizzaComeCERTIFICATORE decide which panels show
' and whether town, year and limits come from the structure or from the project in ClGlobal.prog,
' so both flags and istanzaOpaca must be set before New_Load. Choosing a town can open the town
' dialog and, in archive mode, replace the limits choice. Several handlers change each other's
' checkboxes, so the order of assignments in New_Load decides the final state.
Imports RensaTra.Controlli
Imports Termolog.Strumenti
Imports Termolog.Archivi

Public Class ctrOpaca_Norma

    ''' <summary>
    ''' Database name passed to the town and limits lookups.
    ''' </summary>
    Public nomeDb As String

    ''' <summary>
    ''' Structure being edited. New_Load reads it and Registra writes it, so it must be assigned
    ''' before either is called.
    ''' </summary>
    Public istanzaOpaca As Archivi.Elementi.Opaca

    Public LavoroSuArchivioGenerale As Boolean
    Public VisualizzaComeCERTIFICATORE As Boolean

#Region "EVENTI"
    ''' <summary>
    ''' Raised by the link label so the host can open its own form. The control does nothing else
    ''' with this click.
    ''' </summary>
    Public Event Glaser_MostraFormCC(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised with Nothing arguments when automatic checks are switched on, so the host can run its
    ''' own update.
    ''' </summary>
    Public Event cmbDisperdeVerso_SelectedIndexChanged(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Climate-zone index of the current town, refreshed each time New_Load sets the town text.
    ''' </summary>
    Public p_IndiceZonaComune As Integer
#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' The item order is part of the stored data: Registra saves SelectedIndex as Esposizione
        ' and New_Load restores it by index. Index 0 is the no-irradiation entry, 1 is horizontal
        ' and 2 to 9 are the compass points. Default index 3 selects "S".
        With Me.cmbOrientamento
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(My.Resources.NoIrraggiamento)
            .Items.Add(My.Resources._orizzontale)
            .Items.Add("N")
            .Items.Add("S")
            .Items.Add("E")
            .Items.Add("W")
            .Items.Add("NW")
            .Items.Add("NE")
            .Items.Add("SW")
            .Items.Add("SE")
            .SelectedIndex = 3
            .EndUpdate()
        End With

        ' Index order matters: AbilitaDisabilitaCipAnteopera tests indexes 2 and 3 (the last two
        ' entries), and Registra stores the index as Insufflaggio.
        Me.CmbIsolamento.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CmbIsolamento.Items.Add("Nessun isolamento")
        Me.CmbIsolamento.Items.Add("Cappotto esterno")
        Me.CmbIsolamento.Items.Add("Cappotto interno")
        Me.CmbIsolamento.Items.Add("Insufflaggio")

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtCip, 100, 2, 0)

        Me.tipIntervento.SetMsgTip(Programma.File_Tooltip, "000061_Strutture_VerificaHprimoT", Programma.Folder_ImmaginiHelp)
        Me.tipVerificheAuto.SetMsgTip(Programma.File_Tooltip, "000062_Strutture_SottoporreVerifica", Programma.Folder_ImmaginiHelp)

        ' At construction the flags are still False, so the tips always start visible. New_Load
        ' sets their visibility again once the host has set the flags.
        Me.tipVerificheAuto.Visible = Not LavoroSuArchivioGenerale
        Me.tipIntervento.Visible = Not LavoroSuArchivioGenerale

        ClGlobal.RiempiComboConLimitiNormativeEUtente(Me.cmbLimiti, LimitiENormative.TESTI_LimitiNormativeELimitiUtente)

    End Sub

    Private Sub chkCip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCip.CheckedChanged

        AbilitaDisabilitaCipAnteopera()

    End Sub

    ''' <summary>
    ''' The Cip label and box are enabled only when all three conditions hold: the project is one of
    ''' the two certification intervention types tested here, the insulation index is 2 or 3, and
    ''' chkCip is checked. With no project loaded, soloCertificazione stays False and both stay
    ''' disabled.
    ''' </summary>
    Private Sub AbilitaDisabilitaCipAnteopera()

        On Error Resume Next

        Dim soloCertificazione As Boolean

        If Not ClGlobal.prog Is Nothing Then
            soloCertificazione = ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.certificaz_maxmq_350_25 OrElse
                ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.certificaz_minmq_350_25
        End If

        soloCertificazione = soloCertificazione AndAlso (Me.CmbIsolamento.SelectedIndex = 2 OrElse Me.CmbIsolamento.SelectedIndex = 3)
        soloCertificazione = soloCertificazione AndAlso Me.chkCip.Checked

        Me.lblCip.Enabled = soloCertificazione
        Me.txtCip.Enabled = soloCertificazione

    End Sub

    Private Sub CmbIsolamento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbIsolamento.SelectedIndexChanged

        AbilitaDisabilitaCipAnteopera()

    End Sub

    Private Sub cmbComune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbComune.KeyDown

        On Error Resume Next
        ' Enter starts a search with chiamatoAllInizio left False, so the search gives feedback
        ' about how many towns matched.
        If e.KeyCode = Windows.Forms.Keys.Enter Then Call Struttura_CercaComune(, True)
    End Sub

    Private Sub cmbComune_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComune.SelectedIndexChanged

        On Error Resume Next

        ' A zero result from getTmax for the typed town makes the user choose whether to open the
        ' town dialog. The limits check then runs whatever the answer.
        If Archivi.Elementi.Comune.getTmax(Me.cmbComune.Text, nomeDb) = 0 Then
            If MsgBox(My.Resources.Attenzione_il_comune_che_hai_s, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Call Calcolo_CalcolaComune()
            End If
        End If

        Call Controllo_Comune_Limiti()
    End Sub

    Private Sub cmbLimiti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLimiti.SelectedIndexChanged
        Call Controllo_Comune_Limiti()
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        RaiseEvent Glaser_MostraFormCC(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Runs only while the selector is meant to be shown. With no project this is always; with a
    ''' project, only when not in certifier view. The limits change only in archive mode: if the
    ''' current limits text is not among the names allowed for the town, the first allowed name
    ''' replaces it. Example: allowed {"A","B"} and current "C" gives "A"; current "B" is kept. A
    ''' null or empty list leaves the limits untouched.
    ''' </summary>
    Private Sub Controllo_Comune_Limiti()

        On Error Resume Next

        Dim bVisualizzaSelezioneComuniLimiti As Boolean = True

        If Not ClGlobal.prog Is Nothing Then bVisualizzaSelezioneComuniLimiti = Not VisualizzaComeCERTIFICATORE
        If bVisualizzaSelezioneComuniLimiti Then
            If LavoroSuArchivioGenerale Then
                Dim listaNomiLimitiAmmessi As List(Of String)
                listaNomiLimitiAmmessi = Archivi.LimitiENormative.NomeLimitiDefaultRispettoComune(nomeDb, Me.cmbComune.Text)
                If Not listaNomiLimitiAmmessi Is Nothing AndAlso listaNomiLimitiAmmessi.Count > 0 Then
                    'il limite attuale non corrisponde nemmeno a uno dei limiti ammessi?
                    If Not listaNomiLimitiAmmessi.Contains(Me.cmbLimiti.Text) Then
                        'se non è un limite alllora lo cambiomo in favore del primo limite ammesso
                        Me.cmbLimiti.Text = listaNomiLimitiAmmessi(0)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub Calcolo_CalcolaComune()

        On Error Resume Next

        ' In project mode the dialog also receives the shared hourly engine. Using disposes the
        ' form once the modal dialog closes.
        Using fc As New ArchiviUI.Comune.frm_Comune(Me.cmbComune.Text)
            If Not LavoroSuArchivioGenerale Then fc.MotoreOrario = ClGlobal.motoreh
            fc.ShowDialog()
        End Using

    End Sub

    Private Sub Struttura_CercaComune(Optional ByVal chiamatoAllInizio As Boolean = False,
                                      Optional ByVal forza As Boolean = False)

        On Error Resume Next

        ' The item count read after this call decides what happens next.
        Call Archivi.Elementi.Comune.CercaComune_SqlCE(Me.cmbComune)

        ' When called at start-up, the combo is only filled, with no message or dropdown.
        If Not chiamatoAllInizio Then
            If Me.cmbComune.Items.Count = 0 Then
                MsgBox(My.Resources.Nessun_comune_in_archivio_cont, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.cmbComune.Focus()
            Else
                ' Several matches open the dropdown so the user can pick one. A single match is
                ' selected directly, and that selection fires cmbComune_SelectedIndexChanged,
                ' which runs the zero-temperature prompt and the limits check.
                If Me.cmbComune.Items.Count > 1 Then
                    Me.cmbComune.DroppedDown = True
                    Me.cmbComune.Focus()
                    Call Controllo_Comune_Limiti()
                Else
                    Me.cmbComune.SelectedIndex = 0
                    Me.cmbComune.DroppedDown = False
                End If
                ' With several matches the current text is checked here, because no selection
                ' event has fired yet.
                If Me.cmbComune.Items.Count > 1 AndAlso Archivi.Elementi.Comune.getTmax(Me.cmbComune.Text, nomeDb) = 0 Then
                    If MsgBox(My.Resources.Attenzione_il_comune_che_hai_s, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        Call Calcolo_CalcolaComune()
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub cmbOrientamento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrientamento.SelectedIndexChanged

        On Error Resume Next
        ' A non-empty Tag suspends the automatic phase-shift toggle. An empty or unset Tag lets it
        ' run.
        If Me.cmbOrientamento.Tag <> "" Then Exit Sub

        ' North-facing orientations clear the phase-shift check and every other entry sets it,
        ' including the no-irradiation and horizontal entries.
        Select Case Me.cmbOrientamento.Text
            Case "N", "NW", "NE"
                Me.chkSfasa.Checked = False
            Case Else
                Me.chkSfasa.Checked = True
        End Select
    End Sub

    Private Sub chkVerificheAutomatiche_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVerificheAutomatiche.CheckedChanged

        On Error Resume Next

        'evita ricorsione
        If Me.chkVerificheAutomatiche.Tag = "A" Then Exit Sub

        ' Tag "A" is set by New_Load so that loading a saved value neither raises this event nor
        ' repeats the enabling below.
        If Me.chkVerificheAutomatiche.Checked Then RaiseEvent cmbDisperdeVerso_SelectedIndexChanged(Nothing, Nothing)

        ' With automatic checks on, the manual transmittance and phase-shift boxes are locked and
        ' the U-prima entry is enabled. With them off, the reverse.
        Me.chkTrasmittanza.Enabled = Not Me.chkVerificheAutomatiche.Checked
        Me.chkSfasa.Enabled = Not Me.chkVerificheAutomatiche.Checked

        Me.txtboxUprima.Enabled = Me.chkVerificheAutomatiche.Checked
        Me.LabelUprima.Enabled = Me.chkVerificheAutomatiche.Checked

        'SUPERBONUS
        If Not LavoroSuArchivioGenerale AndAlso ClGlobal.prog.SuperBonusProgettista Then
            Me.txtboxUprima.Enabled = True
            Me.LabelUprima.Enabled = True
        End If

    End Sub

    Private Sub txtboxUprima_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtboxUprima.KeyPress
        ' Only digits and the current culture's decimal separator are accepted, as decided by the
        ' helper through e.Handled.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec())))
    End Sub

    Private Sub chkVerificheAutomatiche_EnabledChanged(sender As Object, e As EventArgs) Handles chkVerificheAutomatiche.EnabledChanged
        ' U-prima follows the enabled state of the automatic-checks box, except in project mode
        ' for a SuperBonus designer, where it stays enabled.
        Me.txtboxUprima.Enabled = Me.chkVerificheAutomatiche.Enabled
        Me.LabelUprima.Enabled = Me.chkVerificheAutomatiche.Enabled

        'SUPERBONUS
        If Not LavoroSuArchivioGenerale AndAlso ClGlobal.prog.SuperBonusProgettista Then
            Me.txtboxUprima.Enabled = True
            Me.LabelUprima.Enabled = True
        End If

    End Sub

    Private Sub chkSfasa_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSfasa.CheckedChanged
    End Sub

    Private Sub chkIgro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIgro.CheckedChanged
    End Sub

    Private Sub cmbAmbienteEsterno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmbienteEsterno.SelectedIndexChanged
        On Error Resume Next
        ' Shows the value for the chosen external environment with one decimal, for example 1 as
        ' "1.0". Registra later parses this text back into Btrx.
        Me.txtBtr_x.Text = Format(ClGlobal.DammiValoreBTRX(Me.cmbAmbienteEsterno.SelectedIndex), "0.0")
    End Sub

    ''' <summary>
    ''' Enables insulation, intervention and automatic checks by the project's intervention type.
    ''' Three certification types get insulation and automatic checks but no intervention flag. The
    ''' height-ratio type gets all of them. New construction, one-floor extension and the two
    ''' structure-change types get only the intervention flag. Any other type disables all four.
    ''' With no project, only the Cip panel visibility changes.
    ''' </summary>
    Private Sub initForm()

        If Not ClGlobal.prog Is Nothing Then

            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.certificaz_maxmq_350_25, clProgetto.E_INTERVENTI_LEGGE90.certificaz_minmq_350_25, clProgetto.E_INTERVENTI_LEGGE90.certificaz_minmq_500_25
                    Me.CmbIsolamento.Enabled = True
                    Me.lblisolamento.Enabled = True
                    Me.chkIntervento.Enabled = False
                    Me.chkVerificheAutomatiche.Enabled = True
                Case clProgetto.E_INTERVENTI_LEGGE90.limite_rapporto_alt_50
                    Me.CmbIsolamento.Enabled = True
                    Me.lblisolamento.Enabled = True
                    Me.chkIntervento.Enabled = True
                    Me.chkVerificheAutomatiche.Enabled = True
                Case clProgetto.E_INTERVENTI_LEGGE90.Ampliamento_1piano, clProgetto.E_INTERVENTI_LEGGE90.nuova_costrz, clProgetto.E_INTERVENTI_LEGGE90.ProgModStrutture_ClimaMite, clProgetto.E_INTERVENTI_LEGGE90.ProgModStrutture_ClimaFredd
                    Me.CmbIsolamento.Enabled = False
                    Me.lblisolamento.Enabled = False
                    Me.chkIntervento.Enabled = True
                    Me.chkVerificheAutomatiche.Enabled = False
                Case Else
                    Me.lblisolamento.Enabled = False
                    Me.CmbIsolamento.Enabled = False
                    Me.chkIntervento.Enabled = False
                    Me.chkVerificheAutomatiche.Enabled = False
            End Select

        End If

        Me.PanelCip.Visible = Not VisualizzaComeCERTIFICATORE

    End Sub

    ''' <summary>
    ''' In a SuperBonus project this forces the intervention panel and verification panel visible,
    ''' hides the automatic-checks box and the Cip panel, and enables intervention and insulation.
    ''' U-prima shows only for the designer role. Otherwise only the archive-specific panel is
    ''' toggled.
    ''' </summary>
    Private Sub mostraNascondiPannelloVerifiche()

        On Error Resume Next

        'SUPERBONUS
        If Not ClGlobal.prog Is Nothing AndAlso ClGlobal.prog.SuperBonus Then

            Me.PanelIntervento.Visible = True
            Me.Panel_RelX.Visible = False
            Me.Panel_ChkVerifiche.Visible = True
            Me.LabelUprima.Visible = ClGlobal.prog.SuperBonusProgettista
            Me.txtboxUprima.Visible = ClGlobal.prog.SuperBonusProgettista

            Me.chkVerificheAutomatiche.Visible = False
            Me.tipVerificheAuto.Visible = False

            Me.PanelCip.Visible = False

            Me.chkIntervento.Enabled = True
            Me.lblisolamento.Enabled = True
            Me.CmbIsolamento.Enabled = True

        Else

            Me.Panel_RelX.Visible = Not VisualizzaComeCERTIFICATORE AndAlso LavoroSuArchivioGenerale

        End If

    End Sub

    Public Sub Reset()

        ' Restores defaults. Unchecking automatic checks runs its CheckedChanged handler, because
        ' Tag is not "A" here, before U-prima is explicitly disabled below.
        Me.chkIgro.Checked = True

        Me.chkSfasa.Checked = True
        Me.chkTrasmittanza.Checked = True

        Me.chkGlaserAuto.Checked = True

        Me.chkVerificheAutomatiche.Checked = False
        Me.chkIntervento.Checked = False

        Me.txtboxUprima.Enabled = False
        Me.LabelUprima.Enabled = False

        'superbonus
        If Not LavoroSuArchivioGenerale AndAlso ClGlobal.prog.SuperBonusProgettista Then
            Me.txtboxUprima.Enabled = True
            Me.LabelUprima.Enabled = True
        End If

        Me.chkCip.Checked = True
        Me.txtCip.Value = 0

        Me.CmbIsolamento.SelectedIndex = 0

        Me.txtboxUprima.Text = CStr(0.0)

    End Sub

    Public Sub New_Load(p_nonfarloora As Boolean, p_irraggia As Double)

        Me.tipVerificheAuto.Visible = Not LavoroSuArchivioGenerale
        Me.tipIntervento.Visible = Not LavoroSuArchivioGenerale
        Me.Panel_RelX.Visible = Not VisualizzaComeCERTIFICATORE AndAlso LavoroSuArchivioGenerale
        Me.Panel_ChkVerifiche.Visible = Not VisualizzaComeCERTIFICATORE
        Me.PanelOrientamento.Visible = Not VisualizzaComeCERTIFICATORE
        ' Setting the orientation fires its handler, which may change chkSfasa. The stored siSfasa
        ' assigned further down overwrites that, and the irradiance test at the end can overwrite
        ' it again.
        Me.cmbOrientamento.SelectedIndex = istanzaOpaca.Esposizione

        ' In archive mode, town, limits and year come from the structure and stay editable. In
        ' project mode they come from ClGlobal.prog and are locked.
        If Me.LavoroSuArchivioGenerale Then
            Me.cmbComune.Text = istanzaOpaca.ComuneSfasamento
            Call Calcolo_AggiornaIndiceZonaComune()
            Me.cmbLimiti.Text = istanzaOpaca.Limiti_Archivio
            'imposta il primo se negativo
            If Me.cmbLimiti.SelectedIndex = -1 Then Me.cmbLimiti.SelectedIndex = 0
            'cmbAnno
            Me.cmbAnno.Text = CStr(istanzaOpaca.Anno_Struttura)
        Else
            Me.cmbComune.Enabled = False
            Me.cmbComune.Text = ClGlobal.prog.Comune
            Call Calcolo_AggiornaIndiceZonaComune()
            Me.cmbAnno.Enabled = False
            Me.cmbAnno.Text = CStr(ClGlobal.prog.annoDataDIA)
            Me.cmbLimiti.Enabled = False

            ' The project stores a limits name that is converted to the display text the combo
            ' lists.
            Me.cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(ClGlobal.prog.Limiti)
        End If

        'Rif. 59
        Me.chkIgro.Checked = Me.istanzaOpaca.siGlaser
        Me.chkSfasa.Checked = Me.istanzaOpaca.siSfasa
        ' The Tag guard makes the CheckedChanged handler exit early, so the enabling it would do
        ' is repeated explicitly just below.
        Me.chkVerificheAutomatiche.Tag = "A"
        Me.chkVerificheAutomatiche.Checked = Me.istanzaOpaca.VerificaAutomatica
        Me.chkVerificheAutomatiche.Tag = ""

        Me.chkTrasmittanza.Enabled = Not Me.chkVerificheAutomatiche.Checked
        Me.chkSfasa.Enabled = Not Me.chkVerificheAutomatiche.Checked

        Me.chkGlaserAuto.Checked = Me.istanzaOpaca.VerificaGlaserAutomatica
        Me.chkIntervento.Checked = Me.istanzaOpaca.StrutturaOggettoIntervento
        Me.txtboxUprima.Text = Format(Me.istanzaOpaca.UPrima, "#,##0.000")

        Me.CmbIsolamento.SelectedIndex = Me.istanzaOpaca.Insufflaggio
        Me.chkCip.Checked = Me.istanzaOpaca.siCip
        Me.txtCip.Value = Me.istanzaOpaca.CipPrima
        Me.cmbAmbienteEsterno.SelectedIndex = Me.istanzaOpaca.indexBtrx
        Me.txtBtr_x.Text = CStr(Me.istanzaOpaca.Btrx)
        ' Irradiance below the limit clears the phase-shift check and any other value sets it.
        ' p_nonfarloora True keeps the stored value instead. The label text is rewritten, with the
        ' limit included, only when the UI culture name starts with "it".
        If p_irraggia < md_VerificheDiLegge.LIMITE_Legge90_Irradianza_Solare_Massima_Estiva Then
            If Not p_nonfarloora Then Me.chkSfasa.Checked = False
            If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then Me.chkSfasa.Text = "Verifica sfasamento+massa frontale (Irrad<" + md_VerificheDiLegge.LIMITE_Legge90_Irradianza_Solare_Massima_Estiva.ToString + " W/m²)"
        Else
            If Not p_nonfarloora Then Me.chkSfasa.Checked = True
            If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then Me.chkSfasa.Text = "Verifica sfasamento+massa frontale (Irrad>" + md_VerificheDiLegge.LIMITE_Legge90_Irradianza_Solare_Massima_Estiva.ToString + " W/m²)"
        End If

        Me.ExpandablePanelTrasmittanza.Visible = Not VisualizzaComeCERTIFICATORE

        ' The intervention panel is hidden when the project is certification-only.
        If Not ClGlobal.prog Is Nothing Then Me.PanelIntervento.Visible = ClGlobal.prog.SoloCERTIFICAZIONE = False

    End Sub

    Public Sub Registra()

        Me.istanzaOpaca.indexBtrx = Me.cmbAmbienteEsterno.SelectedIndex

        ' A non-numeric value stores 1 as Btrx. A non-numeric U-prima, by contrast, leaves the
        ' previous stored value unchanged.
        If IsNumeric(Me.txtBtr_x.Text) Then
            Me.istanzaOpaca.Btrx = CSng(Me.txtBtr_x.Text)
        Else
            Me.istanzaOpaca.Btrx = 1
        End If

        Me.istanzaOpaca.ComuneSfasamento = Me.cmbComune.Text

        Me.istanzaOpaca.siGlaser = Me.chkIgro.Checked 'rif. 59
        Me.istanzaOpaca.siSfasa = Me.chkSfasa.Checked
        Me.istanzaOpaca.VerificaAutomatica = Me.chkVerificheAutomatiche.Checked

        Me.istanzaOpaca.VerificaGlaserAutomatica = Me.chkGlaserAuto.Checked
        Me.istanzaOpaca.StrutturaOggettoIntervento = Me.chkIntervento.Checked
        If IsNumeric(Me.txtboxUprima.Text) Then Me.istanzaOpaca.UPrima = CDbl(Me.txtboxUprima.Text)
        Me.istanzaOpaca.Insufflaggio = Me.CmbIsolamento.SelectedIndex
        Me.istanzaOpaca.siCip = Me.chkCip.Checked
        ' An unchecked Cip stores 0 whatever the box holds.
        Me.istanzaOpaca.CipPrima = CDbl(IIf(Me.chkCip.Checked, Me.txtCip.Value, 0))
        Me.istanzaOpaca.siTrasm = Me.chkTrasmittanza.Checked
        Me.istanzaOpaca.Esposizione = Me.cmbOrientamento.SelectedIndex

    End Sub

    ''' <summary>
    ''' Errors are ignored, so a failed lookup still assigns whatever zone index the new Comune
    ''' object holds.
    ''' </summary>
    Private Sub Calcolo_AggiornaIndiceZonaComune()
        On Error Resume Next
        Dim cmnTemp As New Archivi.Elementi.Comune
        cmnTemp.RetrieveFromDb(Me.cmbComune.Text, nomeDb, Nothing)
        p_IndiceZonaComune = cmnTemp.ZonaClimatica_INDICE
        cmnTemp = Nothing

    End Sub
End Class
