' Edits one window-type building element: the constructor lays out the form for archive or project
' mode, licence, project intervention type and bonus settings, and the event handlers copy field
' values into istanzaFinestra and show the recalculated results. Most handlers follow the same
' path: return if istanzaFinestra is Nothing or mantieniValori is set, write the controls into the
' instance, call one of its Calcola_ methods, then format the result back into a read-only
' textbox. The shared flags LinkLabelPrimoSecondo_GEOMETRIA.Tag, mantieniValori and dataListener
' decide what gets recalculated and when. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports RensaTra
Imports RensaTra.Controlli
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Builds the form and fixes which panels, tabs and options appear; the caller supplies the
    ''' edit mode, element ID, building, project, owner form, data folder and dispersion control.
    ''' </summary>
    Public Sub New(ByVal _LavoroSuArchivio As Boolean, ByVal _IDFinestra As Integer, ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _Owner As Form, ByVal _StrutturaUtilizzataNelleDispersioni As Boolean, ByVal Folder As String, ByVal _oggettoDispersioni As ctrDispersioni)

        ' Any failing step is skipped and construction goes on, so one missing resource or panel
        ' does not stop the form from opening.
        On Error Resume Next

        ' Chiamata necessaria per il Windows Form Designer.
        InitializeComponent()


        SuperTooltip = New DevComponents.DotNetBar.SuperTooltip()
        Tooltip_InitSuperTooltip(SuperTooltip)


        ' Cambio sfondo delle combobox
        For colInd As Integer = 0 To (Controls.Count - 1)
            ' Only direct children of the form are scanned; combo boxes placed inside panels or
            ' tabs keep their own colours.
            If TypeOf Controls(colInd) Is DevComponents.DotNetBar.Controls.ComboBoxEx Then
                CType(Controls(colInd), DevComponents.DotNetBar.Controls.ComboBoxEx).UseCustomBackColor = True
                CType(Controls(colInd), DevComponents.DotNetBar.Controls.ComboBoxEx).BackColor = System.Drawing.Color.White
            End If
        Next

        ' Expandable panel

        RibbonControl.initExpandable(ExpandablePanelSchedule_Uso, True, True, False)
        RibbonControl.initExpandable(ExpandablePanelSchedule_Schermature, True, True, False)
        RibbonControl.initExpandable(ExpandablePanelDatiGenerali, True, True, False)
        RibbonControl.initExpandable(ExpandablePanelTrasmittanza, False, True, False)
        RibbonControl.initExpandable(ExpandablePanelCoeff, True, True, False)
        RibbonControl.initExpandable(ExpandablePanelComputoCAM, False, True, False)
        RibbonControl.initExpandable(ExpandablePanelComputo, False, True, False)
        RibbonControl.initExpandable(ExpPanelSuperficieVetrata, True, True, False)
        RibbonControl.initExpandable(ExpPanelTrasmittanzaLineica, True, True, False)
        RibbonControl.initExpandable(ExpPanelTelaio, True, True, False)
        RibbonControl.initExpandable(ExpPanelForma, True, True, False)
        RibbonControl.initExpandable(ExpPanelSopraSotto, False, True, False)
        RibbonControl.initExpandable(ExpPanelInfo, False, True, False)
        RibbonControl.initExpandable(ExpPanelTrasmittanzaDiEnergiaSol, True, True, False)
        RibbonControl.initExpandable(ExpPanelSchermature, True, True, False)
        RibbonControl.initExpandable(ExpPanelChiusure, True, True, False)
        RibbonControl.initExpandable(ExpPanelResistenzaTermica, False, True, False)
        ExpandablePanelSchedule_Uso.Visible = False
        ExpPanelInfo.Expanded = False
        Me.PctHelpTipoSerramento.SetMsgTip(Programma.File_Tooltip(), "000050_Strutture_SerramentoSingolo", Programma.Folder_ImmaginiHelp())
        Me.PctEmissivita.SetMsgTip(Programma.File_Tooltip(), "000052_Strutture_SerramentoEmissivita", Programma.Folder_ImmaginiHelp())
        Me.PctFshut.SetMsgTip(Programma.File_Tooltip(), "000053_Strutture_SerramentoFshut", Programma.Folder_ImmaginiHelp())

        tipIntervento.SetMsgTip(Programma.File_Tooltip(), "000061_Strutture_VerificaHprimoT", Programma.Folder_ImmaginiHelp())
        tipVerificheAuto.SetMsgTip(Programma.File_Tooltip(), "000062_Strutture_SottoporreVerifica", Programma.Folder_ImmaginiHelp())
        tipAreaApribile.SetMsgTip(Programma.File_Tooltip(), "000063_Strutture_PercAreaApribile", Programma.Folder_ImmaginiHelp())

        ' Inizializzazione textbox numeriche
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtUw.TextBox, 20, Strumenti.Formattazione.DecimaliU, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtUw_corretta.TextBox, 20, Strumenti.Formattazione.DecimaliU, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtRiciclo, 100, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtRiciclabile, 100, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtUg, Double.MaxValue, Strumenti.Formattazione.DecimaliU, 0)
        ' Ug is nullable so it can be shown empty, which the constructor does further down by
        ' setting Value to Nothing.
        txtUg.Nullabile = True
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPsi_g, Double.MaxValue, Strumenti.Formattazione.DecimaliU, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtUf, Double.MaxValue, Strumenti.Formattazione.DecimaliU, 0)
        txtUf.Nullabile = True

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoMite, Single.MaxValue, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoSchermatura, Single.MaxValue, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoNonMite, Single.MaxValue, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoIVA, Single.MaxValue, 2, 0)

        ' Tag is "A" only while the first item is selected here and is then cleared, so code
        ' reading cmbTipo.Tag during that SelectedIndexChanged can tell this startup selection
        ' from a later user choice.
        cmbTipo.Tag = "A"
        cmbTipo.SelectedIndex = 0
        cmbTipo.Tag = ""

        LinkLabelPrimoSecondo_GEOMETRIA.Enabled = False

        PanelPrimoSecondo.Visible = False

        ' Elimina temporaneamente mentre verificano le verifiche FER
        PanelRs.Visible = False

        ExpPanelResistenzaTermica.Visible = False

        Edificio = _Edificio
        ' foldertemp must be set here, before the database name is chosen from it further down.
        foldertemp = Folder
        progettoCorrente = _progettoCorrente
        LavoroSuArchivio = _LavoroSuArchivio
        Me.Owner = _Owner
        Me.Size = New System.Drawing.Size(1035, 680)

        ' Utilizzato per visualizzare la vista Certificatore
        ' anche se è stata selezionato un intervento ordinario
        If LavoroSuArchivio Then
            ' In archive mode the certifier view depends on the cached licence check; otherwise
            ' the project's SoloCERTIFICAZIONE flag decides it.
            VisualizzaComeCERTIFICATORE = Not AbilitazioneCache.Cache.AbilitatoCerOPro(True)
        Else
            VisualizzaComeCERTIFICATORE = progettoCorrente.SoloCERTIFICAZIONE
        End If

        tipVerificheAuto.Visible = Not LavoroSuArchivio
        tipIntervento.Visible = Not LavoroSuArchivio

        ' Carico il combo
        CaricaCombo()
        ' Visibility is set again further down from SoloCERTIFICAZIONE and may be forced back on
        ' in bonus mode; the last assignment is the one that holds.
        chkIntervento.Visible = Not LavoroSuArchivio

        ToolStrip1.Renderer = New MyRendererToolbarPiatta()
        ToolStrip2.Renderer = New MyRendererToolbarPiatta()

        StrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni
        oggettoDispersioni = _oggettoDispersioni

        ' Se sono in modalita albero non lavoro su archivio, in tal caso se la struttura viene utilizata nelle dispersioni non posso modificare l'orientamento
        If Not LavoroSuArchivio And StrutturaUtilizzataNelleDispersioni Then
            cmbDisperdeVerso.Enabled = False
        End If

        ' Salvo il nome del database su cui lavorare
        If LavoroSuArchivio Then
            ' Archive mode works on the program's database; project mode uses the database found
            ' through foldertemp.
            nomeDb = Programma.Nome_db()
            ' Se sono in modalita albero non lavoro su archivio, vengono gestite con l'albero e le finestre sono nel toolbox
            ' Rimuovo il tab che si riferisce alle dispersioni
            TabControl1.TabPages.Remove(TabPageDispersioniAssociate)
        Else
            nomeDb = Programma.Nome_dbRelazioneCorrente(foldertemp)
        End If

        ' Elimina temporaneamente mentre verificano le verifiche FER
        If Programma.isLogicalInterno(False) Then
            ' The background worker is started only when isLogicalInterno(False) returns True.
            BackgroundWorker1.RunWorkerAsync()
        End If

        TabControl1.TabPages.Remove(TabPageDocumenti)

        If Not progettoCorrente.HO_CalcoloProgetto_Estivo Then
            TabControl1.TabPages.Remove(TabPageEstivo)
        End If

        ' The three vetro/telaio fields start empty, and the computed g_gl_n and DR boxes are
        ' cleared too.
        txtUg.Value = Nothing
        txtPsi_g.Value = Nothing
        txtUf.Value = Nothing

        txtg_gl_n.Text = ""
        txtDR.Text = ""

        IDStruttura = _IDFinestra

        PanelVerifiche.Visible = Not VisualizzaComeCERTIFICATORE
        ExpandablePanelTrasmittanza.Visible = Not VisualizzaComeCERTIFICATORE

        chkIntervento.Visible = Not (progettoCorrente.SoloCERTIFICAZIONE)
        VisualizzaRispetto_Abilitazione()

        chkTrasmittanzaSerramento.Enabled = True

        ' The intervention type decides whether the user may mark the element as part of the work;
        ' for example a second-level major renovation enables chkIntervento, and any type not
        ' listed disables it.
        Select Case progettoCorrente.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello,
                 clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi_1000_100,
                 clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                chkIntervento.Enabled = False
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                ' La stratigrafia può cambiare
                chkIntervento.Enabled = True
            Case clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica,
                 clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto,
                 clProgetto.E_INTERVENTI_LEGGE90.manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro,
                 clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale
                ' La stratigrafia può cambiare
                chkIntervento.Enabled = True
            Case Else
                ' La stratigrafia non può cambiare
                chkIntervento.Enabled = False
        End Select


        ' This condition reduces to showing the previous-U field when the intervention is a
        ' first-level or second-level major renovation, or when SuperBonusProgettista is set; for
        ' example riqualificazione_energetica without SuperBonusProgettista hides it.
        txtboxUprima.Visible = (Not ((progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello) AndAlso (progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello)) OrElse progettoCorrente.SuperBonusProgettista)
        LabelUprima.Visible = (Not ((progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello) AndAlso (progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello)) OrElse progettoCorrente.SuperBonusProgettista)
        LabelUprimaW.Visible = (Not ((progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello) AndAlso (progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello)) OrElse progettoCorrente.SuperBonusProgettista)

        ' The listener is created only after all the startup values above have been written, so
        ' those writes happen before it is active; handlers that test dataListener for Nothing do
        ' no recalculation during that earlier part of construction.
        dataListener = New DataChangeListener()
        dataListener.RegistraControllo(Me)
        dataListener.AttivaListener()

        ExpandablePanelComputo.Visible = False

        ' The schedule tab is dropped when the dynamic engine licence is not active.
        If Not AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then
            TabControl1.TabPages.Remove(TabPageSchedule)
        End If


        ' This block runs only in project mode and reads both progettoCorrente and ClGlobal.prog.
        If Not LavoroSuArchivio AndAlso progettoCorrente IsNot Nothing Then
            ExpandablePanelComputo.Visible = ClGlobal.prog.SuperBonusProgettista AndAlso ClGlobal.prog.CostiMiTE
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                ExpandablePanelComputoCAM.Visible = False
            End If

            ' In bonus mode chkIntervento and its tooltip are moved into PanelDatiGenerali, just
            ' under txtNote, unless the project is SuperBonusProgettista.
            If progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonus Then
                ' altrimenti orientamento usato in buildup viene sovrascritto
                btnDocumenti.Visible = False
                ExpandablePanelTrasmittanza.Visible = progettoCorrente.SuperBonusProgettista
                ExpandablePanelComputoCAM.Visible = False ' spostare su visibile se aumenta complessità dinamico CAM
                If Not progettoCorrente.SuperBonusProgettista Then
                    PanelDatiGenerali.Controls.Add(chkIntervento)
                    chkIntervento.Location = New System.Drawing.Point(txtNote.Left, (txtNote.Bottom + 5))
                    chkIntervento.Visible = True
                    chkIntervento.Enabled = True
                    PanelDatiGenerali.Controls.Add(tipIntervento)
                    tipIntervento.Location = New System.Drawing.Point(chkIntervento.Right + 10, chkIntervento.Top)
                    tipIntervento.Visible = True
                End If
                ' The tab may already have been removed by the licence check above, so removal is
                ' guarded with Contains.
                If TabControl1.TabPages.Contains(TabPageSchedule) Then
                    TabControl1.TabPages.Remove(TabPageSchedule)
                End If
                If Not ClGlobal.prog.SuperBonusProgettista AndAlso TabControl1.TabPages.Contains(TabPageEstivo) Then
                    TabControl1.TabPages.Remove(TabPageEstivo)
                End If
                If TabControl1.TabPages.Contains(TabPageDocumenti) Then
                    TabControl1.TabPages.Remove(TabPageDocumenti)
                End If
            End If

            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                ' Text is changed before Right is read, so the tooltip is placed against the
                ' checkbox's width after the new label.
                chkTrasmittanzaSerramento.Text = "Il serramento è nuovo o è stato sostituito"
                tipVerificheAuto.Location = New System.Drawing.Point(chkTrasmittanzaSerramento.Right + 5, chkTrasmittanzaSerramento.Top)
                chkVerificaGgl.Visible = True

            End If
        End If
    End Sub


    ''' <summary>
    ''' Ticking "no shutters" hides the shutter panel and its remove button, then pushes the change
    ''' into the instance and recalculates DR.
    ''' </summary>
    Private Sub chkSenzaChiusureOscuranti_CheckedChanged(sender As Object, e As EventArgs) Handles chkSenzaChiusureOscuranti.CheckedChanged
        On Error Resume Next

        PanelTapparelle.Visible = Not chkSenzaChiusureOscuranti.Checked
        butRimuoviChiusura.Visible = Not chkSenzaChiusureOscuranti.Checked

        ' Abilita o disabilita campi

        ' Da pannello ad istanza
        DaFormAIstanza_e_CalcolaDR()

        ' The automatic schedule is rebuilt only when shutters are present.
        If Not (chkSenzaChiusureOscuranti.Checked) Then
            Schedule_Automatico()
        End If
    End Sub

    ''' <summary>
    ''' Copies the shutter settings into istanzaFinestra, recalculates DR, shows it and then
    ''' refreshes the U check. It does nothing when no instance is loaded or while mantieniValori
    ''' keeps the form from writing back.
    ''' </summary>
    Private Sub DaFormAIstanza_e_CalcolaDR()

        On Error Resume Next

        If istanzaFinestra Is Nothing Then Return
        If mantieniValori Then Return

        istanzaFinestra.SenzaTapparelle = chkSenzaChiusureOscuranti.Checked
        ' The combo index is cast straight to the enum, so the combo item order has to match
        ' Finestra.E_TIPO_CHIUSURA.
        istanzaFinestra.TipoTapparella = CType(cmbTipoTapparella.SelectedIndex, Finestra.E_TIPO_CHIUSURA)
        istanzaFinestra.Permeabilita = cmbPermeabilita.SelectedIndex

        istanzaFinestra.Calcola_DR()

        ' Shown with two decimals and the current culture's group separator, e.g. 1234.5 appears
        ' as 1,234.50 or 1.234,50.
        txtDR.Text = Format(istanzaFinestra.DR, "#,##0.00")

        ' DR feeds the U check, so that check is refreshed only after Calcola_DR has run.
        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

    Private Sub cmbTipoTapparella_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipoTapparella.SelectedIndexChanged
        DaFormAIstanza_e_CalcolaDR()
        ' Index 4 is the closure type treated as "no shutters"; changing the checkbox fires its
        ' own handler, which recalculates DR again only when the checked state actually changes.
        If cmbTipoTapparella.SelectedIndex = 4 Then
            chkSenzaChiusureOscuranti.Checked = True
        Else
            chkSenzaChiusureOscuranti.Checked = False
        End If
    End Sub

    Private Sub cmbPermeabilita_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPermeabilita.SelectedIndexChanged
        DaFormAIstanza_e_CalcolaDR()
    End Sub

    Private Sub cmbTipoVetro_Coeff_Trasm_Solare_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndexChanged
        On Error Resume Next

        ToolTip1.SetToolTip(cmbTipoVetro_Coeff_Trasm_Solare, cmbTipoVetro_Coeff_Trasm_Solare.Text)

        ' During construction or while the listener is suspended only the tooltip is updated.
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Return
        ' True is passed only when the geometry link's Tag equals 1.
        DaFormAIstanza_e_Calcola_g_gl_n(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

        Dim uG As Double

        ' An empty Ug leaves uG at 0 for the shading control.
        If txtUg.Value IsNot Nothing Then
            uG = CDbl(txtUg.Value)
        End If

        Dim GGL_Attuale As Double

        ' g_gl_n is read back from the textbox that the call above fills; if it is blank or not
        ' numeric, 0 is used.
        If IsNumeric(txtg_gl_n.Text) Then
            GGL_Attuale = CDbl(txtg_gl_n.Text)
        End If

        ' The shading control is reloaded with the current shading type, the last mobile-shading
        ' text, Ug and g_gl_n, so its values follow the glass type.
        CtrFinestraSchermature1.New_Load(cmbTipoSchermaturaSolare.SelectedIndex, LAST_testoSchermatureMobili, uG, GGL_Attuale)
        aggiornaCampi()
    End Sub

    ''' <summary>
    ''' Shows the cost of the selected MiTE category and puts its full name in the tooltip, because
    ''' the combo cannot show the whole text.
    ''' </summary>
    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged


        On Error Resume Next

        ' Aggiorna il tooltip con il testo completo perchè il controllo non mostra mai il testo per intero
        txtMite.Text = "0.00 €"
        ToolTip1.SetToolTip(cmbMite, My.Resources.Seleziona_la_categoria_MiTE)

        If cmbMite.SelectedIndex < 0 Then Return

        Dim mite As clCategoriaMiTE = ClGlobal.prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata)
        If mite IsNot Nothing Then
            txtMite.Text = mite.SpesaToString
            ToolTip1.SetToolTip(cmbMite, mite.Nome)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all four cost fields; for example 100 + 20 + 30 + 22 shows 172.00,
    ''' formatted with N2 in the current culture.
    ''' </summary>
    Private Sub txtCostoMite_ValueChanged(sender As Object, e As EventArgs) Handles txtCostoSchermatura.ValueChanged, txtCostoIVA.ValueChanged, txtCostoNonMite.ValueChanged, txtCostoMite.ValueChanged

        On Error Resume Next
        txtCostoTotale.Text = CDec(txtCostoMite.Value + txtCostoSchermatura.Value + txtCostoNonMite.Value + txtCostoIVA.Value).ToString("N2")
    End Sub

    ''' <summary>
    ''' Toggles the density list just under the help button and gives it focus, so losing focus can
    ''' close it again.
    ''' </summary>
    Private Sub cmdAiuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAiuto.Click
        On Error Resume Next
        ListViewRo.Location = New System.Drawing.Point(cmdAiuto.Left, cmdAiuto.Bottom)
        ListViewRo.Visible = Not ListViewRo.Visible
        ListViewRo.Focus()
    End Sub

    Private Sub ListViewRo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListViewRo.Click
        ' The chosen value comes from the second column of the focused row and is copied into
        ' txtRoTelaio as text.
        Dim Ro As Double = ListViewRo.FocusedItem.SubItems(1).Text

        txtRoTelaio.Text = (Ro)
        txtRoTelaio.Focus()

    End Sub

    ''' <summary>
    ''' Hides the list as soon as the user clicks anywhere else.
    ''' </summary>
    Private Sub ListViewRo_LostFocus(sender As Object, e As EventArgs) Handles ListViewRo.LostFocus
        ListViewRo.Visible = False
    End Sub

    Private Sub butRimuoviSchermatura_Click(sender As Object, e As EventArgs) Handles butRimuoviSchermatura.Click
        cmbTipoSchermaturaSolare.SelectedIndex = 6
        ' mi riposiziono su assenza di schermatura solare
    End Sub

    Private Sub butRimuoviChiusura_Click(sender As Object, e As EventArgs) Handles butRimuoviChiusura.Click
        ' Index 4 is the same value the closure-type handler treats as "no shutters", so this also
        ' ticks chkSenzaChiusureOscuranti.
        cmbTipoTapparella.SelectedIndex = 4
    End Sub

    ''' <summary>
    ''' Each ButtonItem fills txtTauTrasm with a preset; N3 gives three decimals, e.g. 1 - 0.15
    ''' becomes 0.850.
    ''' </summary>
    Private Sub ButtonItem3_Click(sender As Object, e As EventArgs) Handles ButtonItem3.Click
        ' pellicola neutra 0.15
        txtTauTrasm.Text = (1 - 0.15).ToString("N3")
    End Sub

    Private Sub ButtonItem4_Click(sender As Object, e As EventArgs) Handles ButtonItem4.Click
        txtTauTrasm.Text = (0.75).ToString("N3")
    End Sub

    Private Sub ButtonItem5_Click(sender As Object, e As EventArgs) Handles ButtonItem5.Click
        ' CStr uses the shortest text form, so this preset appears as 0.85 (or 0,85) rather than
        ' with three decimals.
        txtTauTrasm.Text = CStr(0.85)
    End Sub

    Private Sub ButtonItem6_Click(sender As Object, e As EventArgs) Handles ButtonItem6.Click
        txtTauTrasm.Text = (1 - 0.55).ToString("N3")
    End Sub

    Private Sub ButtonItem7_Click(sender As Object, e As EventArgs) Handles ButtonItem7.Click
        txtTauTrasm.Text = (0.475).ToString("N3")
    End Sub

    Private Sub ButtonItem8_Click(sender As Object, e As EventArgs) Handles ButtonItem8.Click
        txtTauTrasm.Text = (0.625).ToString("N3")
    End Sub

    Private Sub ButtonItem9_Click(sender As Object, e As EventArgs) Handles ButtonItem9.Click
        txtTauTrasm.Text = (0.7).ToString("N3")
    End Sub

    Private Sub ButtonItem10_Click(sender As Object, e As EventArgs) Handles ButtonItem10.Click
        txtTauTrasm.Text = (0.6).ToString("N3")
    End Sub

    Private Sub ButtonItem11_Click(sender As Object, e As EventArgs) Handles ButtonItem11.Click
        txtTauTrasm.Text = (1 - 0.15).ToString("N3")
    End Sub

    Private Sub ButtonItem12_Click(sender As Object, e As EventArgs) Handles ButtonItem12.Click
        txtTauTrasm.Text = (0.45).ToString("N3")
    End Sub


    ''' <summary>
    ''' Switches between user-entered and computed Ug, Psi_g and Uf; the lock icons show which mode
    ''' is active.
    ''' </summary>
    Private Sub chkIndicatiDallUtente_VetroTelaio_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndicatiDallUtente_VetroTelaio.CheckedChanged
        On Error Resume Next

        If istanzaFinestra Is Nothing Then Return
        If chkIndicatiDallUtente_VetroTelaio.Checked Then
            ButLucchetto2A.Image = My.Resources.unlock_16
            ButLucchetto2B.Image = My.Resources.unlock_16
            ButLucchetto2C.Image = My.Resources.unlock_16
        Else
            ButLucchetto2A.Image = My.Resources.lock_16
            ButLucchetto2B.Image = My.Resources.lock_16
            ButLucchetto2C.Image = My.Resources.lock_16
        End If

        ' While mantieniValori is set, only the icons and enabled states change and the instance
        ' is not written.
        If Not mantieniValori Then
            istanzaFinestra.IndicatiDallUtenteVetroTelaio = chkIndicatiDallUtente_VetroTelaio.Checked
        End If

        AbilitaDisabilitaVetroTelaio()
        ' When the values are not user-entered they are recomputed from geometry, with True passed
        ' only when the geometry link's Tag is 1.
        If Not chkIndicatiDallUtente_VetroTelaio.Checked Then

            DaFormAIstanza_e_Calcola_Ug(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
            DaFormAIstanza_e_Calcola_Psi_g(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
            DaFormAIstanza_e_Calcola_Uf(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

            ' For a double window the instance's own calculations also run with the opposite flag
            ' (Tag <> 1), so both geometry settings get computed.
            If istanzaFinestra.Doppio Then
                istanzaFinestra.Calcola_Ug(LinkLabelPrimoSecondo_GEOMETRIA.Tag <> 1)
                istanzaFinestra.Calcola_Psi_g(LinkLabelPrimoSecondo_GEOMETRIA.Tag <> 1)
                istanzaFinestra.Calcola_Uf(LinkLabelPrimoSecondo_GEOMETRIA.Tag <> 1)
            End If
        End If

        ' Runs in both modes, after any recalculation.
        aggiornaPVetro()
    End Sub

    Private Sub gridSchedule_CellClick(sender As Object, e As GridCellClickEventArgs) Handles gridSchedule.CellClick
        On Error Resume Next

        ' Clicks on the header row or header column are cancelled; other cells are changed through
        ' Su_Giu2 only when their row style is enabled, and the form is then marked modified.
        If e.RowIndex = 0 OrElse e.ColIndex = 0 Then
            e.Cancel = True
        ElseIf gridSchedule.RowStyles(e.RowIndex).Enabled Then
            Su_Giu2(gridSchedule.CurrentCell.RowIndex, gridSchedule.CurrentCell.ColIndex)
            pModificato = True
        End If
    End Sub

    Private Sub gridschedule_MouseUp(sender As Object, e As MouseEventArgs) Handles gridSchedule.MouseUp
        On Error Resume Next

        ' Only the first selection range is used; each cell from Top to Bottom and Left to Right,
        ' bounds included, goes to Su_Giu2.
        If gridSchedule.Selections.Ranges.Count > 0 Then
            Dim R As GridRangeInfo = gridSchedule.Selections.Ranges(0)
            Dim Rigai, Colonnai As Integer
            Dim riga1, riga2 As Integer
            Dim col1, col2 As Integer

            riga1 = R.Top
            riga2 = R.Bottom

            For Rigai = riga1 To riga2
                col1 = R.Left
                col2 = R.Right

                For Colonnai = col1 To col2
                    Su_Giu2(Rigai, Colonnai)

                Next
            Next

        End If
    End Sub

    Private Sub lstSchedule_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lstSchedule.ItemSelectionChanged
        On Error Resume Next

        ' The current schedule is saved before the newly selected one is shown.
        Schedule_Salva()

        ' The list item's Tag holds the index of the schedule to show.
        Dim I As Integer = CInt(e.Item.Tag)
        Schedule_Mostra(I)
    End Sub

    Private Sub btnScheduleNew_Click(sender As Object, e As EventArgs) Handles btnScheduleNew.Click
        On Error Resume Next

        ' Saving comes first, so the schedule being edited is stored before a new one named "Nuovo
        ' scheduling" is created and its name field is focused.
        Schedule_Salva()

        Schedule_Nuovo("Nuovo scheduling")
        txtSchedule_Nome.Focus()
    End Sub
End Class
