' Edits one district-heating generator held in a clTeleriscaldamento object, reading from and
' writing to it and the global project's primary-energy factors. After the constructor, New_Load
' must run first: it binds the instance and the global edificio/project, fills the combos and
' calls Mostra to copy the object into the controls. Registra checks the two child controls,
' validates with controlliCampi and writes the controls back. Combo and checkbox handlers fill in
' preset temperatures and loss factors, and any change to power or temperatures recomputes
' PLss_env through Calcola_PLss_env. The "modified" state combines dataListener, pModificato and
' the two child controls, and the listener is suspended while values are loaded so the handlers
' and FlipModificato ignore those changes.
Option Strict Off
Imports TERMOLOG.Strumenti

Public Class ctrGEN_Teleriscaldamento
    ''' <summary>
    ''' Taken from Archivi.ClGlobal in New_Load and passed to the circuit dialogs.
    ''' </summary>
    Private Edificio As Archivi.Edificio.Edificio
    Private progettoCorrente As Archivi.clProgetto
    Private FolderTemp As String = ""
    ''' <summary>
    ''' Public and reassigned when a circuit dialog returns OK, so later Registra calls write into
    ''' the instance the dialog returned.
    ''' </summary>
    Public istanzaGeneratore As Archivi.clTeleriscaldamento
    ''' <summary>
    ''' Set only through FlipModificato, which ignores it while the listener is suspended.
    ''' </summary>
    Private pModificato As Boolean
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Outside design mode the listener is created in the constructor, so False here only
            ' covers a control built in the designer.
            If IsNothing(dataListener) Then Return False
            ' True if any one source reports a change, so resetting the listener alone does not
            ' clear a pending change in either child control.
            Return dataListener.IsDataChanged OrElse pModificato OrElse CtrGEN_DatiAggiuntiviDocumenti1.Modificato OrElse CtrGEN_DatiIntervento1.Modificato
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        If Not Me.DesignMode Then
            dataListener = New RensaTra.Controlli.DataChangeListener
            dataListener.RegistraControllo(ExpandablePanel1) 'Ora tutti i controlli presenti nel pannello sono monitorati.
            ' Kept suspended while the constructor configures the controls, then reactivated at
            ' the end so this setup does not count as a user edit.
            dataListener.SospendiListener()

            RibbonControl.initExpandable(Me.ExpandablePanel1, True, False, True)

            'Valorizzo le icone dei pannelli UTA accumulo
            btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Image = Archivi.My.Resources.Resources.accumulo_16
            btnCircuitoGeneratoreUTA.Image = Archivi.My.Resources.Resources.uta_16

            ' The label texts carry the placeholder "teta", which is swapped for the Greek letter
            ' at runtime.
            Label5.Text = Replace(Label5.Text, "teta", "θ")
            Label6.Text = Replace(Label6.Text, "teta", "θ")

            tipCombustibile.SetMsgTip(Programma.File_Tooltip, "000081_Generatori_Combustibili", Programma.Folder_ImmaginiHelp)

            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCENED2_AnnoCostruzione, 3000, 0, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtFiss.TextBox, 100000, 2, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTetaAssAwg, 1000, 1, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTetass, 20, 1, -20)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtkssenv, 1, 3, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtkss, 100000, 3, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPLss_env, 100, 3, 0)

            chknonConoscoFattorePerdita.CheckBoxImageChecked = Archivi.My.Resources.Resources.lock_16
            chknonConoscoFattorePerdita.CheckBoxImageUnChecked = Archivi.My.Resources.Resources.unlock_16
            dataListener.AttivaListener()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes; the first failing check shows its message,
    ''' focuses the field and leaves through Exit Function with res still False. Checks on disabled
    ''' fields are skipped: with the "hot water network" preset, txtTetaAssAwg is disabled at 70 and
    ''' is not tested against the 18 minimum.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        Dim res As Boolean = False
        Dim msgPI As String = ""

        If txtNome.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_nome_, MsgBoxStyle.Information, "TERMOLOG")
            txtNome.Focus()
        Else
            If txtTetaAssAwg.Enabled Then
                If CDbl(txtTetaAssAwg.Value) < 18 Then
                    MsgBox(My.Resources.La_temperatura_media_del_fluid, MsgBoxStyle.Information, "TERMOLOG")
                    txtTetaAssAwg.Focus()
                    Exit Function
                End If
            End If

            If txtTetass.Enabled Then
                If CDbl(txtTetass.Value) > 20 Then
                    MsgBox(My.Resources.La_temperatura_nell_ambiente_d, MsgBoxStyle.Information, "TERMOLOG")
                    txtTetass.Focus()
                    Exit Function
                End If
            End If

            If txtkss.Enabled Then
                If CDbl(txtkss.Value) <= 0 Then
                    MsgBox(My.Resources.Il_fattore_di_perdita_della_so, MsgBoxStyle.Information, "TERMOLOG")
                    txtkss.Focus()
                    Exit Function
                End If
            End If

            ' This check runs whether or not the field is enabled, and PLss_env is tested only
            ' when this one passes.
            If CDbl(txtFiss.TextBox.Value) = 0 Then
                MsgBox(My.Resources.E_necessario_inserire_la_poten, MsgBoxStyle.Information, "TERMOLOG")
                txtFiss.Focus()
            Else
                ' When the loss-factor checkbox is checked, txtkss is disabled and zeroed, so this
                ' PLss_env check takes the place of the kss > 0 check above.
                If chknonConoscoFattorePerdita.Enabled And chknonConoscoFattorePerdita.Checked Then
                    If CDbl(txtPLss_env.Value) <= 0 Then
                        MsgBox(My.Resources.Il_fattore_di_perdita_percentu, MsgBoxStyle.Information, "TERMOLOG")
                        txtPLss_env.Focus()
                        Exit Function
                    End If
                End If

                res = True

            End If
        End If

        Return res
    End Function

    ''' <summary>
    ''' Item order is stored: Registra saves SelectedIndex, and Mostra and the SelectedIndexChanged
    ''' handlers read those indices back, so reordering these lists changes the meaning of saved
    ''' data.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        'Carico combo mediaInstallazione
        cmbTMedia.Items.Clear()
        ' Index 0 lets the user enter the mean temperature, 1 presets 70 and 2 presets 90.
        cmbTMedia.Items.Add("Valore utente")
        cmbTMedia.Items.Add("Rete ad acqua calda a bassa temperatura")
        cmbTMedia.Items.Add("Rete ad acqua surriscaldata")

        'Carico combo tinstallazione
        cmbTInstallazione.Items.Clear()
        ' Index 2 shows "T est." and switches off the PLss_env formula, and only index 3 makes the
        ' temperature and kssenv editable.
        cmbTInstallazione.Items.Add("Sottostazione in centrale termica")
        cmbTInstallazione.Items.Add("Sottostazione in ambiente riscaldato")
        cmbTInstallazione.Items.Add("Sottostazione all'esterno")
        cmbTInstallazione.Items.Add("Valore utente")

    End Sub

    ''' <summary>
    ''' Everything from here to AttivaListener runs with the listener suspended, so filling the
    ''' controls neither recomputes PLss_env nor marks the panel modified.
    ''' </summary>
    Public Sub New_Load(ByVal _istanzaGeneratore As Archivi.clTeleriscaldamento)
        On Error Resume Next

        dataListener.SospendiListener()
        Edificio = Archivi.ClGlobal.edificio
        FolderTemp = Archivi.ClGlobal.folderTemp
        progettoCorrente = Archivi.ClGlobal.prog

        istanzaGeneratore = _istanzaGeneratore
        ' Both panels are shown only for instances flagged boolUNITS11300_4_2012.
        PanelUNITS11300_4_2012_1.Visible = istanzaGeneratore.boolUNITS11300_4_2012
        PanelUNITS11300_4_2012_2.Visible = istanzaGeneratore.boolUNITS11300_4_2012

        PanelCertificazione.Visible = Not progettoCorrente.SoloCERTIFICAZIONE

        ExpandablePanel1.TitleText = istanzaGeneratore.Appartenenza_Categoria_Produzione(Edificio, progettoCorrente)

        'Riempio le combo
        CaricaCombo()
        Archivi.clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, Archivi.clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.TELERISCALDAMENTO)

        Mostra()


        lblAccumulo.Text = "Circuito gen. accumulo"

        ' The UTA button panel follows the central heating plant the generator belongs to, looked
        ' up by GUID_appartenenza.
        PanelUTA.Visible = Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).boolUTA

        ' Resizes once the panel visibilities above are final, since the height depends on
        ' PanelFiller's position.
        SistemaPannelli()
        ExpandablePanel1.Focus()
        Me.AutoScrollPosition = New System.Drawing.Point(0, 0)
        dataListener.AttivaListener()
        ' Must come after AttivaListener because FlipModificato does nothing while the listener is
        ' suspended, and with False it also resets the listener.
        FlipModificato(False)
        txtNome.Focus()
    End Sub

    Public Function RegistraGeneratore() As Boolean
        Return Registra()
    End Function

    Public Function RegistraXML(ByVal GUID_XML As String) As Boolean
        On Error Resume Next
        istanzaGeneratore.SalvaXML(GUID_XML)
        ' With On Error Resume Next, a failure in SalvaXML leaves a non-zero Err.Number, so the
        ' result is False instead of an exception.
        Return Err.Number = 0
    End Function

    ''' <summary>
    ''' Both child controls must register before this panel is validated; if either fails, or
    ''' controlliCampi fails, nothing is written and the result is False.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim res As Boolean = False

        If Not CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore Then Return res
        If Not CtrGEN_DatiIntervento1.RegistraGeneratore Then Return res

        If Not controlliCampi() Then
            Exit Function
        End If
        With istanzaGeneratore

            .NomeGeneratore = txtNome.Text
            .Combustibile = cmbTipoCombustibile.Text                  'ValoreCombustibile

            'Aggiorno i campi schema commi teleriscaldamento
            .UbicazioneSottostazione = cmbTInstallazione.SelectedIndex
            .tiporete = cmbTMedia.SelectedIndex

            .Theta_a_ss = txtTetass.Value
            .Thetass_w_AVG = txtTetaAssAwg.Value
            .Kss_env = txtkssenv.Value
            .Kss = txtkss.Value
            .chknonConoscoFattorePerdita = chknonConoscoFattorePerdita.Checked
            .fiss = txtFiss.TextBox.Value
            .PLss_env = txtPLss_env.Value

            'Certificazione
            .boolCertificazioneAttaComprovare = chkCertificazioneAttaComprovare.Checked
            .NProtocollo = txtNProtocollo.Text

            .AnnoCostruzione = txtCENED2_AnnoCostruzione.Value

            'Coefficiente K componente esterno
            Archivi.ClGlobal.prog.kem = txtKem.Value


            ' In Lombardy the factors always go to the district-heating fields, whatever the fuel.
            ' Elsewhere the fuel name is matched case-insensitively and the first matching case
            ' wins, so "Teleriscaldamento acqua calda" goes to TeleRisc. A name matching no case
            ' leaves the project factors untouched.
            If Archivi.ClGlobal.prog.IsLombardia Then
                Archivi.ClGlobal.prog.fpren_TeleRisc_Off = txtfpren.Value
                Archivi.ClGlobal.prog.fpnren_TeleRisc_Off = txtfpnren.Value
            Else
                Select Case True
                    Case .Combustibile.ToLower.Contains("teleriscaldamento") 'acqua calda
                        Archivi.ClGlobal.prog.fpren_TeleRisc_Off = txtfpren.Value
                        Archivi.ClGlobal.prog.fpnren_TeleRisc_Off = txtfpnren.Value
                    Case .Combustibile.ToLower.Contains("teleraffrescamento")
                        Archivi.ClGlobal.prog.fpren_TeleRaff_Off = txtfpren.Value
                        Archivi.ClGlobal.prog.fpnren_TeleRaff_Off = txtfpnren.Value
                    ' This case needs the whole name to match, while the two cases above accept
                    ' any name containing the word.
                    Case .Combustibile.ToLower = "rifiuti solidi urbani"
                        Archivi.ClGlobal.prog.fpren_RifiutiSolidiUrbani_Off = txtfpren.Value
                        Archivi.ClGlobal.prog.fpnren_RifiutiSolidiUrbani_Off = txtfpnren.Value
                End Select
            End If


        End With
        FlipModificato(False)
        Return True
    End Function

    ''' <summary>
    ''' Copies the instance into the controls, running the child controls' init first.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        CtrGEN_DatiAggiuntiviDocumenti1.init(Me.istanzaGeneratore, Nothing)
        CtrGEN_DatiIntervento1.init(Me.istanzaGeneratore, Nothing)

        With istanzaGeneratore
            txtNome.Text = .NomeGeneratore
            cmbTipoCombustibile.Text = .Combustibile


            'Aggiorno i campi schema commi teleriscaldamento
            cmbTInstallazione.SelectedIndex = .UbicazioneSottostazione
            cmbTMedia.SelectedIndex = .tiporete

            ' For an outdoor substation the ambient temperature is shown as the text "T est."
            ' instead of a number.
            If .UbicazioneSottostazione = Archivi.clTeleriscaldamento.E_UbicazioneSottostazione.Esterno = True Then
                txtTetass.Text = "T est."
            Else
                txtTetass.Value = .Theta_a_ss
            End If
            txtTetaAssAwg.Value = .Thetass_w_AVG
            txtkssenv.Value = .Kss_env
            txtkss.Value = .Kss
            chknonConoscoFattorePerdita.Checked = .chknonConoscoFattorePerdita
            txtFiss.TextBox.Value = .fiss
            txtPLss_env.Value = .PLss_env

            'Certificazione
            chkCertificazioneAttaComprovare.Checked = .boolCertificazioneAttaComprovare
            txtNProtocollo.Text = .NProtocollo

            txtCENED2_AnnoCostruzione.Value = .AnnoCostruzione

            ' Shows the project's factors for the stored fuel; the fuel combo's own handler fires
            ' only on a user commit, not on this assignment.
            caricaFP(.Combustibile)
        End With

    End Sub

    ''' <summary>
    ''' Estimates the substation loss from fiss and the temperature difference, with fiss capped at
    ''' 3000. Example: fiss 100, mean fluid 70, ambient 20 gives (2.24 - 0.57*2)/65*50 ≈ 0.846. With
    ''' fiss 5000 capped to 3000: (2.24 - 0.57*3.477)/65*50 ≈ 0.198.
    ''' </summary>
    Private Sub Calcola_PLss_env()
        On Error Resume Next
        Dim dati As Double

        ' Skipped while loading so that values assigned in Mostra keep their stored PLss_env.
        If dataListener.IsSospeso Then Return

        If cmbTInstallazione.SelectedIndex = 2 Then
            ' Index 2 is the outdoor substation, whose ambient field holds the text "T est.", so
            ' no value is computed.
            txtPLss_env.Text = "calcolato"
        Else
            dati = txtFiss.TextBox.Value

            If dati > 3000 Then dati = 3000

            'psn[kw] = (2,24-0,57*log[FP] / 65) * (teta avg assa-teta ambiente)

            Dim tmpPot As Double = (2.24 - 0.57 * Math.Log10(dati)) / 65 * (CDbl(txtTetaAssAwg.Value) - CDbl(txtTetass.Value))

            ' The result is written only when the user has chosen not to give the loss factor;
            ' fiss is also copied straight into the instance here, before any Registra.
            If chknonConoscoFattorePerdita.Checked Then
                txtPLss_env.Value = tmpPot
                istanzaGeneratore.fiss = txtFiss.TextBox.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ignored while the listener is suspended; passing False also resets the listener, clearing
    ''' the change it had recorded.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso Then Exit Sub
        pModificato = Valore
        If Valore = False Then dataListener.ResetListener()
    End Sub

    Private Sub SistemaPannelli()
        On Error Resume Next

        Me.SuspendLayout()
        If ExpandablePanel1.Expanded Then
            ' When expanded, the panel is sized down to PanelFiller with 10 pixels of margin; when
            ' collapsed its height is left alone.
            ExpandablePanel1.Height = ExpandablePanel1.TitleHeight + PanelFiller.Top + 10
        End If
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Uses the same Lombardy and fuel-name rules as Registra. A fuel matching no case leaves the
    ''' fp textboxes showing their previous values.
    ''' </summary>
    Private Sub caricaFP(ByVal combustibile As String)
        'coefficiente k_em letto dalle tabelle del file progetto
        txtKem.Value = Archivi.ClGlobal.prog.kem

        If Archivi.ClGlobal.prog.IsLombardia Then
            txtfpren.Value = Archivi.ClGlobal.prog.fpren_TeleRisc_Off
            txtfpnren.Value = Archivi.ClGlobal.prog.fpnren_TeleRisc_Off
        Else
            Select Case True
                Case combustibile.ToLower.Contains("teleriscaldamento")
                    txtfpren.Value = Archivi.ClGlobal.prog.fpren_TeleRisc_Off
                    txtfpnren.Value = Archivi.ClGlobal.prog.fpnren_TeleRisc_Off
                Case combustibile.ToLower.Contains("teleraffrescamento")
                    txtfpren.Value = Archivi.ClGlobal.prog.fpren_TeleRaff_Off
                    txtfpnren.Value = Archivi.ClGlobal.prog.fpnren_TeleRaff_Off
                Case combustibile.ToLower = "rifiuti solidi urbani"
                    txtfpren.Value = Archivi.ClGlobal.prog.fpren_RifiutiSolidiUrbani_Off
                    txtfpnren.Value = Archivi.ClGlobal.prog.fpnren_RifiutiSolidiUrbani_Off
            End Select
        End If
    End Sub

    Private Sub cmbTMedia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTMedia.SelectedIndexChanged
        On Error Resume Next

        ' Only the user-value entry makes the mean temperature editable; the two network types fix
        ' it.
        Dim bin As Boolean = cmbTMedia.SelectedIndex = 0
        txtTetaAssAwg.Enabled = bin

        Select Case cmbTMedia.SelectedIndex
            Case 0
                txtTetaAssAwg.Value = 0
                txtTetaAssAwg.Focus()
            Case 1
                txtTetaAssAwg.Value = 70
            Case 2
                txtTetaAssAwg.Value = 90
        End Select

        If txtTetaAssAwg.Enabled Then txtTetaAssAwg.Focus()

    End Sub

    Private Sub cmbTInstallazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTInstallazione.SelectedIndexChanged
        On Error Resume Next
        ' Preset pairs (ambient temperature, kssenv): 0 gives 15 and 0.3, 1 gives 20 and 0, 2
        ' gives "T est." and 1, and 3 gives 0 and 0 for the user to fill in.
        Dim bin As Boolean = cmbTInstallazione.SelectedIndex = 3
        txtTetass.Enabled = bin
        txtkssenv.Enabled = bin

        Select Case cmbTInstallazione.SelectedIndex
            Case 0
                txtTetass.Value = 15
                txtkssenv.Value = 0.3
            Case 1
                txtTetass.Value = 20
                txtkssenv.Value = 0
            Case 2
                txtTetass.Text = "T est."
                txtkssenv.Value = 1
            Case 3
                txtTetass.Value = 0
                txtkssenv.Value = 0
        End Select

        If txtTetass.Enabled Then txtTetass.Focus()

    End Sub

    Private Sub chknonConoscoFattorePerdita_CheckedChanged(sender As Object, e As EventArgs) Handles chknonConoscoFattorePerdita.CheckedChanged
        On Error Resume Next
        ' The two inputs exclude each other: checked means PLss_env is computed and editable while
        ' kss is disabled and set to 0.
        txtkss.Enabled = Not chknonConoscoFattorePerdita.Checked
        txtPLss_env.Enabled = chknonConoscoFattorePerdita.Checked
        If chknonConoscoFattorePerdita.Checked Then
            Calcola_PLss_env()
            txtkss.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Bound to the three inputs of the PLss_env formula, so editing any of them refreshes the
    ''' estimate.
    ''' </summary>
    Private Sub txtFiss_TextChanged(sender As Object, e As EventArgs) Handles txtFiss.TextChanged, txtTetass.TextChanged, txtTetaAssAwg.TextChanged
        'Salvo nel campo XML la potenza calcolata nel calcolo ss_env
        Calcola_PLss_env()
    End Sub

    Private Sub btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo_Click(sender As Object, e As EventArgs) Handles btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Click
        On Error Resume Next
        Using frm As New Archivi.frmCircuitoGenerazioneAccumulo(Edificio, progettoCorrente, FolderTemp, istanzaGeneratore)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dialog returns the generator to use from now on, and the panel is flagged
                ' modified.
                istanzaGeneratore = frm.gen_XML
                FlipModificato(True)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The circuit dialog works on the generator as saved: changes still pending in the panel are
    ''' registered first. True when they could not be registered, so the dialog is not opened.
    ''' </summary>
    Private Function NeedRegistraValueButton(ByVal pannello As ctrGEN_Teleriscaldamento) As Boolean
        If Not pannello.Modificato Then Return False
        Return Not pannello.Registra()
    End Function

    Private Sub btnCircuitoGeneratoreUTA_Click(sender As Object, e As EventArgs) Handles btnCircuitoGeneratoreUTA.Click
        On Error Resume Next
        ' Stops here when pending edits exist and Registra rejects them, so the dialog always
        ' starts from registered values.
        If NeedRegistraValueButton(Me) Then Exit Sub
        Using frm As New Archivi.frmCircuitoGenerazioneUTA(Edificio, progettoCorrente, FolderTemp, istanzaGeneratore)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                istanzaGeneratore = frm.generatore
                FlipModificato(True)
            End If
        End Using
    End Sub


    Private Sub pctComb_Click(sender As Object, e As EventArgs) Handles pctComb.Click
        On Error Resume Next
        ' The fuel dialog can change the fuel list, so the combo is reloaded and the previous
        ' choice is put back afterwards.
        Dim Selezionato As String = cmbTipoCombustibile.Text
        Using form As New Archivi.frm_Combustibili(cmbTipoCombustibile.Text, progettoCorrente)
            form.ShowDialog()
            Archivi.clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, Archivi.clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.TELERISCALDAMENTO)
        End Using
        cmbTipoCombustibile.Text = Selezionato
        ' Marks the panel modified whether or not the dialog changed anything.
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' Refits the height whenever the panel is expanded or collapsed.
    ''' </summary>
    Private Sub ExpandablePanel1_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel1.ExpandedChanged
        SistemaPannelli()
    End Sub

    Private Sub chkCertificazioneAttaComprovare_CheckedChanged(sender As Object, e As EventArgs) Handles chkCertificazioneAttaComprovare.CheckedChanged
        ' The protocol number and its label are editable only while the certification box is
        ' checked.
        txtNProtocollo.Enabled = chkCertificazioneAttaComprovare.Checked
        Label35.Enabled = chkCertificazioneAttaComprovare.Checked
    End Sub

    ''' <summary>
    ''' Bound to SelectionChangeCommitted, so only a user choice reloads the factors; programmatic
    ''' changes in Mostra rely on its own call to caricaFP.
    ''' </summary>
    Private Sub cmbTipoCombustibile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCombustibile.SelectionChangeCommitted
        Me.caricaFP(CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).Text)
    End Sub
End Class
