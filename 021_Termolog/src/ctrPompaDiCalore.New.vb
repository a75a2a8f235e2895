' Sets up the runtime state of a user control that collects heat-pump data: input ranges, help
' tooltips, charts, combo-box defaults and change tracking. The constructor runs in one fixed
' order. First the designer builds the controls, then the input panels are registered with a
' change listener, which is suspended at once. After that come the panel styling, three charts
' built in code, help links, numeric limits, enum-filled combo boxes with preset selections, rich
' tooltips, icons and column widths. The four private fields are per-instance state that other
' members of the partial class can share.
#Region "Imports"

Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl
Imports Termolog.Strumenti
Imports Termolog.Archivi

#End Region

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

#Region "Dichiarazioni private"
    ''' <summary>
    ''' Per-instance state starts out empty, zero and False, so it has a defined value before any
    ''' event handler reads it.
    ''' </summary>
    Private pFolderTemp As String = ""
    Private pUltimoIndexcmbSorgenteFredda As Integer = 0
    Private pApposta As Boolean = False
    Private Serve_solo_W As Boolean = True
#End Region

    Public Sub New()

        InitializeComponent()

        ' When DesignMode reports True, everything below is skipped: tooltips, listener, charts,
        ' help files and combo filling. The designer then shows only what InitializeComponent
        ' built.
        If Me.DesignMode Then Exit Sub

        ' A fresh SuperTooltip is assigned before it is configured. Every Tooltip_CreaSuper call
        ' further down registers on this instance and uses its font and size limits.
        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()

        SuperTooltip1.DefaultFont = New Drawing.Font("segoe ui", 10)
        SuperTooltip1.MaximumWidth = 500
        SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 50)

        '=======================================================================================================

        'attivo il listener dei cambiamenti nei campi delle schede visibili al momento

        dataListener = New DataChangeListener()

        ' Five panels are registered for change tracking. ExpandablePanelCircuiti is styled below
        ' but is not registered here, so edits inside it are not reported by this listener.
        dataListener.RegistraControllo(ExpandablePanelAltriDettagli)
        dataListener.RegistraControllo(ExpandablePanelFunzionamento)
        dataListener.RegistraControllo(ExpandablePanelRISC_Potenze)
        dataListener.RegistraControllo(ExpandablePanelRISC_Nominale)
        dataListener.RegistraControllo(ExpandablePanelRAFF)

        ' The listener is suspended before the combo boxes below get their SelectedIndex values.
        ' Those preset selections therefore happen while it is suspended. Nothing in this
        ' constructor resumes it.
        dataListener.SospendiListener()

        '=======================================================================================================

        RibbonControl.initExpandable(ExpandablePanelCircuiti, True, False, True)
        ' Each panel gets the same three flags, so all six expandable panels share one look and
        ' behaviour.
        RibbonControl.initExpandable(ExpandablePanelAltriDettagli, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelFunzionamento, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelRISC_Potenze, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelRISC_Nominale, True, False, True)
        RibbonControl.initExpandable(ExpandablePanelRAFF, True, False, True)

        ' The three charts are created in code rather than by the designer. They must exist before
        ' the resource lookup and the Controls.Add calls below use them.
        Me.CtrChartCOPGUE = New Strumenti.Chart.ctrChartJS()
        Me.CtrChartPU = New Strumenti.Chart.ctrChartJS()
        Me.CtrChartEER = New Strumenti.Chart.ctrChartJS()


        ' The resource manager is keyed on this control's type. ApplyResources then copies the
        ' stored values for each chart from resource entries named after the chart.
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ctrPompaDiCalore))
        '
        'CtrChartEER
        '
        Me.CtrChartEER.BackColor = System.Drawing.Color.White
        Me.CtrChartEER.Bordo = False
        resources.ApplyResources(Me.CtrChartEER, "CtrChartEER")
        Me.CtrChartEER.Name = "CtrChartEER"
        ' Dock is assigned after ApplyResources, so a docking value stored in the resources cannot
        ' override Fill.
        Me.CtrChartEER.Dock = DockStyle.Fill
        '
        'CtrChartCOPGUE
        '
        Me.CtrChartCOPGUE.BackColor = System.Drawing.Color.White
        Me.CtrChartCOPGUE.Bordo = False
        resources.ApplyResources(Me.CtrChartCOPGUE, "CtrChartCOPGUE")
        Me.CtrChartCOPGUE.Name = "CtrChartCOPGUE"
        Me.CtrChartCOPGUE.Dock = DockStyle.Top
        ' Height is set after Dock = Top, because a top-docked control keeps its own height while
        ' its width follows the parent.
        CtrChartCOPGUE.Height = 200
        '
        'CtrChartPU
        '
        Me.CtrChartPU.BackColor = System.Drawing.Color.White
        Me.CtrChartPU.Bordo = False
        resources.ApplyResources(Me.CtrChartPU, "CtrChartPU")
        Me.CtrChartPU.Name = "CtrChartPU"
        Me.CtrChartPU.Dock = DockStyle.Top
        CtrChartPU.Height = 200

        '=======================================================================================================

        tblEfficienzaPotenze.Controls.Add(Me.CtrChartCOPGUE, 0, 1)
        tblEfficienzaPotenze.Controls.Add(Me.CtrChartPU, 2, 1)
        PanelEER.Controls.Add(Me.CtrChartEER)
        ' BringToFront moves the fill-docked chart to the front of the z-order, so it is laid out
        ' last and fills whatever space the other docked children of PanelEER leave.
        Me.CtrChartEER.BringToFront()

        ' The cooling panel is registered with the listener but starts hidden.
        ExpandablePanelRAFF.Visible = False

        '=======================================================================================================

        tipCombustibile.SetMsgTip(Strumenti.Programma.File_Tooltip, "000081_Generatori_Combustibili", Strumenti.Programma.Folder_ImmaginiHelp)
        tipCaricoMinimoMod.SetMsgTip(Strumenti.Programma.File_Tooltip, "000085_Generatori_PDCcaricominimo", Strumenti.Programma.Folder_ImmaginiHelp)
        tipPercentualeRecuperabile.SetMsgTip(Strumenti.Programma.File_Tooltip, "000088_Generatori_PDCpotenzautileACS", Strumenti.Programma.Folder_ImmaginiHelp)
        tipWAux.SetMsgTip(Strumenti.Programma.File_Tooltip, "000089_Generatori_PDCausiliari", Strumenti.Programma.Folder_ImmaginiHelp)
        tipTmin.SetMsgTip(Strumenti.Programma.File_Tooltip, "000090_Generatori_PDCtol", Strumenti.Programma.Folder_ImmaginiHelp)
        tipTCutOff.SetMsgTip(Strumenti.Programma.File_Tooltip, "000091_Generatori_PDCtetacutoff", Strumenti.Programma.Folder_ImmaginiHelp)
        tipTCutOffMax.SetMsgTip(Strumenti.Programma.File_Tooltip, "000133_Generatori_PDCtetacutoffMax", Strumenti.Programma.Folder_ImmaginiHelp)
        tipFunzionamento_RAFF.SetMsgTip(Strumenti.Programma.File_Tooltip, "000102_Generatori_PDCRaff_funzionamento", Strumenti.Programma.Folder_ImmaginiHelp)
        ' Both fan-speed fields deliberately share one help entry. Several groups further down do
        ' the same.
        tipD_1_1.SetMsgTip(Strumenti.Programma.File_Tooltip, "000094_Generatori_PDCRaff_velocitaventilatore", Strumenti.Programma.Folder_ImmaginiHelp)
        tipD_2_1.SetMsgTip(Strumenti.Programma.File_Tooltip, "000094_Generatori_PDCRaff_velocitaventilatore", Strumenti.Programma.Folder_ImmaginiHelp)

        ' The numbers give an upper limit, a decimal count and a lower limit, in that order. The
        ' existing note on the cold-source temperatures shows that the last number is the minimum.
        ' Here the year accepts 0 to 3000 with no decimals.
        HelperTextBox.InitNumericTextbox(txtCENED2_AnnoCostruzione, 3000, 0, 0)

        ' The minimum-load value is a fraction from 0 to 1 with three decimals, while the
        ' recoverable share below is a whole percentage from 0 to 100.
        HelperTextBox.InitNumericTextbox(Me.txtCaricoMinimoMod, 1, 3, 0)
        HelperTextBox.InitNumericTextbox(Me.txtPercentualeRecuperabile, 100, 0, 0)

        '-15 C° di tolleranza per errori di misurazione
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda0, 30, 1, -15)
        ' All twelve monthly cold-source temperatures share the same range of -15 to 30 with one
        ' decimal. Typing 31 or -16 falls outside it.
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda1, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda2, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda3, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda4, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda5, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda6, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda7, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda8, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda9, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda10, 30, 1, -15)
        HelperTextBox.InitNumericTextbox(Me.txtTProgettoSorgenteFredda11, 30, 1, -15)

        ' Generator temperature and altitude both cap at 1000. The altitude allows two decimals.
        HelperTextBox.InitNumericTextbox(Me.txtTGen, 1000, 1, 0)
        HelperTextBox.InitNumericTextbox(Me.txtQuota, 1000, 2, 0)

        tipTipoTerreno.SetMsgTip(Programma.File_Tooltip, "000112_PDC_Terreno", Programma.Folder_ImmaginiHelp)

        '-------------------------------------------------------------------------------------
        '----------------------- PARAMETRI RISCALDAMENTO -------------------------------------
        '-------------------------------------------------------------------------------------

        HelperTextBox.InitNumericTextbox(Me.txtPnominale.TextBox, 1000000, 2, 0)
        ' COP and GUE are capped at 10 with three decimals. The two power fields allow up to
        ' 1,000,000 with two decimals.
        HelperTextBox.InitNumericTextbox(Me.txtCOPRisc.TextBox, 10, 3, 0)
        HelperTextBox.InitNumericTextbox(Me.txtPMacchinaFrigo.TextBox, 1000000, 2, 0)
        HelperTextBox.InitNumericTextbox(Me.txtGUERaff.TextBox, 10, 3, 0)
        ' The cooling correction factor is limited to 0 to 1 with two decimals.
        HelperTextBox.InitNumericTextbox(Me.txtCdRaff, 1, 2, 0)
        HelperTextBox.InitNumericTextbox(Me.txtPsempl, 1000000, 2, 0)
        HelperTextBox.InitNumericTextbox(Me.txtCOPRiscsempl, 10, 3, 0)

        '-------------------------------------------------------------------------------------
        '--------------------------- RAFFRESC. ---------------------------
        '-------------------------------------------------------------------------------------

        HelperTextBox.InitNumericTextbox(Me.txt_D_1_2.TextBox, 50, 3, 0)
        txt_D_1_2.SetMsgTip(Programma.File_Tooltip, "000095_Generatori_PDCRaff_Lunghezzatubo", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_2_2.TextBox, 50, 3, 0)
        txt_D_2_2.SetMsgTip(Programma.File_Tooltip, "000095_Generatori_PDCRaff_Lunghezzatubo", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_3_4.TextBox, 50, 3, 0)
        txt_D_3_4.SetMsgTip(Programma.File_Tooltip, "000095_Generatori_PDCRaff_Lunghezzatubo", Programma.Folder_ImmaginiHelp)

        ' The duct-section fields accept whole values from 80 to 120. A value below 80 is out of
        ' range, so zero cannot be entered.
        HelperTextBox.InitNumericTextbox(Me.txt_D_1_3.TextBox, 120, 0, 80)
        txt_D_1_3.SetMsgTip(Programma.File_Tooltip, "000096_Generatori_PDCRaff_Sezioneinternacanalizzata", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_2_3.TextBox, 120, 0, 80)
        txt_D_2_3.SetMsgTip(Programma.File_Tooltip, "000096_Generatori_PDCRaff_Sezioneinternacanalizzata", Programma.Folder_ImmaginiHelp)

        HelperTextBox.InitNumericTextbox(Me.txt_D_1_4.TextBox, 120, 0, 80)
        txt_D_1_4.SetMsgTip(Programma.File_Tooltip, "000097_Generatori_PDCRaff_Sezioneesternacanalizzata", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_3_3.TextBox, 120, 0, 80)
        txt_D_3_3.SetMsgTip(Programma.File_Tooltip, "000097_Generatori_PDCRaff_Sezioneesternacanalizzata", Programma.Folder_ImmaginiHelp)

        ' Water flow accepts whole values from 65 to 130.
        HelperTextBox.InitNumericTextbox(Me.txt_D_2_4.TextBox, 130, 0, 65)
        txt_D_2_4.SetMsgTip(Programma.File_Tooltip, "000098_Generatori_PDCRaff_Portataacqua", Programma.Folder_ImmaginiHelp)
        ' The four fouling-factor fields use five decimals because their range, 0.02202 to
        ' 0.17612, is too narrow for coarser rounding.
        HelperTextBox.InitNumericTextbox(Me.txt_D_2_4b.TextBox, 0.17612, 5, 0.02202)
        txt_D_2_4b.SetMsgTip(Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_4_1b.TextBox, 0.17612, 5, 0.02202)
        txt_D_4_1b.SetMsgTip(Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_4_3b.TextBox, 0.17612, 5, 0.02202)
        txt_D_4_3b.SetMsgTip(Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_3_1b.TextBox, 0.17612, 5, 0.02202)
        txt_D_3_1b.SetMsgTip(Programma.File_Tooltip, "000099_Generatori_PDCRaff_Fattoresporcamento", Programma.Folder_ImmaginiHelp)

        ' The four pressure-valve fields take whole values from 10 to 30.
        HelperTextBox.InitNumericTextbox(Me.txt_D_2_5.TextBox, 30, 0, 10)
        txt_D_2_5.SetMsgTip(Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_4_2.TextBox, 30, 0, 10)
        txt_D_4_2.SetMsgTip(Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_4_4.TextBox, 30, 0, 10)
        txt_D_4_4.SetMsgTip(Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_3_2.TextBox, 30, 0, 10)
        txt_D_3_2.SetMsgTip(Programma.File_Tooltip, "000100_Generatori_PDCRaff_Valvolapressostatica", Programma.Folder_ImmaginiHelp)
        ' The three evaporator-water fields allow 4 to 7 with one decimal.
        HelperTextBox.InitNumericTextbox(Me.txt_D_4_1.TextBox, 7, 1, 4)
        txt_D_4_1.SetMsgTip(Programma.File_Tooltip, "000101_Generatori_PDCRaff_acquaevaporatore", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_4_3.TextBox, 7, 1, 4)
        txt_D_4_3.SetMsgTip(Programma.File_Tooltip, "000101_Generatori_PDCRaff_acquaevaporatore", Programma.Folder_ImmaginiHelp)
        HelperTextBox.InitNumericTextbox(Me.txt_D_3_1.TextBox, 7, 1, 4)
        txt_D_3_1.SetMsgTip(Programma.File_Tooltip, "000101_Generatori_PDCRaff_acquaevaporatore", Programma.Folder_ImmaginiHelp)

        ' The auxiliary-power field takes its decimal count from
        ' Strumenti.Formattazione.DecimaliW, so it changes together with that shared setting.
        HelperTextBox.InitNumericTextbox(Me.txtWAux, 1000000, Strumenti.Formattazione.DecimaliW, 0)

        ' The minimum temperature and the lower cut-off share the range -20 to 26, while the upper
        ' cut-off runs from 0 to 100.
        HelperTextBox.InitNumericTextbox(Me.txtTMin, 26, 1, -20)
        HelperTextBox.InitNumericTextbox(Me.txtTCutOffmin, 26, 1, -20)
        HelperTextBox.InitNumericTextbox(Me.txtTCutOffmax, 100, 1, 0)
        ' Cc stops at 0.999, so a value of exactly 1 is rejected.
        HelperTextBox.InitNumericTextbox(Me.txtCc, 0.999, 3, 0)
        HelperTextBox.InitNumericTextbox(Me.txtAef, 1000, 1, 0)
        '-------------------------------------------------------------------------------------

        cmbFunzionamentoPompa.Items.Clear()
        Globale.FillComboWithEnum(cmbFunzionamentoPompa, clPompaDiCalore.E_TipoFunzionamento.OnOff)
        cmbFunzionamentoPompa.SelectedIndex = 0

        cmbTipoMacchina.Items.Clear()
        Globale.FillComboWithEnum(cmbTipoMacchina, clPompaDiCalore.E_TipoMacchinaAssorbimento.Utente)
        ' Index 1 selects the second entry of the machine-type enumeration, not the first.
        cmbTipoMacchina.SelectedIndex = 1

        cmbTipoTerreno.Items.Clear()
        Globale.FillComboWithEnum(cmbTipoTerreno, clProgetto.E_TIPO_TERRENO.Non_Specificato)
        ' The Non_Specificato entry is removed by its description text right after filling, so the
        ' user cannot pick it.
        cmbTipoTerreno.Items.Remove(Globale.GetEnumDescription(clProgetto.E_TIPO_TERRENO.Non_Specificato))
        ' Index 20 counts after that removal, so it selects the 21st remaining item. If fewer than
        ' 21 items remain, this assignment throws ArgumentOutOfRangeException.
        cmbTipoTerreno.SelectedIndex = 20


        '-------------------------------------------------------------------------------------

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonTemperatureSorgenteFredda, "Temperatura del terreno", "Scegli questa opzione se conosci le temperature del terreno", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonTerreno, "Caratteristiche del terreno", "Calcola le temperature del terreno a partire dalle sue caratteristiche.", Nothing)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCalcoloSemplificato, "Calcolo semplificato", "Scegli questo metodo di calcolo se hai un solo valore di COP e potenza", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCalcoloAnalitico, "Calcolo analitico", "Scegli questo metodo di calcolo se disponi dei dati di COP e potenza alle diverse temperature di funzionamento. Obbligatorio in caso di pompa azionata da motore endotermico.", Nothing)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkSemplificatoLock, "Calcolo semplificato", "Valutazione automatica di COP e potenza a partire dai valori nominali", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnOpzioniPU, My.Resources.Opzioni, "Modifica le temperature di funzionamento della pompa", Nothing)

        ' The add and delete buttons take their headings and bodies from My.Resources instead of
        ' literal strings.
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_EliminaCalda, My.Resources.ELIMINA, My.Resources.Elimina_una_temperatura_della_, Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_EliminaFredda, My.Resources.ELIMINA, My.Resources.Elimina_una_temperatura_della_0, Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_NuovaCalda, My.Resources.NUOVA, My.Resources.Aggiunge_una_temperatura_alla_, Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnPU_NuovaFredda, My.Resources.NUOVA, My.Resources.Aggiunge_una_temperatura_alla_0, Nothing)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCcDichiarato, "Correzione a carico ridotto", "Calcola il coefficiente di prestazione a carico parziale a partire dal fattore di correzione", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonFCopDichiarato, "Correzione a carico ridotto", "Calcola il coefficiente di prestazione a carico parziale in base ai dati su fCOP forniti dal fabbricante", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, RadioButtonCalcolo14825, "Correzione a carico ridotto", "Calcola il coefficiente di prestazione a carico parziale secondo la norma UNI EN 14825", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, chkCcLock, "Fattore di correzione", "Valutazione automatica della correzione a carico ridotto", Nothing)

        ' The button icons come from the Archivi resources and are set in code, not in the
        ' designer.
        btnOpzioniPU.Image = Archivi.My.Resources.opzioni_16
        btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Image = Archivi.My.Resources.accumulo_16
        btnCircuitoGeneratoreUTA.Image = Archivi.My.Resources.uta_16

        ' Replace swaps the "[d]" placeholder in the label text for a Δ sign. If the placeholder
        ' is absent, the text stays unchanged.
        lbl_D_4_1.Text = Replace(lbl_D_4_1.Text, "[d]", "Δ")
        lbl_D_4_3.Text = Replace(lbl_D_4_3.Text, "[d]", "Δ")
        lbl_D_3_1.Text = Replace(lbl_D_3_1.Text, "[d]", "Δ")

        ' Column 2 copies column 0's width of 385, so the two chart columns stay equal. The width
        ' is interpreted with whatever SizeType the designer gave those columns.
        tblEfficienzaPotenze.ColumnStyles.Item(0).Width = 385.0!
        tblEfficienzaPotenze.ColumnStyles.Item(2).Width = tblEfficienzaPotenze.ColumnStyles.Item(0).Width

    End Sub

End Class
