' Moves one heat-generator record between the database and this form's controls. Mostra loads the
' record identified by pID into the controls, and Salva checks the inputs and writes them back.
' Both map the four positions of cmbSistemaGenerazione onto the pair of generation system and
' type: 0 and 1 are combustion, 2 and 3 are biomass, and the even positions are standard. pID,
' pNomeDB and pPref are shared by both methods. pEsci is True only while Mostra fills the
' controls. Salva leaves the new record id in idGen.
Imports Syncfusion.Windows.Forms.Chart
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Generatore
Imports LOGICAL
Imports TERMOLOG.Archivi


Partial Public Class frmSingoloGeneratore
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Fills every control from the stored record. On Error Resume Next skips any line that raises
    ''' and carries on, so one bad index or value leaves that control as it was rather than stopping
    ''' the load. The lines at the end, including resetting pEsci, still run.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        ' An id of zero means there is no stored record, so the controls keep their current
        ' contents.
        If pID = 0 Then Exit Sub
        ' The biomass type combo is placed exactly over the combustion type combo, and only one of
        ' the two is shown. The choice is made from the current system index: 0 or 1 shows
        ' cmbTipologia, and 2 or above shows cmbTipoBiomassa2.
        cmbTipoBiomassa2.Location = cmbTipologia.Location
        cmbTipoBiomassa2.Visible = cmbSistemaGenerazione.SelectedIndex >= 2
        cmbTipologia.Visible = (cmbSistemaGenerazione.SelectedIndex = 0 Or cmbSistemaGenerazione.SelectedIndex = 1)


        ' Stays True until the last line of Mostra, so it marks the whole time the controls are
        ' being filled from the record.
        pEsci = True

        Dim ele As New Elementi.Generatore
        ele.RetrieveFromId(pNomeDB, pID)

        pPref = ele.Preferito
        ' pPref holds the record's favourite flag so that Salva can write it back unchanged.
        ColorePreferito()

        ' Turns the stored pair into a combo position. For example, BIOMASSA with a Tipo other
        ' than Standard gives 3, and COMBUSTIONE with Standard gives 0. Any other
        ' SistemaGenerazione value leaves the position unchanged.
        Select Case ele.SistemaGenerazione
            Case Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                cmbSistemaGenerazione.SelectedIndex = CInt(IIf(ele.Tipo = Generatore.E_TIPO_STD_COND.Standard, 0, 1))
            Case Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA
                cmbSistemaGenerazione.SelectedIndex = CInt(IIf(ele.Tipo = Generatore.E_TIPO_STD_COND.Standard, 2, 3))
        End Select


        txtMarca.Text = ele.Marca
        txtModello.Text = ele.Nome
        txtDescrizione.Text = ele.Descrizione
        cmbUtilizzo.SelectedIndex = ele.Utilizzo
        cmbPosizione.SelectedIndex = ele.Posizione
        cmbInstallazione.SelectedIndex = ele.Installazione
        txtPeso.Text = Format(ele.Peso, "0.0")
        txtPnTarga.Text = Format(ele.PotenzaTarga, "0.00")
        txtMateriale.Text = ele.Materiale
        cmbFunzionamento.SelectedIndex = ele.Funzionamento
        ' The same Tipologia index goes into both type combos. Salva later reads it back from
        ' whichever combo matches the system index.
        cmbTipologia.SelectedIndex = ele.Tipologia
        cmbTipoBiomassa2.SelectedIndex = ele.Tipologia
        cmbClassificazione.SelectedIndex = ele.Classificazione
        cmbCombustibile.SelectedIndex = ele.Combustibile
        cmbBruciatore.SelectedIndex = ele.Bruciatore
        cmbTipoVentilatore.SelectedIndex = ele.TipoVentilatore
        cmbIsolamentoInvolucro.SelectedIndex = ele.IsolamentoInvolucro

        txtTMandataRiferimento1.Text = Format(ele.Tmandatariferimento1, "0.0")
        txtTMandataRiferimento2.Text = Format(ele.Tmandatariferimento2, "0.0")
        txtTMandataRiferimento3.Text = Format(ele.Tmandatariferimento3, "0.0")
        txtTRitornoRiferimento1.Text = Format(ele.TritornoRiferimento1, "0.0")
        txtTRitornoRiferimento2.Text = Format(ele.TritornoRiferimento2, "0.0")
        txtTRitornoRiferimento3.Text = Format(ele.TritornoRiferimento3, "0.0")
        ' A zero test temperature is not written, so the text box keeps its current text instead
        ' of showing 0.0.
        If ele.TmediaProva1 <> 0 Then
            txtTMediaProva1.Text = Format(ele.TmediaProva1, "0.0")
        End If
        If ele.TmediaProva2 <> 0 Then
            txtTMediaProva2.Text = Format(ele.TmediaProva2, "0.0")
        End If
        If ele.TmediaProva3 <> 0 Then
            txtTMediaProva3.Text = Format(ele.TmediaProva3, "0.0")
        End If

        txt1Pu100.Text = Format(ele.Dati100.Potenza1, "0.00")
        txt2Pu100.Text = Format(ele.Dati100.Potenza2, "0.00")
        txt3Pu100.Text = Format(ele.Dati100.Potenza3, "0.00")
        txt1Portata100.Text = Format(ele.Dati100.Portata1, "0.00")
        txt1Eta100.Text = Format(ele.Dati100.Eta_1, "0.000")
        txt2Eta100.Text = Format(ele.Dati100.Eta_2, "0.000")
        txt3Eta100.Text = Format(ele.Dati100.Eta_3, "0.000")
        txt100Pch.Text = Format(ele.Dati100.PerditeCaminoON, "0.00")
        txt100Pm.Text = Format(ele.Dati100.PerditeMantello, "0.00")
        chkContributiSeparati100.Checked = ele.Dati100.ContributiSeparati
        txt100Wbr.Text = Format(ele.Dati100.WBruciatore, "0.00")
        txt100Wp.Text = Format(ele.Dati100.WPompa, "0.00")
        txt100Wtot.Text = Format(ele.Dati100.WTot, "0.00")

        txt1Pu30.Text = Format(ele.Dati30.Potenza1, "0.00")
        txt2Pu30.Text = Format(ele.Dati30.Potenza2, "0.00")
        txt3Pu30.Text = Format(ele.Dati30.Potenza3, "0.00")
        txt1Portata30.Text = Format(ele.Dati30.Portata1, "0.00")
        txt1Eta30.Text = Format(ele.Dati30.Eta_1, "0.000")
        txt2Eta30.Text = Format(ele.Dati30.Eta_2, "0.000")
        txt3Eta30.Text = Format(ele.Dati30.Eta_3, "0.000")
        txtEta1_Min.Text = Format(ele.Dati30.EtaMin_1, "0.000")
        txtEta2_Min.Text = Format(ele.Dati30.EtaMin_2, "0.000")
        txtEta3_Min.Text = Format(ele.Dati30.EtaMin_3, "0.000")
        txtPerditeMantelloCaricoMinimo.Text = Format(ele.Dati30.PerditaMantelloCaricoMinimo, "0.00")
        txtPuNomMin_1.Text = Format(ele.Dati30.PotenzaMinima1, "0.00")
        txtPuNomMin_2.Text = Format(ele.Dati30.PotenzaMinima2, "0.00")
        txtPuNomMin_3.Text = Format(ele.Dati30.PotenzaMinima3, "0.00")
        txt30Pch.Text = Format(ele.Dati30.PerditeCaminoON, "0.00")
        txt30Wbr.Text = Format(ele.Dati30.WBruciatore, "0.00")
        txt30Wp.Text = Format(ele.Dati30.WPompa, "0.00")
        txt30Wtot.Text = Format(ele.Dati30.WTot, "0.00")

        txtOStandBy.Text = Format(ele.Dati0.PotenzaPersaStandBy, "0.00")
        txt0Pch.Text = Format(ele.Dati0.PerditeCaminoOFF, "0.00")
        txt0W.Text = Format(ele.Dati0.WTot, "0.00")

        ' Hot-water values use the "#,##0.00" pattern with group separators. For example, 1234.5
        ' is shown as 1,234.50 under a comma-grouping culture. CDbl in Salva reads the grouped
        ' text back under the same culture.
        txtACS_Potenza_Nom.Text = ele.DatiACS.Potenza1.ToString("#,##0.00")
        txtACS_Potenza_Utile.Text = ele.DatiACS.Potenza2.ToString("#,##0.00")
        txtACS_Potenza_Minima.Text = ele.DatiACS.Potenza3.ToString("#,##0.00")
        txtACS_Portata_Nom.Text = ele.DatiACS.Portata1.ToString("#,##0.00")
        txtACS_Portata_Intermedia.Text = ele.DatiACS.Portata2.ToString("#,##0.00")
        txtACS_Portata_Minima.Text = ele.DatiACS.Portata3.ToString("#,##0.00")
        txtTMaxScaricoFiumi_Nom.Text = Format(ele.TMaxScaricoFiumi_Nom, "0.0")
        txtCO2gas_Nom.Text = Format(ele.CO2gas_Nom, "0.0")
        txtTMaxScaricoFiumi_Min.Text = Format(ele.TMaxScaricoFiumi_Min, "0.0")
        txtCO2gas_Min.Text = Format(ele.CO2gas_Min, "0.0")
        cmbTipoModulazione.SelectedIndex = ele.TipoModulazione
        txtEtaS.Text = Format(ele.EtaS, "0.000")
        cmbTipoApparecchioACS.SelectedIndex = ele.TipoApparecchio
        cmbTipologiaBollitoreACS.SelectedIndex = ele.TipoBollitore
        cmbTipoProduzioneACS.SelectedIndex = ele.TipoProduzione
        cmbFiammaPilotaACS.SelectedIndex = ele.FiammaPilota
        txtRendStagACS.Text = Format(ele.RendStagACS, "0.000")

        ' Runs after the system index and all values are set, so the auxiliary panels are arranged
        ' from the loaded state.
        SistemaPannelliAusiliari()

        ' Once a stored record is shown, its generation system can no longer be changed from the
        ' form.
        If pID > 0 Then cmbSistemaGenerazione.Enabled = False

        pEsci = False

    End Sub
    ''' <summary>
    ''' Returns False after showing a message and focusing the first field that fails a check, and
    ''' nothing is written in that case. Otherwise it builds a new Generatore from the controls,
    ''' writes it, and returns True. Under On Error Resume Next, a CDbl that cannot parse its text
    ''' skips that assignment, so the property keeps the value the new object started with.
    ''' </summary>
    Private Function Salva() As Boolean
        On Error Resume Next

        ' These locals refer to the same form controls, so the checks and assignments below act on
        ' the visible fields.
        Dim txtMarca As TextBox = Nothing
        Dim txtModello As TextBox = Nothing
        txtMarca = Me.txtMarca
        txtModello = Me.txtModello

        ' The checks run in a fixed order: utilizzo, brand, model, and then the full-load power,
        ' flow and efficiency further down. Only the first failure is reported.
        If cmbUtilizzo.SelectedIndex = -1 Then
            MsgBox(My.Resources.Resources.Devi_indicare_l_utilizzo_del_g, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            cmbUtilizzo.Focus()
            Return False
        End If
        If txtMarca.Text.Trim = "" Then
            MsgBox(My.Resources.Resources.Devi_indicare_la_marca_del_gen, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            txtMarca.Focus()
            Return False
        End If
        If txtModello.Text.Trim = "" Then
            MsgBox(My.Resources.Resources.Devi_indicare_il_modello_del_g, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            txtModello.Focus()
            Return False
        End If

        Dim ele As New Elementi.Generatore

        ' Positions 0 and 1 become COMBUSTIONE. Every other position, including -1 when nothing is
        ' selected, becomes BIOMASSA.
        Select Case cmbSistemaGenerazione.SelectedIndex
            Case 0, 1
                ele.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
            Case Else
                ele.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA
        End Select
        ' Positions 0 and 2 give Standard, and every other position gives Condensazione. For
        ' example, position 3 is saved as BIOMASSA with Condensazione, which Mostra turns back
        ' into 3.
        ele.Tipo = CInt(IIf(cmbSistemaGenerazione.SelectedIndex = 0 Or cmbSistemaGenerazione.SelectedIndex = 2, Generatore.E_TIPO_STD_COND.Standard, Generatore.E_TIPO_STD_COND.Condensazione))
        ele.Marca = txtMarca.Text
        ele.Nome = txtModello.Text
        ele.Descrizione = txtDescrizione.Text
        ele.Utilizzo = cmbUtilizzo.SelectedIndex
        ele.Posizione = cmbPosizione.SelectedIndex
        ele.Installazione = cmbInstallazione.SelectedIndex
        ele.Peso = CDbl(txtPeso.Text)
        ele.PotenzaTarga = CDbl(txtPnTarga.Text)
        ele.Materiale = txtMateriale.Text
        ele.Fluido = Generatore.E_FLUIDO.ACQUA
        ele.Funzionamento = cmbFunzionamento.SelectedIndex
        ' Tipologia is read from whichever combo Mostra shows for this system position.
        If cmbSistemaGenerazione.SelectedIndex = 0 Or cmbSistemaGenerazione.SelectedIndex = 1 Then
            ele.Tipologia = cmbTipologia.SelectedIndex
        Else
            ele.Tipologia = cmbTipoBiomassa2.SelectedIndex

        End If
        ele.Classificazione = cmbClassificazione.SelectedIndex
        ele.Combustibile = CInt(cmbCombustibile.SelectedIndex)
        ele.Bruciatore = cmbBruciatore.SelectedIndex
        ele.TipoVentilatore = cmbTipoVentilatore.SelectedIndex
        ele.IsolamentoInvolucro = cmbIsolamentoInvolucro.SelectedIndex

        ele.Tmandatariferimento1 = CDbl(txtTMandataRiferimento1.Text)
        ele.Tmandatariferimento2 = CDbl(txtTMandataRiferimento2.Text)
        ele.Tmandatariferimento3 = CDbl(txtTMandataRiferimento3.Text)
        ele.TritornoRiferimento1 = CDbl(txtTRitornoRiferimento1.Text)
        ele.TritornoRiferimento2 = CDbl(txtTRitornoRiferimento2.Text)
        ele.TritornoRiferimento3 = CDbl(txtTRitornoRiferimento3.Text)
        ele.TmediaProva1 = CDbl(txtTMediaProva1.Text)
        ele.TmediaProva2 = CDbl(txtTMediaProva2.Text)
        ele.TmediaProva3 = CDbl(txtTMediaProva3.Text)

        ele.Dati100.Potenza1 = CDbl(txt1Pu100.Text)
        ' The full-load power must be greater than zero. At this point the record has been only
        ' partly filled and nothing has been written.
        If ele.Dati100.Potenza1 <= 0 Then
            MsgBox("La potenza è necessaria", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            txt1Pu100.Focus()
            Return False
        End If

        ele.Dati100.Potenza2 = CDbl(txt2Pu100.Text)
        ele.Dati100.Potenza3 = CDbl(txt3Pu100.Text)
        ele.Dati100.Portata1 = CDbl(txt1Portata100.Text)

        ' The full-load flow must be positive. The same single field then supplies Portata2 and
        ' Portata3.
        If ele.Dati100.Portata1 <= 0 Then
            MsgBox("La portata è necessaria", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            txt1Portata100.Focus()
            Return False
        End If
        ele.Dati100.Portata2 = CDbl(txt1Portata100.Text)
        ele.Dati100.Portata3 = CDbl(txt1Portata100.Text)
        ele.Dati100.Eta_1 = CDbl(txt1Eta100.Text)
        ' An efficiency of 1 or below is rejected. For example, 0.95 fails the check and 1.05
        ' passes.
        If ele.Dati100.Eta_1 <= 1 Then
            MsgBox("Il rendimento deve essere compreso tra 1% e 200%", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            txt1Eta100.Focus()
            Return False
        End If
        ele.Dati100.Eta_2 = CDbl(txt2Eta100.Text)
        ele.Dati100.Eta_3 = CDbl(txt3Eta100.Text)
        ele.Dati100.PerditeCaminoON = CDbl(txt100Pch.Text)
        ele.Dati100.PerditeMantello = CDbl(txt100Pm.Text)
        ele.Dati100.ContributiSeparati = chkContributiSeparati100.Checked
        ele.Dati100.WBruciatore = CDbl(txt100Wbr.Text)
        ele.Dati100.WPompa = CDbl(txt100Wp.Text)
        ele.Dati100.WTot = CDbl(txt100Wtot.Text)

        ele.Dati30.Potenza1 = CDbl(txt1Pu30.Text)
        ele.Dati30.Potenza2 = CDbl(txt2Pu30.Text)
        ele.Dati30.Potenza3 = CDbl(txt3Pu30.Text)

        ele.Dati30.PotenzaMinima1 = CDbl(txtPuNomMin_1.Text)
        ele.Dati30.PotenzaMinima2 = CDbl(txtPuNomMin_2.Text)
        ele.Dati30.PotenzaMinima3 = CDbl(txtPuNomMin_3.Text)

        ele.Dati30.Portata1 = CDbl(txt1Portata30.Text)
        ' As at full load, all three flow values at 30% load come from the one txt1Portata30
        ' field.
        ele.Dati30.Portata2 = CDbl(txt1Portata30.Text)
        ele.Dati30.Portata3 = CDbl(txt1Portata30.Text)
        ele.Dati30.Eta_1 = CDbl(txt1Eta30.Text)
        ele.Dati30.Eta_2 = CDbl(txt2Eta30.Text)
        ele.Dati30.Eta_3 = CDbl(txt3Eta30.Text)
        ele.Dati30.PerditeCaminoON = CDbl(txt30Pch.Text)
        ' At 30% load the separate-contributions flag is always saved as False, while the
        ' full-load flag comes from its checkbox.
        ele.Dati30.ContributiSeparati = False
        ele.Dati30.WBruciatore = CDbl(txt30Wbr.Text)
        ele.Dati30.WPompa = CDbl(txt30Wp.Text)
        ele.Dati30.WTot = CDbl(txt30Wtot.Text)
        ele.Dati30.EtaMin_1 = CDbl(txtEta1_Min.Text)
        ele.Dati30.EtaMin_2 = CDbl(txtEta2_Min.Text)
        ele.Dati30.EtaMin_3 = CDbl(txtEta3_Min.Text)
        ele.Dati30.PerditaMantelloCaricoMinimo = CDbl(txtPerditeMantelloCaricoMinimo.Text)


        ele.Dati0.PerditeCaminoOFF = CDbl(txt0Pch.Text)
        ele.Dati0.PotenzaPersaStandBy = CDbl(txtOStandBy.Text)
        ele.Dati0.WTot = CDbl(txt0W.Text)

        ele.DatiACS.Potenza1 = CDbl(txtACS_Potenza_Nom.Text)
        ele.DatiACS.Potenza2 = CDbl(txtACS_Potenza_Utile.Text)
        ele.DatiACS.Potenza3 = CDbl(txtACS_Potenza_Minima.Text)
        ele.DatiACS.Portata1 = CDbl(txtACS_Portata_Nom.Text)
        ele.DatiACS.Portata2 = CDbl(txtACS_Portata_Intermedia.Text)
        ele.DatiACS.Portata3 = CDbl(txtACS_Portata_Minima.Text)
        ele.TMaxScaricoFiumi_Nom = CDbl(txtTMaxScaricoFiumi_Nom.Text)
        ele.CO2gas_Nom = CDbl(txtCO2gas_Nom.Text)
        ele.TMaxScaricoFiumi_Min = CDbl(txtTMaxScaricoFiumi_Min.Text)
        ele.CO2gas_Min = CDbl(txtCO2gas_Min.Text)
        ele.TipoModulazione = cmbTipoModulazione.SelectedIndex
        ele.EtaS = CDbl(txtEtaS.Text)

        ele.TipoApparecchio = cmbTipoApparecchioACS.SelectedIndex
        ele.TipoBollitore = cmbTipologiaBollitoreACS.SelectedIndex
        ele.TipoProduzione = cmbTipoProduzioneACS.SelectedIndex
        ele.FiammaPilota = cmbFiammaPilotaACS.SelectedIndex
        ele.RendStagACS = CDbl(txtRendStagACS.Text)

        ' The image, lock, note, protection and visibility fields are saved with fixed values.
        ' Preferito carries back the flag that Mostra loaded into pPref.
        ele.Immagine = ""

        ele.Bloccato = False
        ele.Note = ""
        ele.Preferito = pPref
        ele.Protetto = False
        ele.Visibile = True

        ' An existing record keeps its stored GUID, and its code is saved with a prefix once. For
        ' example, a stored code of 123 is written as Gene_123, and Gene_123 stays as it is.
        If pID > 0 Then
            Dim EleR As New Elementi.Generatore
            EleR.RetrieveFromId(pNomeDB, pID)
            ' When the stored record has an empty GUID, neither its GUID nor its code is copied
            ' into the new object.
            If EleR.GUID <> "" Then
                ele.GUID = EleR.GUID
                If EleR.Codice.StartsWith("Gene_") Then
                    ele.Codice = EleR.Codice
                Else
                    ele.Codice = "Gene_" & EleR.Codice
                End If
            End If
        End If

        ' pID is passed so that the write targets the stored record when there is one. The
        ' returned id goes into idGen and is not checked here, so Salva returns True whatever
        ' WriteOnDB returns.
        Dim res As Integer = ele.WriteOnDB(pNomeDB, pID, False, False)
        idGen = res

        Return True
    End Function


End Class
