' Edits the extra descriptive data of one generator (make, model, weight, material, years,
' regional code, image, plus data for heat pumps, boilers, Veneto and the intervention) inside a
' user control. The host calls init with the generator object, and optionally a second one, which
' loads the object into the controls and sets panel visibility. It later calls RegistraGeneratore
' to write the controls back into both objects. A DataChangeListener, shared by every method,
' watches the two expandable panels. Together with the private pModificato flag it feeds the
' Modificato property, so loading must happen while the listener is suspended.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Imports RensaTra.Controlli

Public Class ctrGEN_DatiAggiuntiviDocumenti

    ''' <summary>
    ''' Generator being edited; init assigns it, and VisualizzaGeneratore and RegistraGeneratore
    ''' both read it, so init must run before either.
    ''' </summary>
    Public istanzaGeneratore As clGeneratoreBase_XML

    ''' <summary>
    ''' Optional second generator that receives the same values on save; it may be Nothing, and it
    ''' is never read back into the controls.
    ''' </summary>
    Public istanzaGeneratoreRev As clGeneratoreBase_XML

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        If Not Me.DesignMode Then
            ' The listener watches only the two expandable panels registered here, so controls
            ' outside them do not set Modificato.
            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(Me.ExpandablePanel_DatiAggiuntiviDocumenti)
            dataListener.RegistraControllo(Me.ExpandablePanel_DatiAggiuntiviAPE)
            ' Suspended while the combo lists are filled, then reactivated at the end of the
            ' block, so the filling is done while the listener is suspended.
            dataListener.SospendiListener()

            'permette di rimpicciolire a riga singola 
            RibbonControl.initExpandable(Me.ExpandablePanel_DatiAggiuntiviDocumenti, True, False, True)
            RibbonControl.initExpandable(Me.ExpandablePanel_DatiAggiuntiviAPE, True, False, True)

            'Aggiunge Peso 100.000 Kg.
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPeso, 100000, 1, 0)
            tipUtilizzaPerAPE.SetMsgTip(Programma.File_Tooltip, "000079_Generatori_RiportacaratteristicheAPE", Programma.Folder_ImmaginiHelp)

            Me.ToolStrip1.Renderer = New MyRendererToolbarPiatta
            Me.btnChiedi.Image = My.Resources.apri_16
            Me.btnElimina.Image = My.Resources.elimina_16
            Me.btnModifcia.Image = My.Resources.modifica_16

            Me.btnChiedi.ToolTipText = My.Resources.Seleziona_un_immagine_da_file
            Me.btnElimina.ToolTipText = My.Resources.Elimina_l_immagine_associata
            Me.btnModifcia.ToolTipText = My.Resources.Modifica_l_immagine_associata

            clStrumenti.InitNumericUpDownAnno(Me.txtAnnoInstallazione)
            clStrumenti.InitNumericUpDownAnno(Me.txtAnnoManutenzione)

            ' The list order matters: the selected index, not the text, is what gets stored in
            ' legge90_Veneto_tipoImpianto, so inserting or reordering entries shifts the meaning
            ' of saved values.
            cmbTipoImpiantoVeneto.Items.Add("Individuale - Radiatori")
            cmbTipoImpiantoVeneto.Items.Add("Individuale - Pannelli Radianti")
            cmbTipoImpiantoVeneto.Items.Add("Individuale - Aerotermi")
            cmbTipoImpiantoVeneto.Items.Add("Individuale - Ventilconvettori")
            cmbTipoImpiantoVeneto.Items.Add("Individuale - Stufe")
            cmbTipoImpiantoVeneto.Items.Add("Individuale - Elettrico")
            cmbTipoImpiantoVeneto.Items.Add("Individuale - Mono/Multi Split")
            cmbTipoImpiantoVeneto.Items.Add("Individuale Altro")
            cmbTipoImpiantoVeneto.Items.Add("Teleriscaldamento")
            cmbTipoImpiantoVeneto.Items.Add("Teleraffrescamento")
            cmbTipoImpiantoVeneto.Items.Add("Centralizzato - Colonne Montanti")
            cmbTipoImpiantoVeneto.Items.Add("Centralizzato - Zone")
            cmbTipoImpiantoVeneto.Items.Add("Centralizzato - Aerotermi")
            cmbTipoImpiantoVeneto.Items.Add("Centralizzato - Ventilconvettori")
            cmbTipoImpiantoVeneto.Items.Add("Centralizzato - Altro")
            cmbTipoImpiantoVeneto.Items.Add("Scalda Acqua Elettrico")
            cmbTipoImpiantoVeneto.Items.Add("Scalda Acqua Gas")

            cmbEmissione.Items.Clear()
            cmbEmissione.Items.Add("Bocchette")
            cmbEmissione.Items.Add("Pannelli radianti")
            cmbEmissione.Items.Add("Radiatori")
            cmbEmissione.Items.Add("Strisce radianti")
            cmbEmissione.Items.Add("Termoconvettori")
            cmbEmissione.Items.Add("Travi fredde")
            cmbEmissione.Items.Add("Ventilconvettori")

            ' cmbLatoEst and cmbEmissione store the selected item itself, so their saved values
            ' are the literal strings added here.
            cmbLatoEst.Items.Clear()
            cmbLatoEst.Items.Add("Aria")
            cmbLatoEst.Items.Add("Acqua")
            cmbLatoEst.Items.Add("Suolo - sonde orizzontali")
            cmbLatoEst.Items.Add("Suolo - sonde verticali")
            txtMateriale.Items.Clear()
            txtMateriale.Items.Add("Acciaio")
            txtMateriale.Items.Add("Acciaio inox")
            txtMateriale.Items.Add("Ghisa")

            ' Ubicazione is saved as SelectedIndex, so these three entries map to 0, 1 and 2 in
            ' this order.
            cmbUbicazione.Items.Clear()
            cmbUbicazione.Items.Add("All'aperto")
            cmbUbicazione.Items.Add("In centrale termica")
            cmbUbicazione.Items.Add("Entro lo spazio riscaldato")

            dataListener.AttivaListener()

        End If

        ' Runs outside the DesignMode check, so the image panel starts hidden both at design time
        ' and at run time.
        Me.PanelImmagine.Visible = False
        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Loads a generator into the control. Order matters: the listener is suspended first, so
    ''' filling controls is not seen as an edit; it is reactivated only at the end, before the
    ''' modified state is cleared. With On Error Resume Next, a failing line is skipped and the rest
    ''' still runs.
    ''' </summary>
    Public Sub init(ByVal _istanzaGeneratore As clGeneratoreBase_XML, Optional ByVal _istanzaGeneratoreRev As clGeneratoreBase_XML = Nothing)
        On Error Resume Next
        dataListener.SospendiListener()

        istanzaGeneratore = _istanzaGeneratore
        istanzaGeneratoreRev = _istanzaGeneratoreRev

        ' The APE panel shows only when the certifier check passes; in certification-only mode it
        ' opens expanded and the documents panel is hidden and collapsed.
        Me.ExpandablePanel_DatiAggiuntiviAPE.Visible = AbilitazioneCache.Cache.AbilitatoCertificatore(True)

        Me.ExpandablePanel_DatiAggiuntiviAPE.Expanded = ClGlobal.prog.SoloCERTIFICAZIONE
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Visible = Not ClGlobal.prog.SoloCERTIFICAZIONE
        Me.ExpandablePanel_DatiAggiuntiviDocumenti.Expanded = Not ClGlobal.prog.SoloCERTIFICAZIONE

        VisualizzaGeneratore()

        ' Chooses the category panel. Biomass and gas/fossil generators show the boiler panel,
        ' while both heat pump kinds show the heat pump panel; any other category hides both.
        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Or istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            PanelBiomassaCaldaia.Visible = True
            PanelPDC.Visible = False
        ElseIf istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
            PanelBiomassaCaldaia.Visible = False
            PanelPDC.Visible = True
        Else
            PanelBiomassaCaldaia.Visible = False
            PanelPDC.Visible = False
        End If

        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            PanelOggettointer.Visible = False
        End If

        ' The net rule across these three blocks: PanelOggettointer is visible only for the four
        ' listed intervention types, and only when neither SuperBonusProgettista nor
        ' SoloCERTIFICAZIONE is set.
        If ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore _
                Or ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello _
                Or ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello _
                Or ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto Then
            PanelOggettointer.Visible = True
        Else
            PanelOggettointer.Visible = False
        End If

        If ClGlobal.prog.SuperBonusProgettista Or ClGlobal.prog.SoloCERTIFICAZIONE Then
            PanelOggettointer.Visible = False
        End If

        ' Must follow the expansion and Veneto settings above, because the APE panel height
        ' depends on both.
        SistemaPannelli()

        txtMarca.Focus()

        dataListener.AttivaListener()
        ' Has to come after AttivaListener, because FlipModificato returns at once while the
        ' listener is suspended and the reset would be lost.
        FlipModificato(False)

    End Sub

    ''' <summary>
    ''' Copies the controls into istanzaGeneratore and, when present, istanzaGeneratoreRev. The
    ''' result is set to True and never changed, so callers always get True; a failing assignment is
    ''' skipped and leaves that field unchanged.
    ''' </summary>
    Public Function RegistraGeneratore() As Boolean
        On Error Resume Next
        RegistraGeneratore = True

        istanzaGeneratore.Marca = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtMarca.Text, False)
        istanzaGeneratore.Modello = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtModello.Text, False)
        istanzaGeneratore.Descrizione = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtDescrizione.Text, False)
        istanzaGeneratore.Peso = txtPeso.Value
        istanzaGeneratore.Materiale = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtMateriale.Text, False)

        istanzaGeneratore.AnnoInstallazione = Convert.ToInt32(txtAnnoInstallazione.Value)
        istanzaGeneratore.AnnoManutenzione = Convert.ToInt32(txtAnnoManutenzione.Value)

        istanzaGeneratore.CodiceCatastoRegionaleImpiantiTermici = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtCodiceCatastoRegionale.Text, False)
        istanzaGeneratore.Immagine = Me.txtImmagineAlternativa.Text

        istanzaGeneratore.boolUtilizzaPerAPE = Me.chkUtilizzaPerAPE.Checked

        ' SelectedIndex is -1 when nothing is chosen, and that value is stored as is.
        istanzaGeneratore.legge90_Veneto_tipoImpianto = cmbTipoImpiantoVeneto.SelectedIndex

        ' When SuperBonusProgettista is set, OggettoIntervento keeps its old value instead of
        ' taking the checkbox state.
        If Not ClGlobal.prog.SuperBonusProgettista Then istanzaGeneratore.OggettoIntervento = Me.ChkOggetto.Checked

        ' Category-specific fields are written only for the matching category, so values typed in
        ' a hidden panel are never saved into a generator of another kind.
        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then istanzaGeneratore.LatoEsterno = cmbLatoEst.SelectedItem
        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Or istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            istanzaGeneratore.Emissione = cmbEmissione.SelectedItem
            istanzaGeneratore.PercUtilizzo = ListPercUtilizzo.Text
        End If
        istanzaGeneratore.Ubicazione = cmbUbicazione.SelectedIndex

        If Not IsNothing(istanzaGeneratoreRev) Then
            istanzaGeneratoreRev.Marca = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtMarca.Text, False)
            istanzaGeneratoreRev.Modello = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtModello.Text, False)
            istanzaGeneratoreRev.Descrizione = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtDescrizione.Text, False)
            istanzaGeneratoreRev.Peso = txtPeso.Value
            istanzaGeneratoreRev.Materiale = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtMateriale.Text, False)

            istanzaGeneratoreRev.AnnoInstallazione = Convert.ToInt32(txtAnnoInstallazione.Value)
            istanzaGeneratoreRev.AnnoManutenzione = Convert.ToInt32(txtAnnoManutenzione.Value)

            istanzaGeneratoreRev.CodiceCatastoRegionaleImpiantiTermici = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtCodiceCatastoRegionale.Text, False)
            istanzaGeneratoreRev.Immagine = Me.txtImmagineAlternativa.Text

            istanzaGeneratoreRev.boolUtilizzaPerAPE = Me.chkUtilizzaPerAPE.Checked

            istanzaGeneratoreRev.legge90_Veneto_tipoImpianto = cmbTipoImpiantoVeneto.SelectedIndex

            If Not ClGlobal.prog.SuperBonusProgettista Then istanzaGeneratoreRev.OggettoIntervento = Me.ChkOggetto.Checked

            ' The category test uses the second generator's own categoria, so it may receive
            ' different category fields than the first one.
            If istanzaGeneratoreRev.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or istanzaGeneratoreRev.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then istanzaGeneratoreRev.LatoEsterno = cmbLatoEst.SelectedItem
            If istanzaGeneratoreRev.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Or istanzaGeneratoreRev.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                istanzaGeneratoreRev.Emissione = cmbEmissione.SelectedItem
                istanzaGeneratoreRev.PercUtilizzo = ListPercUtilizzo.Text
            End If

            istanzaGeneratoreRev.Ubicazione = cmbUbicazione.SelectedIndex
        End If

        ' Saving clears the modified state, resetting the listener as well, as long as it is not
        ' suspended.
        FlipModificato(False)

    End Function

    ''' <summary>
    ''' Fills the controls from istanzaGeneratore only. Under On Error Resume Next, a stored value
    ''' the control rejects, such as an out-of-range index or year, leaves that control as it was.
    ''' </summary>
    Private Sub VisualizzaGeneratore()
        On Error Resume Next

        txtMarca.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaGeneratore.Marca)
        txtModello.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaGeneratore.Modello)
        txtDescrizione.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaGeneratore.Descrizione)
        txtPeso.Value = istanzaGeneratore.Peso
        txtMateriale.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaGeneratore.Materiale)

        txtAnnoInstallazione.Value = istanzaGeneratore.AnnoInstallazione
        txtAnnoManutenzione.Value = istanzaGeneratore.AnnoManutenzione

        txtCodiceCatastoRegionale.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaGeneratore.CodiceCatastoRegionaleImpiantiTermici)
        Me.txtImmagineAlternativa.Text = istanzaGeneratore.Immagine

        ' The preview is loaded from the path just placed in the text box; a path to a missing
        ' file shows no image.
        Me.Immagine_Anteprima(Me.txtImmagineAlternativa.Text)

        Me.chkUtilizzaPerAPE.Checked = istanzaGeneratore.boolUtilizzaPerAPE
        ' The region is compared to the exact text "Veneto", so any other spelling or casing hides
        ' the Veneto panel and skips loading its index.
        If ClGlobal.prog.istanzaComune.Regione = "Veneto" Then
            PanelVenet.Visible = True
            cmbTipoImpiantoVeneto.SelectedIndex = istanzaGeneratore.legge90_Veneto_tipoImpianto
        Else
            PanelVenet.Visible = False
        End If

        ChkOggetto.Checked = istanzaGeneratore.OggettoIntervento

        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then cmbLatoEst.SelectedItem = istanzaGeneratore.LatoEsterno
        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Or istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
            cmbEmissione.SelectedItem = istanzaGeneratore.Emissione
            ListPercUtilizzo.Text = istanzaGeneratore.PercUtilizzo
        End If

        cmbUbicazione.SelectedIndex = istanzaGeneratore.Ubicazione

    End Sub

#Region "PROPRIETA'"

    ''' <summary>
    ''' Set by the image buttons, whose changes the listener may not catch; Modificato merges it
    ''' with the listener state.
    ''' </summary>
    Private pModificato As Boolean
    Private WithEvents dataListener As DataChangeListener

    ''' <summary>
    ''' Returns False before the listener exists. Otherwise it is True when either the listener has
    ''' seen a change or pModificato is set.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get

    End Property

    Public Property UbicazioneVisibile As Boolean
        Get
            Return cmbUbicazione.Visible
        End Get
        Set(ByVal value As Boolean)
            cmbUbicazione.Visible = value
            lblUbicazione.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Ignored entirely while the listener is suspended. Passing False also resets the listener, so
    ''' both sources of Modificato go back to unchanged.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso Then Return
        pModificato = Valore
        If Valore = False Then dataListener.ResetListener()
    End Sub


#End Region

#Region "GESTIONE PANNELLI"

    Private Sub SistemaPannelli()

        On Error Resume Next

        If ExpandablePanel_DatiAggiuntiviAPE.Expanded Then
            ' The panel height is sized to the bottom of Panel_Relazione_Legge90 plus a 10-pixel
            ' margin, e.g. bottom 200 gives 210; for Veneto the PanelVenet height is added, e.g.
            ' 60 more gives 270. A collapsed panel is left alone.
            ExpandablePanel_DatiAggiuntiviAPE.Height = Panel_Relazione_Legge90.Bottom + 10
            If ClGlobal.prog.istanzaComune.Regione = "Veneto" Then ExpandablePanel_DatiAggiuntiviAPE.Height += PanelVenet.Height
        End If

    End Sub

    Private Sub ExpandablePanel_DatiAggiuntiviAPE_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_DatiAggiuntiviAPE.ExpandedChanged
        SistemaPannelli()
    End Sub

#End Region

#Region "GESTIONE INFORMAZIONI IMMAGINE"

    Private Sub pctImmagine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint
        ' Width and height are reduced by 1 because DrawRectangle covers one pixel more than its
        ' size, so this keeps the right and bottom edges inside the picture box.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagine.Width - 1, pctImmagine.Height - 1)
    End Sub

    Private Sub btnChiedi_Click(sender As Object, e As EventArgs) Handles btnChiedi.Click
        Immagine_Chiedi()
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next
        ' Clearing the path removes the image reference that the next save writes into Immagine.
        Me.txtImmagineAlternativa.Text = ""
        Me.pctImmagine.Image = Nothing
        FlipModificato(True)
    End Sub

    Private Sub btnModifcia_Click(sender As Object, e As EventArgs) Handles btnModifcia.Click
        On Error Resume Next
        ' The change is flagged before the file is handed to the shell to open, since any edit
        ' happens outside this control and cannot be detected.
        FlipModificato(True)

        If IO.File.Exists(Me.txtImmagineAlternativa.Text) Then
            System.Diagnostics.Process.Start(Me.txtImmagineAlternativa.Text)
        Else
            MsgBox(My.Resources.Il_file_richiesto_non_esiste, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If

    End Sub

    ''' <summary>
    ''' Shared by the toolbar button and clicks on the picture box. Only a non-empty result replaces
    ''' the path and preview and flags a change, so cancelling leaves everything as it was.
    ''' </summary>
    Private Sub Immagine_Chiedi()
        On Error Resume Next
        Dim nomeFileImmagine As String = Programma.ChiediFileImmagine("", False)

        If nomeFileImmagine <> "" Then
            Me.txtImmagineAlternativa.Text = nomeFileImmagine
            Immagine_Anteprima(nomeFileImmagine)
            FlipModificato(True)
        End If
    End Sub

    ''' <summary>
    ''' Centers the image without scaling; a missing file clears the preview instead of raising an
    ''' error.
    ''' </summary>
    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next
        If IO.File.Exists(nome) Then
            Me.pctImmagine.SizeMode = PictureBoxSizeMode.CenterImage
            Me.pctImmagine.Image = Immagini.CaricaImmagine(nome)
        Else
            Me.pctImmagine.Image = Nothing
        End If
    End Sub

    Private Sub pctImmagine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctImmagine.Click
        'chiede immagine su click nella picturebox
        Immagine_Chiedi()
    End Sub

#End Region

End Class
