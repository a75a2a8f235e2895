' Fills the general-data panel from the current project (ClGlobal.prog) and building
' (ClGlobal.edificio), and stores the panel's data back when leaving it. Mostra raises
' StoCaricandoIDati, sets the controls section by section, and calls
' cmbDecreto_SelectedIndexChanged itself so the intervention list matches the loaded decree. It
' ends by running the Mostra_Layout helpers, which show or hide controls from the flags it has
' just loaded, and then lowers the flag. RegistraRelazione rejects a municipality name that starts
' lowercase, validates through controlliCampi, writes the fields and municipality data, and saves
' the municipality and coordinates as the last one used. Option Compare Text makes = and <>
' between strings case-insensitive here, but it does not change String.Compare.
Option Compare Text
Imports Termolog
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors.CalendarPopup
Imports DevComponents.Editors.IntegerInput
Imports DevComponents.Instrumentation
Imports RensaTra.Controlli.LogicalHighlighted
Imports Syncfusion.Grid.Windows.DataGrid
Imports Syncfusion.GridExcelConverter.Windows
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare.clSolare
Imports TERMOLOG.Strumenti
Namespace Global.Termolog
Partial Public Class ctrHOME_DatiGenerali
    Inherits UserControl

    '*FUNZIONI DI USCITA DALLA FINESTRA
    Private Sub Mostra()
        ' With On Error Resume Next, any failing assignment is skipped and loading goes on, so the
        ' reset of StoCaricandoIDati at the end is still reached.
        On Error Resume Next

        ' Stays True for the whole fill and goes back to False only in the last statement of this
        ' method.
        StoCaricandoIDati = True

        '--> Carica le informazioni iniziali dell'Edificio,nell'area dati generali, con lo stesso aspetto della pop-up quindi taggata "A"

        txtComune.Text = Trim(ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.Comune))
        ' Province and postcode are also kept in pProvincia and pCAP; RegistraRelazione calls
        ' Mostra_Comune when pProvincia is empty and saves pProvincia to the options.
        pProvincia = Trim(ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.istanzaComune.Provincia))
        pCAP = Trim(ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.istanzaComune.CAP))
        txtProvincia.Text = pProvincia
        txtCAP.Text = pCAP
        ' The stored authorization value is used directly as the list position, so it must stay
        ' within the combo's item range.
        cmbTipoAutorizzazione.SelectedIndex = ClGlobal.prog.SuperBonus_Autorizzazione

        ' SuperBonus takes precedence; otherwise APE or Legge10 is chosen by SoloCERTIFICAZIONE,
        ' and the intervention type can change this later in the method.
        If ClGlobal.prog.SuperBonus Then
            chkSuperBonus.Checked = True
        Else
            chkSuperBonus.Checked = False
            If ClGlobal.prog.SoloCERTIFICAZIONE Then 'APE
                chkAPE.Checked = True
            Else
                chkLegge10.Checked = True
            End If

        End If
        cmbTipoSuperBonus.ComboBox.SelectedIndex = ClGlobal.prog.SuperBonus_Tipo


        ' Row 1 of tblComune is 27 high only for tax-bonus-only projects and collapsed to 0
        ' otherwise; IIf evaluates both branches and returns an Object.
        tblComune.RowStyles.Item(1).Height = IIf(ClGlobal.prog.SoloBonusFiscali, 27, 0)
        If ClGlobal.prog.SoloBonusFiscali Then 'Bonus Fiscali: carico l'immobile prescelto oppure quello principale (se esiste) 

            ' In label mode only the building's name is shown, and the building's own GUID is
            ' forced as the selected unit.
            If txtImmobile.Modalita = Modalità.Label Then
                txtImmobile.Text = ClGlobal.edificio.Edifici(0).Nome
                Mostra_InfoImmobile(ClGlobal.edificio.GUID)
                ClGlobal.prog.UIBonusFiscali = ClGlobal.edificio.GUID
            Else
                ' Combo index 0 is the main building and index i+1 is UnitàImmobiliari(i), so a
                ' stored GUID matching UnitàImmobiliari(2) selects index 3.
                txtImmobile.ComboBox.SelectedIndex = 0 'seleziona immediatemente l'edificio principale
                ' The search runs only when there are several units and the stored GUID is set and
                ' differs from the building's; otherwise index 0 stands.
                If (ClGlobal.edificio.UnitàImmobiliari.Count > 1) AndAlso Not String.IsNullOrEmpty(ClGlobal.prog.UIBonusFiscali) AndAlso ClGlobal.prog.UIBonusFiscali <> ClGlobal.edificio.GUID Then
                    For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        If ClGlobal.edificio.UnitàImmobiliari(i).GUID = ClGlobal.prog.UIBonusFiscali Then
                            txtImmobile.ComboBox.SelectedIndex = i + 1 'seleziona (...eventualmente...) altro immobile, solo se diverso dall'edificio principale
                            Exit For
                        End If
                    Next
                End If

                If txtImmobile.ComboBox.SelectedIndex = 0 Then 'Ok, aggiorno comunque perchè non era mai entrato nella funzione cmbImmobile_SelectedIndexChanged ( perchè fino a ora l'indice selezionato era gia zero)
                    ClGlobal.prog.UIBonusFiscali = ClGlobal.edificio.GUID
                End If


            End If
            ' With more than one unit the count is imposed and the field locked; with four units
            ' NrUIBonusFiscali becomes 4 and cannot be edited. With one unit the stored number
            ' stays editable.
            If ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
                ClGlobal.prog.NrUIBonusFiscali = ClGlobal.edificio.UnitàImmobiliari.Count
                txtNrUI.Enabled = False
            Else
                txtNrUI.Enabled = True
            End If
            ' Set after the block above so the field shows the imposed count.
            txtNrUI.TextBox.Value = ClGlobal.prog.NrUIBonusFiscali
            ChkIRPEF.Checked = ClGlobal.prog.SoggettoIRPEF
            ChkEdificioStrumentale.Checked = ClGlobal.prog.EdificioStrumentale
            ChkInterventoTuttiSerramenti.Checked = ClGlobal.prog.InterventoSuTuttiSerramenti

        End If


        DTDataVerbale.Value = ClGlobal.prog.DataVerbale

        'puo capitare che sia valorizzata l'integrazionAvanzamentoLavori (Reddito Base) ma poi 
        'modifichi l'immobile (al fine di cambiare la tipologia tra UNIFAMILIARE..), e pertanto capita 
        'che sia in CASO AVANZAMENTO... . Siccome la variabile integrazione è valorizzata, allora  
        'la boolIntegrazione = TRUE ( - prima abbiamo caricato la variabile Integrazione dai dati di progetto
        ' , poi con Mostra_Mese() la sovrascriviamo in base al fatto se 
        'il progetto è in caso di avanzamento oppure no: in questo caso il il DB dice che la IntegrazioneAvanzamento è a TRUE
        'e percio nei dati progetto diventa TRUE mentre avevamo impostato che dovrebbe essere FALSO , perche ricontrollando il 
        ' modello non siamo + in caso di avanzamento. Poiche a questo punto abbiamo due valori differenti abbiamo un errore
        ChkReddito.Checked = ClGlobal.prog.SuperBonus_Reddito
        ChkSal.Checked = ClGlobal.prog.SuperBonus_AvanzamentoLavori


        'carica il campo NomeComune che serve per ricostruire la directory temporanea e anche verificare se è stato cambiato (nella finestra branca generale l'utente puo modificare il campo comune)
        pComuneIniziale = Trim(ControlliStringhe.controlloStringaDaRegistrare(ClGlobal.prog.Comune, False))

        ' Tag is "A" only while the text is assigned and is cleared right after; cmbIntervento,
        ' cmbClassificazione and cmbAlbedo follow the same pattern.
        cmbDecreto.Tag = "A"
        cmbDecreto.Text = clDati.DECRETO_Da_Enum_a_String(ClGlobal.prog.Decreto, True)
        'DM 15/04/2022
        'In base al decreto allora carica gli interventi e l'eventuale limite
        cmbDecreto.Tag = ""
        cmbIntervento.Tag = "A"
        ' The handler is called directly, with cmbIntervento tagged "A", so the intervention list
        ' is rebuilt for the loaded decree even if assigning the text raised no change event.
        cmbDecreto_SelectedIndexChanged(cmbDecreto, System.EventArgs.Empty)
        cmbIntervento.Tag = ""

        ' Tax-bonus-only projects always show the BonusFiscali intervention, whatever type is
        ' stored.
        If ClGlobal.prog.SoloBonusFiscali Then
            cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(E_INTERVENTI_LEGGE90.BonusFiscali)
        Else 'In base al decreto allora carica gli interventi e l'eventuale limite
            cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(ClGlobal.prog.TipoIntervento_Legge90)
            ' A stored type missing from the rebuilt list leaves index -1, which falls back to the
            ' first item.
            If cmbIntervento.ComboBox.SelectedIndex = -1 Then cmbIntervento.ComboBox.SelectedIndex = 0
            ' For non-Superbonus projects the intervention type overrides the checkbox chosen
            ' earlier: any diagnosis type checks chkDiagnosi, Millesimi checks chkMillesimi. The
            ' two branches differ only in the default, chkAPE or chkLegge10.
            If Not ClGlobal.prog.SuperBonus Then
                If ClGlobal.prog.SoloCERTIFICAZIONE Then 'APE
                    Select Case ClGlobal.prog.TipoIntervento_Legge90
                        Case E_INTERVENTI_LEGGE90.SoloDiagnosi, E_INTERVENTI_LEGGE90.Diagnosi_PDR, E_INTERVENTI_LEGGE90.Diagnosi_PTC, E_INTERVENTI_LEGGE90.Diagnosi_Strumentale, E_INTERVENTI_LEGGE90.Diagnosi_UTA
                            chkDiagnosi.Checked = True
                        Case E_INTERVENTI_LEGGE90.Millesimi
                            chkMillesimi.Checked = True
                        Case Else
                            chkAPE.Checked = True
                    End Select
                Else
                    Select Case ClGlobal.prog.TipoIntervento_Legge90
                        Case E_INTERVENTI_LEGGE90.SoloDiagnosi, E_INTERVENTI_LEGGE90.Diagnosi_PDR, E_INTERVENTI_LEGGE90.Diagnosi_PTC, E_INTERVENTI_LEGGE90.Diagnosi_Strumentale, E_INTERVENTI_LEGGE90.Diagnosi_UTA
                            chkDiagnosi.Checked = True
                        Case E_INTERVENTI_LEGGE90.Millesimi
                            chkMillesimi.Checked = True
                        Case Else
                            chkLegge10.Checked = True
                    End Select
                End If

            End If

        End If

        ' ''-----SEZIONE CERTIFICAZIONE-----
        Mostra_MotivazioneRilascio()
        LookupCertificatore.ID = ClGlobal.prog.IDTecnicoCertificatore
        LookupCertificatore.SoggettoSuggerito = clAnagrafica.E_TIPO_SOGGETTO.Certificatore
        cmbTipoCertificatore.Text = clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(ClGlobal.prog.TipoCertificatore)
        DTRilascioCertificato.Value = ClGlobal.prog.DataRilascioCertificato

        'carica la sezione CERTIFICAZIONE
        If Not ClGlobal.prog.SuperBonus Then 'per i superbonus lo sostituisco con il decreto
            ' Non-Superbonus projects show the limits named in the stored XML name; Superbonus
            ' projects derive them from the decree.
            cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(ClGlobal.prog.Limiti)
        Else
            PresettaLimitiInBaseAlDecreto()
        End If

        '------SEZIONE CARATTERISTICHE EDILIZIE-----------
        ChkEdificioInCentroStorico.Checked = ClGlobal.prog.EdificioInCentroStorico
        chkEdificioPubblico.Checked = ClGlobal.prog.EdificioPubblico
        chkEdificioUsoPubblico.Checked = ClGlobal.prog.EdificioUsoPubblico
        chkEdificioEnergiaQuasiZero.Checked = ClGlobal.prog.EdificioEnergiaQuasiZero
        ChkEdificioInZonaCompletamento.Checked = ClGlobal.prog.EdificioInZonaCompletamento
        ChkEdificioVincolato.Checked = ClGlobal.prog.EdificioVincolato
        ChkAreaNonMetanizzata.Checked = ClGlobal.prog.AreaNonMetanizzata
        ' Dots are replaced by Programma.Sep_Dec and written back into the project, so the stored
        ' strings change too. With a comma separator, "45.07" becomes "45,07", which IsNumeric and
        ' CDbl can then parse. A non-numeric value leaves the control untouched.
        ClGlobal.prog.CoordinateGISLat = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.CoordinateGISLat).Replace(".", Programma.Sep_Dec)
        ClGlobal.prog.CoordinateGISLon = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.CoordinateGISLon).Replace(".", Programma.Sep_Dec)
        If IsNumeric(ClGlobal.prog.CoordinateGISLat) Then txtCoordinateGISLat.Value = CDbl(ClGlobal.prog.CoordinateGISLat)
        If IsNumeric(ClGlobal.prog.CoordinateGISLon) Then txtCoordinateGISLon.Value = CDbl(ClGlobal.prog.CoordinateGISLon)

        'carica la sezione INTERVENTO

        If ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Ristrutturazione_Importante _
        Or ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.RistrutturazioneImportante_2LIVELLO Then

            ChkristrRilevante.Checked = ClGlobal.prog.boolRistrutturazione_Rilevante
            ChkCoinvolgeImpianto.Checked = ClGlobal.prog.boolIntervento_Coinvolge_Impianto
            ChkSoloGeneratore.Checked = ClGlobal.prog.boolSostituzione_Generatore

        ElseIf ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.Nuova_Costruzione _
            Or ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.LocaliNuovaCostruzioneInAmpliamento _
            Or ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.ProgettoEnergiaQuasiZero _
            Or ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.BagniLegge90 Then


            ChkristrRilevante.Checked = ClGlobal.prog.boolRistrutturazione_Rilevante

        ElseIf ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.SostituzioneGeneratoreCalore Then
            ChkristrRilevante.Checked = ClGlobal.prog.boolSostituzione_Generatore
            ChkCoinvolgeImpianto.Checked = ClGlobal.prog.boolIntervento_Coinvolge_Impianto

        ElseIf ClGlobal.prog.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.AltriInterventi Then
            ChkristrRilevante.Checked = ClGlobal.prog.boolRistrutturazione_Rilevante

        End If

        ' '--------PIEMONTE -------------
        ControllaPiemonte()

        ' PrimoLivello_Piemonte True maps to index 0, anything else to index 1.
        cmbTrasmittanzaPiemonte.SelectedIndex = IIf(ClGlobal.prog.PrimoLivello_Piemonte = True, 0, 1)
        chkmanutenzionePiemonte.Checked = ClGlobal.prog.Manutenzione_Piemonte

        cmbClassificazione.Tag = "A"
        cmbClassificazione.Text = clDati.CLASSIFICAZIONE_Da_Enum_a_String(ClGlobal.prog.Classificazione)
        cmbClassificazione.Tag = ""

        ' '--------------------------------

        '-------------Fisica tecnica e Impianti ------------


        If Not pPermettoSoloCalcoloAnalitico_CM Then
            ' Analytic maps to index 1; when only analytic calculation is allowed, index 1 is
            ' forced whatever the project says.
            cmbCTAnaliticoTabellare.SelectedIndex = IIf(ClGlobal.prog.boolAnalitico_CapacitaTermica, 1, 0)
        Else
            cmbCTAnaliticoTabellare.SelectedIndex = 1
        End If


        If Not pPermettoSoloCalcoloAnalitico_ZNR Then
            cmbZCAnaliticoTabellare.SelectedIndex = IIf(ClGlobal.prog.boolAnalitico_ZoneConfinanti, 1, 0)
        Else
            cmbZCAnaliticoTabellare.SelectedIndex = 1
        End If

        AggiornaControllo(True)

        txtNVariante.Text = ClGlobal.prog.VarianteEdil
        ' A date with year 1, the default DateTime value, counts as unset and leaves the picker
        ' unchanged; the same test is used for the building permit and DIA dates.
        If ClGlobal.prog.DataVarianteEdil.Year > 1 Then DTVariante.Value = ClGlobal.prog.DataVarianteEdil
        txtNConcedil.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.ConcEdil)
        If ClGlobal.prog.DataConcEdil.Year > 1 Then DTConcEdil.Value = ClGlobal.prog.DataConcEdil
        txtNDIA.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.DIA)
        If ClGlobal.prog.DataDIA.Year > 1 Then DTDataDIA.Value = ClGlobal.prog.DataDIA

        ChkMite.Checked = ClGlobal.prog.CostiMiTE

        ' DataDIA_MiTE can only turn ChkMite on, even when CostiMiTE is False.
        If ClGlobal.prog.DataDIA_MiTE Then
            ChkMite.Checked = True

        End If

        txtAnnoCostruzione.Value = ClGlobal.prog.AnnoCostruzione
        ' An empty variant number sets a single-space custom format so the picker looks blank. A
        ' non-empty one sets only the pattern, so it appears only if Format is already Custom.
        If ClGlobal.prog.VarianteEdil <> "" Then

            DTVariante.CustomFormat = "dd/MM/yyyy"

        Else
            DTVariante.CustomFormat = " "
            DTVariante.Format = DateTimePickerFormat.Custom

        End If

        If ClGlobal.prog.ConcEdil <> "" Then

            DTConcEdil.CustomFormat = "dd/MM/yyyy"

        Else
            DTConcEdil.CustomFormat = " "
            DTConcEdil.Format = DateTimePickerFormat.Custom

        End If
        cmbFiloFisso.SelectedIndex = ClGlobal.prog.FiloFisso
        ' Only the file name of the stored image is kept, and the picture is loaded from the temp
        ' folder; an empty name shows the default cover resource.
        If ClGlobal.prog.Immagine <> "" Then

            ImmagineCopertinaCorrente = My.Computer.FileSystem.GetName(ClGlobal.prog.Immagine)
            pctCopertina.Image = Strumenti.Immagini.CaricaImmagine(IO.Path.Combine(ClGlobal.folderTemp, ImmagineCopertinaCorrente))

        Else

            pctCopertina.Image = Archivi.My.Resources.Resources.copertina

        End If
        'carica l'indirizzo
        txtIndirizzo.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.Indirizzo)

        txtNCivico.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.NCivico)

        txtDescrizione.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.Descrizione)

        ' The stored choice is shown only when that calculation is permitted; otherwise the box is
        ' unchecked.
        If ClGlobal.prog.Permetto_CalcoloProgetto_Invernale Then
            chkEseguiCalcoloProgetto_H.Checked = ClGlobal.prog.EseguiCalcoloProgetto_Invernale
        Else
            chkEseguiCalcoloProgetto_H.Checked = False
        End If

        If ClGlobal.prog.Permetto_CalcoloProgetto_Estivo Then
            chkEseguiCalcoloProgetto_C.Checked = ClGlobal.prog.EseguiCalcoloProgetto_Estivo
        Else
            chkEseguiCalcoloProgetto_C.Checked = False
        End If


        '--------------------------

        cmbCopertura_APE_Legge90.Text = clProgetto.Copertura_APE_Legge90_DaEnumAString(ClGlobal.prog.Copertura_APE_Legge90)
        ''QUESTO PROCEDIMENTO FUNZIONA SE TOGLI in COPERTURA_ALTRO_APE_LEGGE90.text l'evento handles change
        txtCopertura_ALTRO_APE_Legge90.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.Copertura_ALTRO_APE_Legge90)

        cmbStruttura_APE_Legge90.Text = clProgetto.Struttura_APE_Legge90_DaEnumAString(ClGlobal.prog.Struttura_APE_Legge90)
        txtStruttura_ALTRO_APE_Legge90.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.Struttura_ALTRO_APE_Legge90)

        cmbCostruttiva_APE_Legge90.Text = clProgetto.TipoCostruttiva_APE_Legge90_DaEnumAString(ClGlobal.prog.TipoCostruttiva_APE_Legge90)
        txtCostruttiva_ALTRO_APE_Legge90.Text = ControlliStringhe.controlloStringaDaVisualizzare(ClGlobal.prog.TipoCostruttiva_ALTRO_APE_Legge90)
        ' An empty cadastral municipality is filled from the municipality instance and written
        ' back into the project.
        If ClGlobal.prog.ComuneCatastale = "" Then
            ClGlobal.prog.ComuneCatastale = ClGlobal.prog.istanzaComune.CategoriaCatastale
        End If

        txtComuneCatastale.Text = ClGlobal.prog.ComuneCatastale
        cmbTipoEdificio.Text = clProgetto.TipoEdificio_DaEnumAString(ClGlobal.prog.TipoEdificio)

        cmbDecreto.DropDownColumns = ""
        ' Sub-controls are reloaded only if they exist; the MiTE mode comes from ChkMite as just
        ' set above.
        If Not ctrInterventiSuperbonus Is Nothing Then
            ctrInterventiSuperbonus.ModalitàMiTE = ChkMite.Checked
            ctrInterventiSuperbonus.New_Load()
        End If
        If Not ctrAnteOperam Is Nothing Then ctrAnteOperam.New_Load()

        Mostra_Albedo()

        chkPontiAuto.Checked = ClGlobal.edificio.PavimentiAutomatici


        txtCodiceEdScolastico.Text = ClGlobal.prog.codiceEdificioScolastico
        'In base a come sono impostate le variabili allora:
        Mostra_Layout_BonusFiscali()
        Mostra_Layout_Strumentale()
        Mostra_layout_Intervento()
        Mostra_Layout_ServizioEnergia()
        Mostra_Layout_Impostazioni()
        Mostra_Layout_EdificioScolastico()

        StoCaricandoIDati = False

    End Sub
    Private Sub Mostra_Layout_EdificioScolastico()
        On Error Resume Next
        ' Reads the combo's current text rather than the project, so the school code shows only
        ' while the classification maps to E_7.
        txtCodiceEdScolastico.Visible = clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text) = E_CLASSIFICAZIONE.E_7
        lblCodiceEdScolastico.Visible = clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text) = E_CLASSIFICAZIONE.E_7
    End Sub
    Private Sub Mostra_layout_Intervento()
        On Error Resume Next

        ' The intervention controls are hidden for tax-bonus-only projects and for Superbonus
        ' certifier projects.
        Dim visibile As Boolean = Not ClGlobal.prog.SoloBonusFiscali AndAlso Not ClGlobal.prog.SuperBonusCertificatore
        cmbIntervento.Visible = visibile
        lblIntervento.Visible = visibile
        tblCheckIntervento.Visible = visibile
    End Sub
    Private Sub Mostra_Layout_Strumentale()
        On Error Resume Next

        ' The Strumentale option shows only when the subject is not IRPEF; the all-windows option
        ' shows only with more than one unit.
        ChkEdificioStrumentale.Visible = Not ClGlobal.prog.SoggettoIRPEF
        PictureBoxStrumentale.Visible = Not ClGlobal.prog.SoggettoIRPEF

        ChkInterventoTuttiSerramenti.Visible = ClGlobal.prog.NrUIBonusFiscali > 1
        PictureBoxInterventoTuttiSerramenti.Visible = ClGlobal.prog.NrUIBonusFiscali > 1

    End Sub


    ''' <summary>
    ''' All tax-bonus controls follow the single SoloBonusFiscali flag.
    ''' </summary>
    Private Sub Mostra_Layout_BonusFiscali()
        On Error Resume Next

        lblImmobile.Visible = ClGlobal.prog.SoloBonusFiscali
        txtImmobile.Visible = ClGlobal.prog.SoloBonusFiscali
        lblNrUI.Visible = ClGlobal.prog.SoloBonusFiscali
        PanelBonusFiscali.Visible = ClGlobal.prog.SoloBonusFiscali
        ChkIRPEF.Visible = ClGlobal.prog.SoloBonusFiscali


    End Sub

    Private Sub Mostra_Albedo()
        On Error Resume Next

        Dim i As Integer
        Dim pIndexAlbedo As Integer


        ' Albedo_Mensile holds twelve entries, 0 to 11. The combo takes entry 0's index, and the
        ' last item is selected as soon as any later month differs. For example, eleven 2s and a 3
        ' in entry 11 select the last item.
        pIndexAlbedo = CInt(ClGlobal.prog.Albedo_Mensile(0))

        cmbAlbedo.SelectedIndex = pIndexAlbedo
        For i = 1 To 11
            If CInt(ClGlobal.prog.Albedo_Mensile(i)) <> pIndexAlbedo Then
                cmbAlbedo.Tag = "A"
                cmbAlbedo.SelectedIndex = cmbAlbedo.Items.Count - 1
                cmbAlbedo.Tag = ""
                Exit For
            End If
        Next i

    End Sub

    Private Function RegistraRelazione() As Boolean
        On Error Resume Next

        ' String.Compare is culture-sensitive and unaffected by Option Compare Text. A lowercase
        ' first letter sorts before its uppercase form and gives -1, so "roma" is rejected. "Roma"
        ' gives 0 and passes.
        If String.Compare(txtComune.Text.Substring(0, 1), txtComune.Text.Substring(0, 1).ToUpper) = -1 Then

            MsgBox(My.Resources.Controlla_di_aver_selezionato_, vbInformation + vbOKOnly, "BRALEREX")
            txtComune.Focus()
            Me.Refresh()
            ' On rejection cmbFiloFisso is also reset to its first entry and nothing is stored.
            cmbFiloFisso.SelectedIndex = 0
            Return False
        End If

        ' If the province was never resolved, Mostra_Comune is called before validation.
        If pProvincia = "" Then Mostra_Comune()
        '---- controllo se i campi sono giusti!!! Altrimenti ritorno in false....
        If controlliCampi(False) Then

            '-------salva in variabili di progetto i dati del database 
            RegistraRelazione_Campi()

            '-------salva i dati del comune (specie i valori extra di climadati)
            clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

            'ora l'ultimo comune selezionato è quest'ultimo
            Programma.opzioniGenerali.Comune.Comune = txtComune.Text
            ' The last-used municipality, province and coordinates are persisted through
            ' OpzioniNew.Salva.
            Programma.opzioniGenerali.Comune.Provincia = pProvincia
            Programma.opzioniGenerali.Comune.Longitudine = txtCoordinateGISLon.Value
            Programma.opzioniGenerali.Comune.Latitudine = txtCoordinateGISLat.Value
            Strumenti.OpzioniNew.Salva()
            ' NuovaRelazione is cleared only after validation and all saves have run.
            ClGlobal.prog.NuovaRelazione = False
            '-----
            Return True
        Else
            ' Failed validation returns False without writing any project or option data.
            Return False
        End If

    End Function


End Class
End Namespace
