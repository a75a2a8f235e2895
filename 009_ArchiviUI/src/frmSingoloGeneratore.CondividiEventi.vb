' Edits one heat generator record in a form. Key, combo and checkbox handlers keep derived totals,
' panel visibility and enabled fields in step with the user's choices. The shared pModificato flag
' is set by most edits and cleared after a successful Salva, after the Shown setup, or when the
' user agrees to discard changes on close. Condividi runs Salva first, reloads the saved record by
' id, exports it to XML in a temp file, and uploads that text with the stored cloud login.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Partial Public Class frmSingoloGeneratore
    Inherits RensaTra.LogicalForm

    Private Sub Condividi()
        On Error Resume Next
        Dim pathFile As String
        ' The fixed temp file is removed first, so a file from an earlier share cannot be read
        ' back in place of this export.
        pathFile = IO.Path.Combine(Programma.Folder_Temp2, "upload_elemento.xml")
        If IO.File.Exists(pathFile) Then IO.File.Delete(pathFile)
        'SALVA
        If Salva() Then
            Dim obj As New TERMOLOG.Archivi.Elementi.Generatore
            obj.RetrieveFromId(pNomeDB, idGen)
            ' Protected generators are never uploaded: the message appears and the sub exits
            ' before any XML is written.
            If obj.Protetto Then
                MsgBox(My.Resources.I_generatori_di_archivio_che_s, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If


            'OTTIENI FILE XML
            Using fs As New IO.StreamWriter(pathFile)
                ' Closing the XmlTextWriter flushes the XML into the StreamWriter before the Using
                ' block disposes it, so ReadAllText below gets the complete document.
                Dim xtw As New Xml.XmlTextWriter(fs)
                obj.WriteXml(xtw)
                xtw.Close()
            End Using
            ' The display label joins brand and name with a space, e.g. Marca "ABC" and Nome "24"
            ' give "ABC 24".
            Dim elemento_xml As String = obj.Marca & " " & obj.Nome
            Dim elemento_guid As String = obj.GUID
            Dim elemento_file As String = IO.File.ReadAllText(pathFile)
            Dim elemento_tipo As String = "GENERATORE"
            Dim elemento_img As String = ""
            ' With no image set, an empty string is passed to the upload.
            If obj.Immagine <> "" Then elemento_img = obj.Immagine

            ' Uploads are grouped in the cloud by brand under the Generatori folder.
            Dim cloudFolder As String = "Generatori\" & obj.Marca

            'CARICA ELEMENTO CLOUD da ESTERNO
            Dim cloudEmail, cloudPassword As String
            ' Every out value starts empty, so the check below has a defined value whether or not
            ' Cloud_CaricaInfoLogin fills it.
            cloudEmail = ""
            cloudPassword = ""
            Dim cloudver As Boolean
            Dim titolare_nome, titolare_indirizzo, titolare_capcitta, titolare_telefono As String
            titolare_nome = ""
            titolare_indirizzo = ""
            titolare_capcitta = ""
            titolare_telefono = ""
            Abilitazione.Cloud_CaricaInfoLogin(cloudEmail, cloudPassword, cloudver, titolare_nome, titolare_indirizzo, titolare_capcitta, titolare_telefono, "")
            ' The upload needs both email and password; if either is empty, the user gets a
            ' message instead.
            If cloudEmail = "" Or cloudPassword = "" Then
                MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, MsgBoxStyle.Information, My.Resources.Attenzione)
            Else
                ctrCloud.Upload_DaEsterno(cloudEmail, cloudPassword, elemento_xml, elemento_guid, elemento_file, elemento_tipo, elemento_img, cloudFolder, "")
            End If
        End If
    End Sub

    Private Sub Me_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The user is asked only when there are unsaved edits. Answering No cancels the close. Yes
        ' clears the flag and lets the form close.
        If pModificato Then
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
            pModificato = False
        End If
        On Error Resume Next
    End Sub

    Private Sub frmSingoloGeneratore_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        ' Enter with exactly Shift or exactly Ctrl acts as OK; Shift+Ctrl together fails both
        ' equality tests. Escape goes through Close, so the unsaved-changes prompt still applies.
        If e.KeyCode = Keys.Enter And (Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Control) Then
            OK_Button.PerformClick()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
        End If
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' The four free-text fields are left alone. Typing in them neither rewrites separators nor
        ' sets pModificato here.
        If txtDescrizione.Focused Then Exit Sub
        If txtMarca.Focused Then Exit Sub
        If txtMateriale.Focused Then Exit Sub
        If txtModello.Focused Then Exit Sub
        ' Both '.' (46) and ',' (44) become the program's decimal separator; e.g. with Sep_Dec ","
        ' a typed '.' is replaced by ','.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = CChar(Programma.Sep_Dec)
        End If
        ' Any other key pressed outside those text fields counts as an edit.
        pModificato = True
    End Sub

    Private Sub frmSingoloGeneratore_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' These defaults fire the TextChanged handler, so the first average field starts at 45.0.
        txtTMandataRiferimento1.Text = 50
        txtTRitornoRiferimento1.Text = 40

        cmbCombustibile.Text = "Metano"


        ' Default selections for a new record. Mostra runs afterwards, so any values it loads
        ' replace these.
        cmbFunzionamento.SelectedIndex = 1
        cmbTipoModulazione.SelectedIndex = 0
        cmbClassificazione.SelectedIndex = 2
        cmbTipologia.SelectedIndex = 2
        cmbBruciatore.SelectedIndex = 1
        cmbTipoVentilatore.SelectedIndex = 0
        cmbInstallazione.SelectedIndex = 0
        cmbIsolamentoInvolucro.SelectedIndex = 0


        Mostra()

        txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMarca.AutoCompleteCustomSource = helper.AutoCompleta()

        ' The biomass combo and the typology combo share one screen position. Which one shows
        ' depends on the generation system index, 2 and up or 0–1.
        cmbTipoBiomassa2.Visible = cmbSistemaGenerazione.SelectedIndex >= 2
        cmbTipologia.Visible = cmbSistemaGenerazione.SelectedIndex <= 1
        cmbTipoBiomassa2.Location = cmbTipologia.Location

        Dim AutoCompleteModello As New AutoCompleteStringCollection
        ' Model suggestions come from the models already in the pNomeDB database.
        AutoCompleteModello.AddRange(Generatore.GetModelli(pNomeDB).ToArray)

        txtModello.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtModello.AutoCompleteCustomSource = AutoCompleteModello
        txtModello.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' A failed save keeps the form open. Clearing pModificato before Close stops FormClosing
        ' from asking to discard changes.
        If Not Salva() Then Exit Sub
        pModificato = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' pModificato is not cleared here, so cancelling with unsaved edits still shows the
        ' discard prompt.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtTMandataRitornoRiferimento1_TextChanged(sender As Object, e As EventArgs) Handles txtTMandataRiferimento1.TextChanged, txtTRitornoRiferimento1.TextChanged
        On Error Resume Next
        ' The test-1 average is the mean of the supply and return temperatures, e.g. 50 and 40
        ' give "45.0". If either field is not numeric, the result is left as it was.
        If IsNumeric(txtTMandataRiferimento1.Text) And IsNumeric(txtTRitornoRiferimento1.Text) Then txtTMediaProva1.Text = Format(((CDbl(txtTMandataRiferimento1.Text) + CDbl(txtTRitornoRiferimento1.Text)) / 2), "0.0")
    End Sub

    Private Sub txtTMandataRitornoRiferimento2_TextChanged(sender As Object, e As EventArgs) Handles txtTMandataRiferimento2.TextChanged, txtTRitornoRiferimento2.TextChanged
        On Error Resume Next
        ' Same mean for the second test's supply and return pair.
        If IsNumeric(txtTMandataRiferimento2.Text) And IsNumeric(txtTRitornoRiferimento2.Text) Then txtTMediaProva2.Text = Format(((CDbl(txtTMandataRiferimento2.Text) + CDbl(txtTRitornoRiferimento2.Text)) / 2), "0.0")
    End Sub

    Private Sub txtTMandataRitornoRiferimento3_TextChanged(sender As Object, e As EventArgs) Handles txtTMandataRiferimento3.TextChanged, txtTRitornoRiferimento3.TextChanged
        On Error Resume Next
        ' Same mean for the third test's supply and return pair.
        If IsNumeric(txtTMandataRiferimento3.Text) And IsNumeric(txtTRitornoRiferimento3.Text) Then txtTMediaProva3.Text = Format(((CDbl(txtTMandataRiferimento3.Text) + CDbl(txtTRitornoRiferimento3.Text)) / 2), "0.0")
    End Sub

    Private Sub chkContributiSeparati100_CheckedChanged(sender As Object, e As EventArgs) Handles chkContributiSeparati100.CheckedChanged
        On Error Resume Next
        ' Panels are rearranged before the change is recorded as an edit.
        SistemaPannelliAusiliari()
        pModificato = True
    End Sub
    Private Sub SistemaPannelliAusiliari()
        ' Exactly one of the two 100% load panels is visible, and PanelAux0 is moved to sit right
        ' under it.
        If chkContributiSeparati100.Checked Then
            Panel100Separati.Visible = True
            Panel100NONSeparati.Visible = False
            PanelAux0.Top = Panel100Separati.Top + Panel100Separati.Height
        Else
            Panel100Separati.Visible = False
            Panel100NONSeparati.Visible = True
            PanelAux0.Top = Panel100NONSeparati.Top + Panel100NONSeparati.Height
        End If
    End Sub


    Private Sub txt100Wbr_Wp_TextChanged(sender As Object, e As EventArgs) Handles txt100Wbr.TextChanged, txt100Wp.TextChanged
        On Error Resume Next
        ' The 100% total is calculated only in separate-contributions mode. Example: 120.5 and 30
        ' give "150.50".
        If chkContributiSeparati100.Checked Then
            If IsNumeric(txt100Wbr.Text) And IsNumeric(txt100Wp.Text) Then txt100Wtot.Text = Format((CDbl(txt100Wbr.Text) + CDbl(txt100Wp.Text)), "0.00")
        End If
    End Sub

    Private Sub txt30Wbr_Wp_TextChanged(sender As Object, e As EventArgs) Handles txt30Wbr.TextChanged, txt30Wp.TextChanged
        On Error Resume Next
        ' The 30% total adds its two contributions with no checkbox condition.
        If IsNumeric(txt30Wp.Text) And IsNumeric(txt30Wbr.Text) Then txt30Wtot.Text = Format((CDbl(txt30Wbr.Text) + CDbl(txt30Wp.Text)), "0.00")
    End Sub

    Private Sub cmbTipoApparecchioACS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoApparecchioACS.SelectedIndexChanged
        On Error Resume Next
        ' The storage tank type can be chosen only when the hot-water appliance type is index 1.
        cmbTipologiaBollitoreACS.Enabled = cmbTipoApparecchioACS.SelectedIndex = 1
        pModificato = True
    End Sub

    Private Sub cmbTipologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologia.SelectedIndexChanged
        pModificato = True
    End Sub

    Private Sub cmbSistemaGenerazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSistemaGenerazione.SelectedIndexChanged
        On Error Resume Next
        ' System indices 0–1 are gas boilers and 2 and up are biomass. The condensing panel shows
        ' for 1 and 3.
        Select Case cmbSistemaGenerazione.SelectedIndex
            Case 0, 1
                lblTitolo.Text = "CALDAIA A GAS"
                PictureBox1.Image = My.Resources.caldaia
            Case Else
                lblTitolo.Text = "CALDAIA A BIOMASSA"
                PictureBox1.Image = My.Resources.biomassa
        End Select
        PanelCombDatiGenerali.Visible = True
        PanelCombCondens.Visible = cmbSistemaGenerazione.SelectedIndex = 1 Or cmbSistemaGenerazione.SelectedIndex = 3
        cmbCombustibile.Enabled = True
        ' For biomass, fuel jumps to the first item whose text contains "biomass" in any case.
        ' Classification and fan type are then cleared.
        If (cmbSistemaGenerazione.SelectedIndex >= 2) Then 'biomassa
            For i As Integer = 0 To cmbCombustibile.Items.Count - 1
                If cmbCombustibile.Items(i).ToString.ToLower.Contains("biomass") Then
                    cmbCombustibile.SelectedIndex = i
                    Exit For
                End If
            Next
            cmbClassificazione.SelectedIndex = -1
            cmbTipoVentilatore.SelectedIndex = -1
        End If
        ' Index 3 locks classification, fuel and fan. This overrides the unconditional enable of
        ' fuel above.
        cmbClassificazione.Enabled = cmbSistemaGenerazione.SelectedIndex <> 3
        cmbCombustibile.Enabled = cmbSistemaGenerazione.SelectedIndex <> 3
        cmbTipoVentilatore.Enabled = cmbSistemaGenerazione.SelectedIndex <> 3
        txtMarca.Focus()
        pModificato = True
    End Sub

    Private Sub frmSingoloGeneratore_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' pID 0 means a new record, so it starts as a favourite. Setting index 0 raises the change
        ' handler. An existing selection calls the handler directly so dependent controls still
        ' refresh.
        If pID = 0 Then
            pPref = True 'SE E INSERIMENTO METTI PREFERITO
            ColorePreferito()
            If cmbSistemaGenerazione.SelectedIndex = -1 Then
                cmbSistemaGenerazione.SelectedIndex = 0
                cmbSistemaGenerazione.Focus()
            Else
                cmbSistemaGenerazione_SelectedIndexChanged(Nothing, Nothing) 'aggiorna anche elemento selezionato
            End If
        Else
            txtMarca.Focus()
        End If
        ' The flag is cleared last because the selection handler above sets it, and this setup is
        ' not a user edit.
        pModificato = False
    End Sub

    ''' <summary>
    ''' Double-clicking this caption clears its combo; index -1 means no selection.
    ''' </summary>
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.DoubleClick
        On Error Resume Next
        cmbPosizione.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Either caption clears the installation combo.
    ''' </summary>
    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.DoubleClick, Label3.DoubleClick
        On Error Resume Next
        cmbInstallazione.SelectedIndex = -1
    End Sub
    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.DoubleClick
        On Error Resume Next
        cmbFunzionamento.SelectedIndex = -1
    End Sub
    Private Sub Label14_Click(sender As Object, e As EventArgs) Handles Label14.DoubleClick
        On Error Resume Next
        cmbTipologia.SelectedIndex = -1
    End Sub
    Private Sub Label15_Click(sender As Object, e As EventArgs) Handles Label15.DoubleClick
        On Error Resume Next
        cmbClassificazione.SelectedIndex = -1
    End Sub
    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.DoubleClick
        On Error Resume Next
        cmbCombustibile.SelectedIndex = -1
    End Sub
    Private Sub Label17_Click(sender As Object, e As EventArgs) Handles Label17.DoubleClick
        On Error Resume Next
        cmbBruciatore.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' This label and Label71 clear their combos on a single click, not a double-click.
    ''' </summary>
    Private Sub Label72_Click(sender As Object, e As EventArgs) Handles Label72.Click
        On Error Resume Next
        cmbTipoVentilatore.SelectedIndex = -1
    End Sub
    Private Sub Label71_Click(sender As Object, e As EventArgs) Handles Label71.Click
        On Error Resume Next
        cmbIsolamentoInvolucro.SelectedIndex = -1
    End Sub

    Private Sub cmbFunzionamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFunzionamento.SelectedIndexChanged
        On Error Resume Next
        ' Index 1 means modulating. Only then are the minimum-load and 30% load fields, the
        ' hot-water partial values and the related emission fields editable.
        Dim Modulante As Boolean = cmbFunzionamento.SelectedIndex = 1
        txtPuNomMin_1.Enabled = Modulante
        txtPuNomMin_2.Enabled = Modulante
        txtPuNomMin_3.Enabled = Modulante

        txt1Portata30.Enabled = Modulante
        txt1Pu30.Enabled = Modulante
        txt2Pu30.Enabled = Modulante
        txt3Pu30.Enabled = Modulante
        txt1Eta30.Enabled = Modulante
        txt2Eta30.Enabled = Modulante
        txt3Eta30.Enabled = Modulante

        txtEta1_Min.Enabled = Modulante
        txtEta2_Min.Enabled = Modulante
        txtEta3_Min.Enabled = Modulante

        txt30Pch.Enabled = Modulante
        txtPerditeMantelloCaricoMinimo.Enabled = Modulante

        txtACS_Portata_Intermedia.Enabled = Modulante
        txtACS_Portata_Minima.Enabled = Modulante
        txtACS_Potenza_Minima.Enabled = Modulante
        txtACS_Potenza_Utile.Enabled = Modulante

        txt30Wtot.Enabled = Modulante
        txt30Wbr.Enabled = Modulante
        txt30Wp.Enabled = Modulante
        txtCO2gas_Min.Enabled = Modulante
        txtTMaxScaricoFiumi_Min.Enabled = Modulante
    End Sub

    Private Sub chkDetagliComb_CheckedChanged(sender As Object, e As EventArgs) Handles chkDetagliComb.CheckedChanged
        ' The extra general data panel follows the checkbox.
        PanelCombAltriDatiGenerali.Visible = chkDetagliComb.Checked
    End Sub

    Private Sub cmbCaso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCaso.SelectedIndexChanged
        On Error Resume Next
        ' Exactly one of the three cases shows its panel and power and efficiency fields when the
        ' index is 0–2. With no selection, all of them are hidden.
        Dim caso1 = cmbCaso.SelectedIndex = 0
        Dim caso2 = cmbCaso.SelectedIndex = 1
        Dim caso3 = cmbCaso.SelectedIndex = 2
        PanelCaso1.Visible = caso1
        Panelcaso2.Visible = caso2
        PanelCaso3.Visible = caso3
        txt1Pu100.Visible = caso1
        txt2Pu100.Visible = caso2
        txt3Pu100.Visible = caso3
        txt1Pu30.Visible = caso1
        txt2Pu30.Visible = caso2
        txt3Pu30.Visible = caso3


        txtEta1_Min.Visible = caso1
        txtEta2_Min.Visible = caso2
        txtEta3_Min.Visible = caso3

        txt1Eta100.Visible = caso1
        txt2Eta100.Visible = caso2
        txt3Eta100.Visible = caso3
        txt1Eta30.Visible = caso1
        txt2Eta30.Visible = caso2
        txt3Eta30.Visible = caso3
    End Sub


    ''' <summary>
    ''' Clicking the symbol flips the favourite flag and recolours it right away.
    ''' </summary>
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        'LIKE
        pPref = Not pPref
        ColorePreferito()
    End Sub
    Private Sub ColorePreferito()
        On Error Resume Next
        ' Gold marks a favourite and black a normal record.
        If pPref Then
            SymbolBox1.SymbolColor = Color.Gold
        Else
            SymbolBox1.SymbolColor = Color.Black
        End If
    End Sub

    Private Sub cmbUtilizzo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUtilizzo.SelectedIndexChanged
        ' The hot-water panel needs a gas system (index 0–1) and a usage index above 0. It is
        ' re-evaluated only when the usage selection changes.
        PanelCombACS.Visible = cmbSistemaGenerazione.SelectedIndex <= 1 And cmbUtilizzo.SelectedIndex > 0
    End Sub

    Private Sub frmSingoloGeneratore_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Each time the form is activated, focus returns to the brand field.
        txtMarca.Focus()
    End Sub

End Class
