' Sets up the heat pump editor control in two stages. The constructor runs its setup only outside
' the designer. It wires tooltips, registers the five expandable panels with a change listener
' that it leaves suspended, sets numeric limits on the text boxes and fills the enum-based combos.
' Init then binds a clPompaDiCalore instance and fills the combos whose choices depend on that
' instance's category and service. It refreshes the dependent display while the listener is still
' suspended, then reactivates the listener and clears the modified flag. Both Init and
' CaricaTipologia run under On Error Resume Next, so a failing statement is skipped and the rest
' still executes.
Imports RensaTra.HelperUserControl.HelperTextBox
Imports RensaTra.HelperTextBoxWithCheck
Imports DevComponents.DotNetBar
Imports RensaTra.Controlli
Imports RensaTra
Imports Logical.Grafici
Imports TERMOLOG.Strumenti

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts False, and neither the constructor nor Init sets it, so whatever it holds survives a
    ''' second call to Init on the same control.
    ''' </summary>
    Private p_GiaVisualizzatoMsgbox_allarme As Boolean = False

    ''' <summary>
    ''' Starts at 0 and is not reset by Init, so its value carries over when another generator is
    ''' bound to the same control.
    ''' </summary>
    Dim pUltimoIndexcmbSorgenteFredda As Integer = 0

    Dim pApposta As Boolean = False  ' serve solo ser non rivalorizzare la percentuale quando si aziona il resize

    ''' <summary>
    ''' Starts True, and nothing in the constructor or Init changes it.
    ''' </summary>
    Dim Serve_solo_W As Boolean = True

    ''' <summary>
    ''' Prepares everything that does not depend on a generator instance, so Init only has to deal
    ''' with data that changes per generator.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' All setup below is runtime-only; when it is skipped, dataListener and the replacement
        ' SuperTooltip1 are never created.
        If Not Me.DesignMode Then

            ' A single SuperTooltip instance is shared by every Tooltip_CreaSuper call further
            ' down, so its font and size limits apply to all of those tooltips.
            SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
            SuperTooltip1.DefaultFont = New System.Drawing.Font("segoe ui", 10)
            SuperTooltip1.MaximumWidth = 500
            SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 50)
            ' The listener watches the five registered panels, and it is suspended so that the
            ' programmatic combo filling and SelectedIndex assignments below are not taken as user
            ' edits.
            dataListener = New RensaTra.Controlli.DataChangeListener
            With dataListener

                .RegistraControllo(ExpandablePanelAltriDettagli)
                .RegistraControllo(ExpandablePanelFunzionamento)
                .RegistraControllo(ExpandablePanelRISC_Potenze)
                .RegistraControllo(ExpandablePanelRISC_Nominale)
                .RegistraControllo(ExpandablePanelRAFF)
                ' It stays suspended until Init has loaded a generator and calls AttivaListener.
                .SospendiListener()

            End With

            ' All five panels get the same three flags, so they share the same expand behaviour.
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelAltriDettagli, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelFunzionamento, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelRISC_Potenze, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelRISC_Nominale, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelRAFF, True, False, True)

            ' The cooling panel starts hidden before any generator is bound.
            ExpandablePanelRAFF.Visible = False
            ' Each SetMsgTip call takes the shared tooltip file, a key that selects the entry, and
            ' the help images folder; several controls reuse one key, for example both fan speed
            ' tips further down.
            tipCombustibile.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000081_Generatori_Combustibili", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipCaricoMinimoMod.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000085_Generatori_PDCcaricominimo", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipPercentualeRecuperabile.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000088_Generatori_PDCpotenzautileACS", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipWAux.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000089_Generatori_PDCausiliari", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipTmin.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000090_Generatori_PDCtol", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipTCutOff.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000091_Generatori_PDCtetacutoff", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipTCutOffMax.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000133_Generatori_PDCtetacutoffMax", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipFunzionamento_RAFF.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000102_Generatori_PDCRaff_funzionamento", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipD_1_1.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000094_Generatori_PDCRaff_velocitaventilatore", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            tipD_2_1.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000094_Generatori_PDCRaff_velocitaventilatore", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            ' Judging by the values passed, the arguments after the control are the upper bound,
            ' the number of decimals and the lower bound. Here 1, 3, 0 allows 0 to 1 with three
            ' decimals.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCaricoMinimoMod, 1, 3, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPercentualeRecuperabile, 100, 0, 0)
            ' The twelve cold-source design temperature boxes share one range, from -15 to 30 with
            ' one decimal, so a change of range has to be applied to all twelve lines.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda0, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda1, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda2, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda3, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda4, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda5, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda6, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda7, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda8, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda9, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda10, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgettoSorgenteFredda11, 30, 1, -15)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtQuota, 1000, 2, 0)
            tipTipoTerreno.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000112_PDC_Terreno", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            ' These controls wrap a text box, and the limits are applied to the inner TextBox
            ' rather than to the wrapper.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPnominale.TextBox, 1000000, 2, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCOPRisc.TextBox, 10, 3, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPMacchinaFrigo.TextBox, 1000000, 2, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtGUERaff.TextBox, 10, 3, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCdRaff, 1, 2, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPsempl, 1000000, 2, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCOPRiscsempl, 10, 3, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_1_2.TextBox, 50, 3, 0)
            txt_D_1_2.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000095_Generatori_PDCRaff_Lunghezzatubo", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_2_2.TextBox, 50, 3, 0)
            txt_D_2_2.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000095_Generatori_PDCRaff_Lunghezzatubo", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_3_4.TextBox, 50, 3, 0)
            txt_D_3_4.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000095_Generatori_PDCRaff_Lunghezzatubo", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            ' Section boxes allow only whole numbers, from 80 to 120.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_1_3.TextBox, 120, 0, 80)
            txt_D_1_3.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000096_Generatori_PDCRaff_Sezioneinternacanalizzata", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_2_3.TextBox, 120, 0, 80)
            txt_D_2_3.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000096_Generatori_PDCRaff_Sezioneinternacanalizzata", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_1_4.TextBox, 120, 0, 80)
            txt_D_1_4.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000097_Generatori_PDCRaff_Sezioneesternacanalizzata", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_3_3.TextBox, 120, 0, 80)
            txt_D_3_3.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000097_Generatori_PDCRaff_Sezioneesternacanalizzata", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_2_4.TextBox, 130, 0, 65)
            txt_D_2_4.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000098_Generatori_PDCRaff_Portataacqua", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            ' Five decimals are needed because both bounds themselves carry five decimals and
            ' would otherwise be rounded.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_2_4b.TextBox, 0.17612, 5, 0.02202)
            txt_D_2_4b.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_4_1b.TextBox, 0.17612, 5, 0.02202)
            txt_D_4_1b.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_4_3b.TextBox, 0.17612, 5, 0.02202)
            txt_D_4_3b.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_3_1b.TextBox, 0.17612, 5, 0.02202)
            txt_D_3_1b.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_2_5.TextBox, 30, 0, 10)
            txt_D_2_5.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_4_2.TextBox, 30, 0, 10)
            txt_D_4_2.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_4_4.TextBox, 30, 0, 10)
            txt_D_4_4.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_3_2.TextBox, 30, 0, 10)
            txt_D_3_2.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            ' The evaporator water boxes allow 4 to 7 with one decimal.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_4_1.TextBox, 7, 1, 4)
            txt_D_4_1.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000101_Generatori_PDCRaff_acquaevaporatore", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_4_3.TextBox, 7, 1, 4)
            txt_D_4_3.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000101_Generatori_PDCRaff_acquaevaporatore", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txt_D_3_1.TextBox, 7, 1, 4)
            txt_D_3_1.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000101_Generatori_PDCRaff_acquaevaporatore", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)
            ' 10 ^ 6 evaluates to a Double, and the decimal count comes from the shared
            ' Formattazione.DecimaliW setting rather than a literal.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtWAux, 10 ^ 6, TERMOLOG.Strumenti.Formattazione.DecimaliW, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTMin, 26, 1, -20)
            ' The minimum cut-off shares the -20 to 26 range of txtTMin, while the maximum cut-off
            ' below uses 0 to 100.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTCutOffmin, 26, 1, -20)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTCutOffmax, 100, 1, 0)
            ' The upper bound 0.999 keeps the value strictly below 1.
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCc, 0.999, 3, 0)
            Call RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtAef, 1000, 1, 0)
            ' Clearing first removes any items set at design time, so the combo holds only the
            ' enum entries.
            Call cmbFunzionamentoPompa.Items.Clear()
            ' The enum value passed identifies which enum fills the combo, and SelectedIndex 0
            ' then selects its first entry.
            Call Globale.FillComboWithEnum(cmbFunzionamentoPompa, clPompaDiCalore.E_TipoFunzionamento.OnOff)
            cmbFunzionamentoPompa.SelectedIndex = 0
            Call cmbTipoTerreno.Items.Clear()
            Call Globale.FillComboWithEnum(cmbTipoTerreno, clProgetto.E_TIPO_TERRENO.Non_Specificato)
            ' Removal is by the description text, so it works only if GetEnumDescription returns
            ' exactly the string that FillComboWithEnum added; this keeps Non_Specificato out of
            ' the user's choices.
            cmbTipoTerreno.Items.Remove(GetEnumDescription(clProgetto.E_TIPO_TERRENO.Non_Specificato))
            ' The index counts after the removal above, so it selects the 21st remaining entry.
            ' The enum needs at least 21 other values, or this assignment throws.
            cmbTipoTerreno.SelectedIndex = 20

            ' Each call attaches a titled tooltip with a longer body text to one control through
            ' the shared SuperTooltip1.
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCalcoloSemplificato, "Calcolo semplificato", "Scegli questo metodo di calcolo se hai un solo valore di COP e potenza", Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCalcoloAnalitico, "Calcolo analitico", "Scegli questo metodo di calcolo se disponi dei dati di COP e potenza alle diverse temperature di funzionamento. Obbligatorio in caso di pompa azionata da motore endotermico.", Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkSemplificatoLock, "Calcolo semplificato", "Valutazione automatica di COP e potenza a partire dai valori nominali", Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnOpzioniPU, My.Resources.Opzioni, "Modifica le temperature di funzionamento della pompa", Nothing)

            ' Titles and bodies for the add and delete temperature buttons come from resources,
            ' with separate strings for the hot and cold side.
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_EliminaCalda, My.Resources.ELIMINA0, My.Resources.Elimina_una_temperatura_della_, Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_EliminaFredda, My.Resources.ELIMINA0, My.Resources.Elimina_una_temperatura_della_0, Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_NuovaCalda, My.Resources.NUOVA, My.Resources.Aggiunge_una_temperatura_alla_, Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_NuovaFredda, My.Resources.NUOVA, My.Resources.Aggiunge_una_temperatura_alla_0, Nothing)

            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCcDichiarato, "Correzione a carico ridotto", "Calcola il coefficiente di prestazione a carico parziale a partire dal fattore di correzione", Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonFCopDichiarato, "Correzione a carico ridotto", "Calcola il coefficiente di prestazione a carico parziale in base ai dati su fCOP forniti dal fabbricante", Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCalcolo14825, "Correzione a carico ridotto", "Calcola il coefficiente di prestazione a carico parziale secondo la norma UNI EN 14825", Nothing)
            Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkCcLock, "Fattore di correzione", "Valutazione automatica della correzione a carico ridotto", Nothing)
            ' Each label's designer text holds a "[d]" placeholder that is replaced here with the
            ' Δ character.
            lbl_D_4_1.Text = Replace(lbl_D_4_1.Text, "[d]", "Δ")
            lbl_D_4_3.Text = Replace(lbl_D_4_3.Text, "[d]", "Δ")
            lbl_D_3_1.Text = Replace(lbl_D_3_1.Text, "[d]", "Δ")
            ' Column 2 copies column 0's width at this moment, so the two columns start out equal.
            ' A later change to column 0 alone leaves column 2 at 385.
            tblEfficienzaPotenze.ColumnStyles(0).Width = 385
            tblEfficienzaPotenze.ColumnStyles(2).Width = tblEfficienzaPotenze.ColumnStyles(0).Width
        End If


    End Sub

    ''' <summary>
    ''' Inizializza il controllo dando in ingresso l'istanza del generatore da gestire
    ''' </summary>
    ''' <param name="_istanzaGeneratore">istanza del generatore</param>
    ''' <remarks></remarks>
    Public Sub Init(ByVal _istanzaGeneratore As clPompaDiCalore)


        ' Any failing statement is skipped, so the method still reaches AttivaListener and
        ' FlipModificato even if a step in between fails.
        On Error Resume Next

        ' Suspends change tracking while the new generator's data is loaded; it pairs with
        ' AttivaListener at the end of the method.
        dataListener.SospendiListener()
        ' CaricaTipologia and the calls after it read this field, so it must be assigned before
        ' them.
        istanzaGeneratore = _istanzaGeneratore
        '
        CtrChartCOPGUE.NomeFile = IO.Path.Combine(IO.Path.GetTempPath, "CHART_PDC_COPGUE.html")
        ' The file names are fixed inside the temp folder, so every instance of this control
        ' writes to the same three files.
        CtrChartPU.NomeFile = IO.Path.Combine(IO.Path.GetTempPath, "CHART_PDC_PU.html")
        CtrChartEER.NomeFile = IO.Path.Combine(IO.Path.GetTempPath, "CHART_PDC_EER.html")

        ' Clearing first keeps a repeated Init from appending duplicate entries.
        cmbFunzionamentoPompa_RAFF.Items.Clear()

        ' Direct-fire absorption pumps offer on/off and modulating operation, vapour compression
        ' pumps offer full-load and part-load operation, and any other category leaves the combo
        ' empty.
        If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then

            Call cmbFunzionamentoPompa_RAFF.Items.Add(clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.On_off))
            Call cmbFunzionamentoPompa_RAFF.Items.Add(clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.Modulante))


        ElseIf istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then

            Call cmbFunzionamentoPompa_RAFF.Items.Add(clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.A_pieno_carico))
            Call cmbFunzionamentoPompa_RAFF.Items.Add(clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.A_carichi_parziali))

        End If

        ' These refresh steps all run while the listener is suspended, so the values they write
        ' are not recorded as edits.
        CaricaTipologia()

        ScriviCOPoGUE()
        Call CaricaCombustibiliNellaCombo()
        Call Controlli_Visibili()
        ' Tracking resumes only after every control holds the loaded values.
        dataListener.AttivaListener()

        ' Marks the freshly loaded state as unmodified, so only changes made after this point
        ' count as edits.
        FlipModificato(False)

    End Sub


    ''' <summary>
    ''' Fills the source/fluid combo according to the service and category of the bound generator,
    ''' and picks the matching help key for the cold-source tooltip. For example, a cooling service
    ''' with a direct-fire absorption pump gets only Aria_Acqua. Cooling with another category gets
    ''' four air and water pairings, and any other service gets six, including the two ground
    ''' sources.
    ''' </summary>
    Private Sub CaricaTipologia()

        ' Errors are skipped here as well, so SelectedIndex is still set even if filling the combo
        ' fails partway.
        On Error Resume Next

        cmbTipologia.Items.Clear()
        Select Case istanzaGeneratore.Servizio

            ' Cooling service uses its own cold-source help entry, separate from the one used in
            ' the Case Else branch.
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                tipSorgenteFredda.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000092_Generatori_PDCsorgentefreddaRaff", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)

                If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then

                    Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Acqua))

                Else

                    Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Aria))
                    Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Acqua))
                    Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Aria))
                    Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Acqua))

                End If

            ' Only this branch offers the Terreno_* choices, so ground-source types are never
            ' listed for cooling service.
            Case Else

                tipSorgenteFredda.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000087_Generatori_PDCsorgentefredda", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)

                Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Aria))
                Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Acqua))
                Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Aria))
                Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Acqua))
                Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Aria))
                Call cmbTipologia.Items.Add(clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Acqua))

        End Select
        ' Every branch adds at least one item, so index 0 is always valid once the combo has been
        ' filled.
        cmbTipologia.SelectedIndex = 0

    End Sub

End Class
