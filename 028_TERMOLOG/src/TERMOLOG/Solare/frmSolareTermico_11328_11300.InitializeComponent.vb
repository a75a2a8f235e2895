' The thermal form's designer piece: the part ships the form's fields and handlers (here and in its other pieces) but no
' InitializeComponent. Written from them: every control and item the pieces use is made and named; the ribbon, its
' panels and tabs, the status strip and the five page panels (which DockFill fills and brings to front) are placed.
Namespace TERMOLOG.Solare
Partial Class frmSolareTermico_11328_11300

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ApplicationButton1 = New DevComponents.DotNetBar.ApplicationButton()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ChartControl2 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.CircularProgressItem1 = New DevComponents.DotNetBar.CircularProgressItem()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.CtrDatiAnnualiACS1 = New TERMOLOG.Solare.ctrDatiAnnuali()
        Me.CtrDatiAnnualiFrazACS1 = New TERMOLOG.Solare.ctrDatiAnnuali()
        Me.CtrDatiAnnualiRISC1 = New TERMOLOG.Solare.ctrDatiAnnuali()
        Me.CtrDatiAnnualiRiscFraz1 = New TERMOLOG.Solare.ctrDatiAnnuali()
        Me.CtrRisultati = New ctrPannelloSolareTermico_Risultati()
        Me.D2DF = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.D2DF_ConOstruzioni = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.ExpandablePanelFabbisognoACS = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelFabbisognoAccumulo = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelFabbisognoRISC = New DevComponents.DotNetBar.ExpandablePanel()
        Me.FlowLayoutPanelCartaSolare = New System.Windows.Forms.FlowLayoutPanel()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer12 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer13 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer14 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemPanel3 = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemPanelHelp = New DevComponents.DotNetBar.ItemPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.LinkLabel1 = New System.Windows.Forms.Button()
        Me.LinkLabelBackup = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelDatiSpecificatiUtente = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelParametri = New System.Windows.Forms.LinkLabel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PanelACS = New System.Windows.Forms.Panel()
        Me.PanelAusiliariDistribuzione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelAux = New System.Windows.Forms.Panel()
        Me.PanelCartaSolare2 = New System.Windows.Forms.Panel()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.PanelFabbisogni = New System.Windows.Forms.Panel()
        Me.PanelFrazACS = New System.Windows.Forms.Panel()
        Me.PanelFrazRisc = New System.Windows.Forms.Panel()
        Me.PanelKboll = New System.Windows.Forms.Panel()
        Me.PanelOKAnnulla_ChiamatoDaFuori = New System.Windows.Forms.Panel()
        Me.PanelPannello = New System.Windows.Forms.Panel()
        Me.PanelParametriPannelli = New System.Windows.Forms.Panel()
        Me.PanelRisc = New System.Windows.Forms.Panel()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.PanelTipoImpianto = New System.Windows.Forms.Panel()
        Me.PictureBoxSOLARE = New System.Windows.Forms.PictureBox()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.RadioButtonSunChart_3D = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSunChart_Cilindrica = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSunChart_Circolare = New System.Windows.Forms.RadioButton()
        Me.RibbonBar10 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCalcolo_15459 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCalcolo_Calcolo = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCalcolo_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCartaSolare_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCartaSolare_Opzioni = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCartaSolare_Ostacoli = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCartaSolare_Sfondo = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCartaSolare_Stampa = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCartaSolare_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarDati_Archivio = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarFabbisogni_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHome_File = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHome_Gestione = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHome_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHome_Supporto = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarPannello_Archivio = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarPannello_FabbisognoACS = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarPannello_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel5 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel6 = New DevComponents.DotNetBar.RibbonPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.TABDatiGenerali = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabCalcolo = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabCartaSolare = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabFabbisogni = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabHome = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabPageACS = New System.Windows.Forms.TabPage()
        Me.TabPageAccumulo = New System.Windows.Forms.TabPage()
        Me.TabPageRISC = New System.Windows.Forms.TabPage()
        Me.TabPannello = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TimerTicketRapidi = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnCalcolo_15459 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Relazione = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_3D = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Circolare = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_EliminaSfondo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_IntensitàGrigio = New DevComponents.DotNetBar.SliderItem()
        Me.btnCartaSolare_Modifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_OstacoloPoligonale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_OstacoloRettangolare = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Pan = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Raggio = New DevComponents.DotNetBar.SliderItem()
        Me.btnCartaSolare_ReDo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Rettangolare = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Ruota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Seleziona = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_SfondoGrigio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_SpostaSfondo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Undo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_ZoomFinestra = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_ZoomTutto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDati_Archivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDati_Comune = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Abbonamento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_AssistenzaRemota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Autoupdate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Cloud = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_DatiStudio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Esempi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_FAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Forum = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_HaspLog = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Java = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Manuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_News = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_PrintScreen = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Proxy = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ReportABug = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Schermata = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_UpLoad = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_YouTube = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ZIPArchivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_FAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Info = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_InfoSistema = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Manuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_News = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHome_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnOrto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPannello_ArchivioPannelli = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPannello_ArchivioPannelliNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPannello_Fabbisogni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Aggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Cartella = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_NuovoPannello = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Recenti = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnSuperTab_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.butCalcolaEtaLoop = New System.Windows.Forms.Button()
        Me.butCalcolaULoop = New System.Windows.Forms.Button()
        Me.butCalcolaWaux_sol = New System.Windows.Forms.Button()
        Me.butNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.butSelezionaRiflettanza = New System.Windows.Forms.Button()
        Me.chkCalcolaAreaMinimaNecessaria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCalcoloAutomaticoAccumulo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCircolatoreAmbieneRiscaldato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRicavaKboll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbACS_Riscaldamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCircolazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCollettore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbConfigurazioneImpianto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbFrazACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbNumFile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbRISC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoDiSistema = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbUbicazioneAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.gridPannelli = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.labelX1 = New DevComponents.DotNetBar.LabelX()
        Me.labelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFAQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgetti = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgramma = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderTutorials = New System.Windows.Forms.ToolStripStatusLabel()
        Me.panelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.panelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.recentDocsItemPane = New DevComponents.DotNetBar.ItemPanel()
        Me.recentPlacesItemsPanel = New DevComponents.DotNetBar.ItemPanel()
        Me.superTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
        Me.superTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.txtEtaLoop = New System.Windows.Forms.TextBox()
        Me.txtFrazioneFAnno_ACS = New System.Windows.Forms.NumericUpDown()
        Me.txtFrazioneFAnno_RISC = New System.Windows.Forms.NumericUpDown()
        Me.txtKboll = New RensaTra.Controlli.LogicalTextBox()
        Me.txtLambda_s = New RensaTra.Controlli.LogicalTextBox()
        Me.txtRiflettanza = New RensaTra.Controlli.LogicalTextBox()
        Me.txtSearchForHelp = New DevComponents.DotNetBar.TextBoxItem()
        Me.txtSs = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTeta_a = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTeta_s = New RensaTra.Controlli.LogicalTextBox()
        Me.txtULoop = New System.Windows.Forms.TextBox()
        Me.txtUst = New System.Windows.Forms.TextBox()
        Me.txtVbu = New RensaTra.Controlli.LogicalTextBox()
        Me.txtVnom = New RensaTra.Controlli.LogicalTextBox()
        Me.txtWaux_sol = New RensaTra.Controlli.LogicalTextBox()
        Me.txtds = New RensaTra.Controlli.LogicalTextBox()
        Me.ApplicationButton1.Name = "ApplicationButton1"
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.ChartControl2.Name = "ChartControl2"
        Me.CircularProgressItem1.Name = "CircularProgressItem1"
        Me.CtrDatiAnnualiACS1.Name = "CtrDatiAnnualiACS1"
        Me.CtrDatiAnnualiFrazACS1.Name = "CtrDatiAnnualiFrazACS1"
        Me.CtrDatiAnnualiRISC1.Name = "CtrDatiAnnualiRISC1"
        Me.CtrDatiAnnualiRiscFraz1.Name = "CtrDatiAnnualiRiscFraz1"
        Me.CtrRisultati.Name = "CtrRisultati"
        Me.D2DF.Name = "D2DF"
        Me.D2DF_ConOstruzioni.Name = "D2DF_ConOstruzioni"
        Me.ExpandablePanelFabbisognoACS.Name = "ExpandablePanelFabbisognoACS"
        Me.ExpandablePanelFabbisognoAccumulo.Name = "ExpandablePanelFabbisognoAccumulo"
        Me.ExpandablePanelFabbisognoRISC.Name = "ExpandablePanelFabbisognoRISC"
        Me.FlowLayoutPanelCartaSolare.Name = "FlowLayoutPanelCartaSolare"
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer12.Name = "ItemContainer12"
        Me.ItemContainer13.Name = "ItemContainer13"
        Me.ItemContainer14.Name = "ItemContainer14"
        Me.ItemPanel3.Name = "ItemPanel3"
        Me.ItemPanelHelp.Name = "ItemPanelHelp"
        Me.Label10.Name = "Label10"
        Me.Label104.Name = "Label104"
        Me.Label105.Name = "Label105"
        Me.Label106.Name = "Label106"
        Me.Label11.Name = "Label11"
        Me.Label111.Name = "Label111"
        Me.Label112.Name = "Label112"
        Me.Label113.Name = "Label113"
        Me.Label114.Name = "Label114"
        Me.Label115.Name = "Label115"
        Me.Label116.Name = "Label116"
        Me.Label117.Name = "Label117"
        Me.Label118.Name = "Label118"
        Me.Label119.Name = "Label119"
        Me.Label12.Name = "Label12"
        Me.Label120.Name = "Label120"
        Me.Label121.Name = "Label121"
        Me.Label122.Name = "Label122"
        Me.Label123.Name = "Label123"
        Me.Label124.Name = "Label124"
        Me.Label125.Name = "Label125"
        Me.Label126.Name = "Label126"
        Me.Label127.Name = "Label127"
        Me.Label128.Name = "Label128"
        Me.Label129.Name = "Label129"
        Me.Label13.Name = "Label13"
        Me.Label15.Name = "Label15"
        Me.Label2.Name = "Label2"
        Me.Label3.Name = "Label3"
        Me.Label30.Name = "Label30"
        Me.Label34.Name = "Label34"
        Me.Label35.Name = "Label35"
        Me.Label36.Name = "Label36"
        Me.Label37.Name = "Label37"
        Me.Label38.Name = "Label38"
        Me.Label39.Name = "Label39"
        Me.Label4.Name = "Label4"
        Me.Label40.Name = "Label40"
        Me.Label41.Name = "Label41"
        Me.Label42.Name = "Label42"
        Me.Label43.Name = "Label43"
        Me.Label44.Name = "Label44"
        Me.Label5.Name = "Label5"
        Me.Label50.Name = "Label50"
        Me.Label51.Name = "Label51"
        Me.Label54.Name = "Label54"
        Me.Label55.Name = "Label55"
        Me.Label6.Name = "Label6"
        Me.Label7.Name = "Label7"
        Me.Label8.Name = "Label8"
        Me.Label83.Name = "Label83"
        Me.Label85.Name = "Label85"
        Me.Label86.Name = "Label86"
        Me.Label87.Name = "Label87"
        Me.Label88.Name = "Label88"
        Me.Label89.Name = "Label89"
        Me.Label9.Name = "Label9"
        Me.Label90.Name = "Label90"
        Me.Label91.Name = "Label91"
        Me.Label92.Name = "Label92"
        Me.Label94.Name = "Label94"
        Me.Label95.Name = "Label95"
        Me.Label96.Name = "Label96"
        Me.LabelItem3.Name = "LabelItem3"
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabelBackup.Name = "LinkLabelBackup"
        Me.LinkLabelDatiSpecificatiUtente.Name = "LinkLabelDatiSpecificatiUtente"
        Me.LinkLabelParametri.Name = "LinkLabelParametri"
        Me.OK_Button.Name = "OK_Button"
        Me.Panel16.Name = "Panel16"
        Me.Panel4.Name = "Panel4"
        Me.PanelACS.Name = "PanelACS"
        Me.PanelAusiliariDistribuzione.Name = "PanelAusiliariDistribuzione"
        Me.PanelAux.Name = "PanelAux"
        Me.PanelCartaSolare2.Name = "PanelCartaSolare2"
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        Me.PanelFabbisogni.Name = "PanelFabbisogni"
        Me.PanelFrazACS.Name = "PanelFrazACS"
        Me.PanelFrazRisc.Name = "PanelFrazRisc"
        Me.PanelKboll.Name = "PanelKboll"
        Me.PanelOKAnnulla_ChiamatoDaFuori.Name = "PanelOKAnnulla_ChiamatoDaFuori"
        Me.PanelPannello.Name = "PanelPannello"
        Me.PanelParametriPannelli.Name = "PanelParametriPannelli"
        Me.PanelRisc.Name = "PanelRisc"
        Me.PanelRisultati.Name = "PanelRisultati"
        Me.PanelTipoImpianto.Name = "PanelTipoImpianto"
        Me.PictureBoxSOLARE.Name = "PictureBoxSOLARE"
        Me.ProgressBar.Name = "ProgressBar"
        Me.RadioButtonSunChart_3D.Name = "RadioButtonSunChart_3D"
        Me.RadioButtonSunChart_Cilindrica.Name = "RadioButtonSunChart_Cilindrica"
        Me.RadioButtonSunChart_Circolare.Name = "RadioButtonSunChart_Circolare"
        Me.RibbonBar10.Name = "RibbonBar10"
        Me.RibbonBarCalcolo_15459.Name = "RibbonBarCalcolo_15459"
        Me.RibbonBarCalcolo_Calcolo.Name = "RibbonBarCalcolo_Calcolo"
        Me.RibbonBarCalcolo_Last.Name = "RibbonBarCalcolo_Last"
        Me.RibbonBarCartaSolare_Last.Name = "RibbonBarCartaSolare_Last"
        Me.RibbonBarCartaSolare_Opzioni.Name = "RibbonBarCartaSolare_Opzioni"
        Me.RibbonBarCartaSolare_Ostacoli.Name = "RibbonBarCartaSolare_Ostacoli"
        Me.RibbonBarCartaSolare_Sfondo.Name = "RibbonBarCartaSolare_Sfondo"
        Me.RibbonBarCartaSolare_Stampa.Name = "RibbonBarCartaSolare_Stampa"
        Me.RibbonBarCartaSolare_Strumenti.Name = "RibbonBarCartaSolare_Strumenti"
        Me.RibbonBarDati_Archivio.Name = "RibbonBarDati_Archivio"
        Me.RibbonBarFabbisogni_Last.Name = "RibbonBarFabbisogni_Last"
        Me.RibbonBarHome_File.Name = "RibbonBarHome_File"
        Me.RibbonBarHome_Gestione.Name = "RibbonBarHome_Gestione"
        Me.RibbonBarHome_Last.Name = "RibbonBarHome_Last"
        Me.RibbonBarHome_Supporto.Name = "RibbonBarHome_Supporto"
        Me.RibbonBarPannello_Archivio.Name = "RibbonBarPannello_Archivio"
        Me.RibbonBarPannello_FabbisognoACS.Name = "RibbonBarPannello_FabbisognoACS"
        Me.RibbonBarPannello_Last.Name = "RibbonBarPannello_Last"
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel6.Name = "RibbonPanel6"
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.TABDatiGenerali.Name = "TABDatiGenerali"
        Me.TabCalcolo.Name = "TabCalcolo"
        Me.TabCartaSolare.Name = "TabCartaSolare"
        Me.TabControl1.Name = "TabControl1"
        Me.TabFabbisogni.Name = "TabFabbisogni"
        Me.TabHome.Name = "TabHome"
        Me.TabPageACS.Name = "TabPageACS"
        Me.TabPageAccumulo.Name = "TabPageAccumulo"
        Me.TabPageRISC.Name = "TabPageRISC"
        Me.TabPannello.Name = "TabPannello"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.btnCalcolo_15459.Name = "btnCalcolo_15459"
        Me.btnCalcolo_Calcola.Name = "btnCalcolo_Calcola"
        Me.btnCalcolo_Relazione.Name = "btnCalcolo_Relazione"
        Me.btnCartaSolare_3D.Name = "btnCartaSolare_3D"
        Me.btnCartaSolare_Circolare.Name = "btnCartaSolare_Circolare"
        Me.btnCartaSolare_Elimina.Name = "btnCartaSolare_Elimina"
        Me.btnCartaSolare_EliminaSfondo.Name = "btnCartaSolare_EliminaSfondo"
        Me.btnCartaSolare_IntensitàGrigio.Name = "btnCartaSolare_IntensitàGrigio"
        Me.btnCartaSolare_Modifica.Name = "btnCartaSolare_Modifica"
        Me.btnCartaSolare_OstacoloPoligonale.Name = "btnCartaSolare_OstacoloPoligonale"
        Me.btnCartaSolare_OstacoloRettangolare.Name = "btnCartaSolare_OstacoloRettangolare"
        Me.btnCartaSolare_Pan.Name = "btnCartaSolare_Pan"
        Me.btnCartaSolare_Raggio.Name = "btnCartaSolare_Raggio"
        Me.btnCartaSolare_ReDo.Name = "btnCartaSolare_ReDo"
        Me.btnCartaSolare_Rettangolare.Name = "btnCartaSolare_Rettangolare"
        Me.btnCartaSolare_Ruota.Name = "btnCartaSolare_Ruota"
        Me.btnCartaSolare_Seleziona.Name = "btnCartaSolare_Seleziona"
        Me.btnCartaSolare_SfondoGrigio.Name = "btnCartaSolare_SfondoGrigio"
        Me.btnCartaSolare_SpostaSfondo.Name = "btnCartaSolare_SpostaSfondo"
        Me.btnCartaSolare_Stampa.Name = "btnCartaSolare_Stampa"
        Me.btnCartaSolare_Undo.Name = "btnCartaSolare_Undo"
        Me.btnCartaSolare_ZoomFinestra.Name = "btnCartaSolare_ZoomFinestra"
        Me.btnCartaSolare_ZoomTutto.Name = "btnCartaSolare_ZoomTutto"
        Me.btnDati_Archivio.Name = "btnDati_Archivio"
        Me.btnDati_Comune.Name = "btnDati_Comune"
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp_Abbonamento.Name = "btnHelp_Abbonamento"
        Me.btnHelp_AssistenzaRemota.Name = "btnHelp_AssistenzaRemota"
        Me.btnHelp_Autoupdate.Name = "btnHelp_Autoupdate"
        Me.btnHelp_Cloud.Name = "btnHelp_Cloud"
        Me.btnHelp_DatiStudio.Name = "btnHelp_DatiStudio"
        Me.btnHelp_Esempi.Name = "btnHelp_Esempi"
        Me.btnHelp_FAQ.Name = "btnHelp_FAQ"
        Me.btnHelp_Forum.Name = "btnHelp_Forum"
        Me.btnHelp_HaspLog.Name = "btnHelp_HaspLog"
        Me.btnHelp_Java.Name = "btnHelp_Java"
        Me.btnHelp_Manuale.Name = "btnHelp_Manuale"
        Me.btnHelp_News.Name = "btnHelp_News"
        Me.btnHelp_PrintScreen.Name = "btnHelp_PrintScreen"
        Me.btnHelp_Proxy.Name = "btnHelp_Proxy"
        Me.btnHelp_ReportABug.Name = "btnHelp_ReportABug"
        Me.btnHelp_Schermata.Name = "btnHelp_Schermata"
        Me.btnHelp_UpLoad.Name = "btnHelp_UpLoad"
        Me.btnHelp_VideoCORSO.Name = "btnHelp_VideoCORSO"
        Me.btnHelp_YouTube.Name = "btnHelp_YouTube"
        Me.btnHelp_ZIPArchivio.Name = "btnHelp_ZIPArchivio"
        Me.btnHome_Apri.Name = "btnHome_Apri"
        Me.btnHome_FAQ.Name = "btnHome_FAQ"
        Me.btnHome_Info.Name = "btnHome_Info"
        Me.btnHome_InfoSistema.Name = "btnHome_InfoSistema"
        Me.btnHome_Licenza.Name = "btnHome_Licenza"
        Me.btnHome_Manuale.Name = "btnHome_Manuale"
        Me.btnHome_News.Name = "btnHome_News"
        Me.btnHome_Nuovo.Name = "btnHome_Nuovo"
        Me.btnHome_Opzioni.Name = "btnHome_Opzioni"
        Me.btnHome_Salva.Name = "btnHome_Salva"
        Me.btnOrto.Name = "btnOrto"
        Me.btnPannello_ArchivioPannelli.Name = "btnPannello_ArchivioPannelli"
        Me.btnPannello_ArchivioPannelliNuovo.Name = "btnPannello_ArchivioPannelliNuovo"
        Me.btnPannello_Fabbisogni.Name = "btnPannello_Fabbisogni"
        Me.btnRecenti_Aggiorna.Name = "btnRecenti_Aggiorna"
        Me.btnRecenti_Apri.Name = "btnRecenti_Apri"
        Me.btnRecenti_Cartella.Name = "btnRecenti_Cartella"
        Me.btnRecenti_Elimina.Name = "btnRecenti_Elimina"
        Me.btnSuperTab_Apri.Name = "btnSuperTab_Apri"
        Me.btnSuperTab_Condividi.Name = "btnSuperTab_Condividi"
        Me.btnSuperTab_Esci.Name = "btnSuperTab_Esci"
        Me.btnSuperTab_Licenza.Name = "btnSuperTab_Licenza"
        Me.btnSuperTab_Note.Name = "btnSuperTab_Note"
        Me.btnSuperTab_NuovoPannello.Name = "btnSuperTab_NuovoPannello"
        Me.btnSuperTab_Opzioni.Name = "btnSuperTab_Opzioni"
        Me.btnSuperTab_Recenti.Name = "btnSuperTab_Recenti"
        Me.btnSuperTab_Salva.Name = "btnSuperTab_Salva"
        Me.btnSuperTab_SalvaConNome.Name = "btnSuperTab_SalvaConNome"
        Me.btnSuperTab_VideoCORSO.Name = "btnSuperTab_VideoCORSO"
        Me.btnTop_Apri.Name = "btnTop_Apri"
        Me.btnTop_Nuovo.Name = "btnTop_Nuovo"
        Me.btnTop_Salva.Name = "btnTop_Salva"
        Me.btnTop_calcola.Name = "btnTop_calcola"
        Me.butCalcolaEtaLoop.Name = "butCalcolaEtaLoop"
        Me.butCalcolaULoop.Name = "butCalcolaULoop"
        Me.butCalcolaWaux_sol.Name = "butCalcolaWaux_sol"
        Me.butNuovo.Name = "butNuovo"
        Me.butSelezionaRiflettanza.Name = "butSelezionaRiflettanza"
        Me.chkCalcolaAreaMinimaNecessaria.Name = "chkCalcolaAreaMinimaNecessaria"
        Me.chkCalcoloAutomaticoAccumulo.Name = "chkCalcoloAutomaticoAccumulo"
        Me.chkCircolatoreAmbieneRiscaldato.Name = "chkCircolatoreAmbieneRiscaldato"
        Me.chkRicavaKboll.Name = "chkRicavaKboll"
        Me.cmbACS.Name = "cmbACS"
        Me.cmbACS.Items.AddRange(New Object() {"Fabbisogno imposto", "Fabbisogno calcolato"})
        Me.cmbACS_Riscaldamento.Name = "cmbACS_Riscaldamento"
        Me.cmbCircolazione.Name = "cmbCircolazione"
        Me.cmbCircolazione.Items.AddRange(New Object() {"Naturale", "Forzata"})
        Me.cmbCollettore.Name = "cmbCollettore"
        Me.cmbConfigurazioneImpianto.Name = "cmbConfigurazioneImpianto"
        Me.cmbConfigurazioneImpianto.Items.AddRange(New Object() {"Solo preriscaldamento", "Con accumulo di back-up"})
        Me.cmbFrazACS.Name = "cmbFrazACS"
        Me.cmbFrazACS.Items.AddRange(New Object() {"Frazione annua", "Frazioni mensili"})
        Me.cmbIsolamento.Name = "cmbIsolamento"
        Me.cmbIsolamento.Items.AddRange(New Object() {"Presente", "Assente"})
        Me.cmbNumFile.Name = "cmbNumFile"
        Me.cmbRISC.Name = "cmbRISC"
        Me.cmbRISC.Items.AddRange(New Object() {"Frazione annua", "Frazioni mensili"})
        Me.cmbTipoDiSistema.Name = "cmbTipoDiSistema"
        Me.cmbTipoDiSistema.Items.AddRange(New Object() {"Con accumulo", "Senza accumulo"})
        Me.cmbUbicazioneAccumulo.Name = "cmbUbicazioneAccumulo"
        Me.gridPannelli.Name = "gridPannelli"
        Me.labelX1.Name = "labelX1"
        Me.labelX2.Name = "labelX2"
        Me.lblStatus.Name = "lblStatus"
        Me.linkFAQ.Name = "linkFAQ"
        Me.linkFolderProgetti.Name = "linkFolderProgetti"
        Me.linkFolderProgramma.Name = "linkFolderProgramma"
        Me.linkFolderTutorials.Name = "linkFolderTutorials"
        Me.panelEx1.Name = "panelEx1"
        Me.panelEx2.Name = "panelEx2"
        Me.recentDocsItemPane.Name = "recentDocsItemPane"
        Me.recentPlacesItemsPanel.Name = "recentPlacesItemsPanel"
        Me.superTabControl1.Name = "superTabControl1"
        Me.superTabControlPanel1.Name = "superTabControlPanel1"
        Me.txtEtaLoop.Name = "txtEtaLoop"
        Me.txtFrazioneFAnno_ACS.Name = "txtFrazioneFAnno_ACS"
        Me.txtFrazioneFAnno_RISC.Name = "txtFrazioneFAnno_RISC"
        Me.txtKboll.Name = "txtKboll"
        Me.txtLambda_s.Name = "txtLambda_s"
        Me.txtRiflettanza.Name = "txtRiflettanza"
        Me.txtSearchForHelp.Name = "txtSearchForHelp"
        Me.txtSs.Name = "txtSs"
        Me.txtTeta_a.Name = "txtTeta_a"
        Me.txtTeta_s.Name = "txtTeta_s"
        Me.txtULoop.Name = "txtULoop"
        Me.txtUst.Name = "txtUst"
        Me.txtVbu.Name = "txtVbu"
        Me.txtVnom.Name = "txtVnom"
        Me.txtWaux_sol.Name = "txtWaux_sol"
        Me.txtds.Name = "txtds"
        ' The pages' plain layout: each box in a row beside its caption, grids and yearly tables below; the ribbon's tabs,
        ' bars and buttons with texts from their names.
        Me.TabHome.Text = "Home"
        Me.TabHome.Panel = Me.RibbonPanel1
        Me.RibbonPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarHome_Supporto)
        Me.RibbonBarHome_Supporto.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarHome_Supporto.AutoSize = True
        Me.RibbonBarHome_Supporto.Text = "Supporto"
        Me.RibbonBarHome_Supporto.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Manuale, Me.btnHome_FAQ, Me.btnHome_News})
        Me.btnHome_Manuale.Text = "Manuale"
        Me.btnHome_FAQ.Text = "FAQ"
        Me.btnHome_News.Text = "News"
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarHome_Gestione)
        Me.RibbonBarHome_Gestione.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarHome_Gestione.AutoSize = True
        Me.RibbonBarHome_Gestione.Text = "Gestione"
        Me.RibbonBarHome_Gestione.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Licenza, Me.btnHome_Info, Me.btnHome_InfoSistema, Me.btnHome_Opzioni})
        Me.btnHome_Licenza.Text = "Licenza"
        Me.btnHome_Info.Text = "Info"
        Me.btnHome_InfoSistema.Text = "Info sistema"
        Me.btnHome_Opzioni.Text = "Opzioni"
        Me.RibbonPanel1.Controls.Add(Me.RibbonBarHome_File)
        Me.RibbonBarHome_File.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarHome_File.AutoSize = True
        Me.RibbonBarHome_File.Text = "File"
        Me.RibbonBarHome_File.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHome_Nuovo, Me.btnHome_Apri, Me.btnHome_Salva})
        Me.btnHome_Nuovo.Text = "Nuovo"
        Me.btnHome_Apri.Text = "Apri"
        Me.btnHome_Salva.Text = "Salva"
        Me.TABDatiGenerali.Text = "Dati generali"
        Me.TABDatiGenerali.Panel = Me.RibbonPanel2
        Me.RibbonPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel2.Controls.Add(Me.RibbonBarDati_Archivio)
        Me.RibbonBarDati_Archivio.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarDati_Archivio.AutoSize = True
        Me.RibbonBarDati_Archivio.Text = "Archivio"
        Me.RibbonBarDati_Archivio.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDati_Comune, Me.btnDati_Archivio})
        Me.btnDati_Comune.Text = "Comune"
        Me.btnDati_Archivio.Text = "Archivio"
        Me.TabCalcolo.Text = "Calcolo"
        Me.TabCalcolo.Panel = Me.RibbonPanel3
        Me.RibbonPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel3.Controls.Add(Me.RibbonBarCalcolo_15459)
        Me.RibbonBarCalcolo_15459.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarCalcolo_15459.AutoSize = True
        Me.RibbonBarCalcolo_15459.Text = "15459"
        Me.RibbonBarCalcolo_15459.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_15459})
        Me.btnCalcolo_15459.Text = "15459"
        Me.RibbonPanel3.Controls.Add(Me.RibbonBarCalcolo_Calcolo)
        Me.RibbonBarCalcolo_Calcolo.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarCalcolo_Calcolo.AutoSize = True
        Me.RibbonBarCalcolo_Calcolo.Text = "Calcolo"
        Me.RibbonBarCalcolo_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Calcola, Me.btnCalcolo_Relazione})
        Me.btnCalcolo_Calcola.Text = "Calcola"
        Me.btnCalcolo_Relazione.Text = "Relazione"
        Me.TabPannello.Text = "Pannello"
        Me.TabPannello.Panel = Me.RibbonPanel4
        Me.RibbonPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel4.Controls.Add(Me.RibbonBarPannello_FabbisognoACS)
        Me.RibbonBarPannello_FabbisognoACS.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarPannello_FabbisognoACS.AutoSize = True
        Me.RibbonBarPannello_FabbisognoACS.Text = "Fabbisogno ACS"
        Me.RibbonBarPannello_FabbisognoACS.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPannello_Fabbisogni})
        Me.btnPannello_Fabbisogni.Text = "Fabbisogni"
        Me.RibbonPanel4.Controls.Add(Me.RibbonBarPannello_Archivio)
        Me.RibbonBarPannello_Archivio.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarPannello_Archivio.AutoSize = True
        Me.RibbonBarPannello_Archivio.Text = "Archivio"
        Me.RibbonBarPannello_Archivio.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPannello_ArchivioPannelli, Me.btnPannello_ArchivioPannelliNuovo})
        Me.btnPannello_ArchivioPannelli.Text = "Archivio pannelli"
        Me.btnPannello_ArchivioPannelliNuovo.Text = "Archivio pannelli nuovo"
        Me.TabCartaSolare.Text = "Carta solare"
        Me.TabCartaSolare.Panel = Me.RibbonPanel5
        Me.RibbonPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Stampa)
        Me.RibbonBarCartaSolare_Stampa.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarCartaSolare_Stampa.AutoSize = True
        Me.RibbonBarCartaSolare_Stampa.Text = "Stampa"
        Me.RibbonBarCartaSolare_Stampa.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Stampa})
        Me.btnCartaSolare_Stampa.Text = "Stampa"
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Sfondo)
        Me.RibbonBarCartaSolare_Sfondo.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarCartaSolare_Sfondo.AutoSize = True
        Me.RibbonBarCartaSolare_Sfondo.Text = "Sfondo"
        Me.RibbonBarCartaSolare_Sfondo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Ruota, Me.btnCartaSolare_SpostaSfondo, Me.btnCartaSolare_EliminaSfondo, Me.btnCartaSolare_SfondoGrigio})
        Me.btnCartaSolare_Ruota.Text = "Ruota"
        Me.btnCartaSolare_SpostaSfondo.Text = "Sposta sfondo"
        Me.btnCartaSolare_EliminaSfondo.Text = "Elimina sfondo"
        Me.btnCartaSolare_SfondoGrigio.Text = "Sfondo grigio"
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Opzioni)
        Me.RibbonBarCartaSolare_Opzioni.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarCartaSolare_Opzioni.AutoSize = True
        Me.RibbonBarCartaSolare_Opzioni.Text = "Opzioni"
        Me.RibbonBarCartaSolare_Opzioni.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Rettangolare, Me.btnCartaSolare_Circolare, Me.btnCartaSolare_3D})
        Me.btnCartaSolare_Rettangolare.Text = "Rettangolare"
        Me.btnCartaSolare_Circolare.Text = "Circolare"
        Me.btnCartaSolare_3D.Text = "3D"
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Ostacoli)
        Me.RibbonBarCartaSolare_Ostacoli.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarCartaSolare_Ostacoli.AutoSize = True
        Me.RibbonBarCartaSolare_Ostacoli.Text = "Ostacoli"
        Me.RibbonBarCartaSolare_Ostacoli.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_OstacoloRettangolare, Me.btnCartaSolare_OstacoloPoligonale, Me.btnCartaSolare_Modifica, Me.btnCartaSolare_Elimina})
        Me.btnCartaSolare_OstacoloRettangolare.Text = "Ostacolo rettangolare"
        Me.btnCartaSolare_OstacoloPoligonale.Text = "Ostacolo poligonale"
        Me.btnCartaSolare_Modifica.Text = "Modifica"
        Me.btnCartaSolare_Elimina.Text = "Elimina"
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Strumenti)
        Me.RibbonBarCartaSolare_Strumenti.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBarCartaSolare_Strumenti.AutoSize = True
        Me.RibbonBarCartaSolare_Strumenti.Text = "Strumenti"
        Me.RibbonBarCartaSolare_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Seleziona, Me.btnCartaSolare_Pan, Me.btnCartaSolare_ZoomTutto, Me.btnCartaSolare_ZoomFinestra, Me.btnCartaSolare_Undo, Me.btnCartaSolare_ReDo})
        Me.btnCartaSolare_Seleziona.Text = "Seleziona"
        Me.btnCartaSolare_Pan.Text = "Pan"
        Me.btnCartaSolare_ZoomTutto.Text = "Zoom tutto"
        Me.btnCartaSolare_ZoomFinestra.Text = "Zoom finestra"
        Me.btnCartaSolare_Undo.Text = "Undo"
        Me.btnCartaSolare_ReDo.Text = "Re do"
        Me.TabFabbisogni.Text = "Fabbisogni"
        Me.TabFabbisogni.Panel = Me.RibbonPanel6
        Me.RibbonPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTop_Nuovo.Text = "Nuovo"
        Me.btnTop_Apri.Text = "Apri"
        Me.btnTop_Salva.Text = "Salva"
        Me.btnTop_calcola.Text = "Calcola"
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTop_Nuovo, Me.btnTop_Apri, Me.btnTop_Salva, Me.btnTop_calcola})
        Me.PanelPannello.Controls.Add(Me.Label2)
        Me.Label2.Text = "Collettore"
        Me.Label2.SetBounds(8, 11, 240, 20)
        Me.PanelPannello.Controls.Add(Me.cmbCollettore)
        Me.cmbCollettore.SetBounds(254, 8, 360, 24)
        Me.PanelPannello.Controls.Add(Me.Label4)
        Me.Label4.Text = "Numero di file"
        Me.Label4.SetBounds(8, 41, 240, 20)
        Me.PanelPannello.Controls.Add(Me.cmbNumFile)
        Me.cmbNumFile.SetBounds(254, 38, 120, 24)
        Me.PanelPannello.Controls.Add(Me.Label5)
        Me.Label5.Text = "Riflettanza del suolo"
        Me.Label5.SetBounds(8, 71, 240, 20)
        Me.PanelPannello.Controls.Add(Me.txtRiflettanza)
        Me.txtRiflettanza.SetBounds(254, 68, 100, 24)
        Me.PanelPannello.Controls.Add(Me.butSelezionaRiflettanza)
        Me.butSelezionaRiflettanza.Text = "Seleziona"
        Me.butSelezionaRiflettanza.SetBounds(360, 68, 100, 24)
        Me.PanelPannello.Controls.Add(Me.Label6)
        Me.Label6.Text = "Rendimento del circuito (eta loop)"
        Me.Label6.SetBounds(8, 101, 240, 20)
        Me.PanelPannello.Controls.Add(Me.txtEtaLoop)
        Me.txtEtaLoop.SetBounds(254, 98, 100, 24)
        Me.PanelPannello.Controls.Add(Me.butCalcolaEtaLoop)
        Me.butCalcolaEtaLoop.Text = "Calcola"
        Me.butCalcolaEtaLoop.SetBounds(360, 98, 100, 24)
        Me.PanelPannello.Controls.Add(Me.Label7)
        Me.Label7.Text = "Trasmittanza del circuito (U loop)"
        Me.Label7.SetBounds(8, 131, 240, 20)
        Me.PanelPannello.Controls.Add(Me.txtULoop)
        Me.txtULoop.SetBounds(254, 128, 100, 24)
        Me.PanelPannello.Controls.Add(Me.butCalcolaULoop)
        Me.butCalcolaULoop.Text = "Calcola"
        Me.butCalcolaULoop.SetBounds(360, 128, 100, 24)
        Me.PanelPannello.Controls.Add(Me.Label8)
        Me.Label8.Text = "Ust"
        Me.Label8.SetBounds(8, 161, 240, 20)
        Me.PanelPannello.Controls.Add(Me.txtUst)
        Me.txtUst.SetBounds(254, 158, 100, 24)
        Me.PanelPannello.Controls.Add(Me.chkCalcolaAreaMinimaNecessaria)
        Me.chkCalcolaAreaMinimaNecessaria.Text = "Calcola l'area minima necessaria"
        Me.chkCalcolaAreaMinimaNecessaria.SetBounds(8, 188, 360, 24)
        Me.PanelPannello.Controls.Add(Me.gridPannelli)
        Me.gridPannelli.SetBounds(8, 218, 760, 260)
        Me.PanelFabbisogni.Controls.Add(Me.Label9)
        Me.Label9.Text = "Servizio"
        Me.Label9.SetBounds(8, 11, 200, 20)
        Me.PanelFabbisogni.Controls.Add(Me.cmbACS_Riscaldamento)
        Me.cmbACS_Riscaldamento.SetBounds(214, 8, 300, 24)
        Me.PanelFabbisogni.Controls.Add(Me.Label10)
        Me.Label10.Text = "Tipo di sistema"
        Me.Label10.SetBounds(8, 41, 200, 20)
        Me.PanelFabbisogni.Controls.Add(Me.cmbTipoDiSistema)
        Me.cmbTipoDiSistema.SetBounds(214, 38, 300, 24)
        Me.PanelFabbisogni.Controls.Add(Me.Label11)
        Me.Label11.Text = "Configurazione impianto"
        Me.Label11.SetBounds(8, 71, 200, 20)
        Me.PanelFabbisogni.Controls.Add(Me.cmbConfigurazioneImpianto)
        Me.cmbConfigurazioneImpianto.SetBounds(214, 68, 300, 24)
        Me.PanelFabbisogni.Controls.Add(Me.TabControl1)
        Me.TabControl1.SetBounds(8, 98, 900, 560)
        Me.TabControl1.Controls.Add(Me.TabPageACS)
        Me.TabControl1.Controls.Add(Me.TabPageRISC)
        Me.TabControl1.Controls.Add(Me.TabPageAccumulo)
        Me.TabPageACS.Text = "Acqua calda sanitaria"
        Me.TabPageRISC.Text = "Riscaldamento"
        Me.TabPageAccumulo.Text = "Accumulo"
        Me.TabPageACS.AutoScroll = True
        Me.TabPageRISC.AutoScroll = True
        Me.TabPageAccumulo.AutoScroll = True
        Me.TabPageACS.Controls.Add(Me.Label12)
        Me.Label12.Text = "Fabbisogno di acqua calda"
        Me.Label12.SetBounds(8, 11, 200, 20)
        Me.TabPageACS.Controls.Add(Me.cmbACS)
        Me.cmbACS.SetBounds(214, 8, 300, 24)
        Me.TabPageACS.Controls.Add(Me.CtrDatiAnnualiACS1)
        Me.CtrDatiAnnualiACS1.SetBounds(8, 38, 500, 310)
        Me.TabPageACS.Controls.Add(Me.Label13)
        Me.Label13.Text = "Frazione solare"
        Me.Label13.SetBounds(8, 359, 200, 20)
        Me.TabPageACS.Controls.Add(Me.cmbFrazACS)
        Me.cmbFrazACS.SetBounds(214, 356, 300, 24)
        Me.TabPageACS.Controls.Add(Me.Label15)
        Me.Label15.Text = "Frazione dell'anno"
        Me.Label15.SetBounds(8, 389, 200, 20)
        Me.TabPageACS.Controls.Add(Me.txtFrazioneFAnno_ACS)
        Me.txtFrazioneFAnno_ACS.SetBounds(214, 386, 80, 24)
        Me.TabPageACS.Controls.Add(Me.CtrDatiAnnualiFrazACS1)
        Me.CtrDatiAnnualiFrazACS1.SetBounds(8, 416, 500, 310)
        Me.TabPageRISC.Controls.Add(Me.Label34)
        Me.Label34.Text = "Frazione solare"
        Me.Label34.SetBounds(8, 329, 200, 20)
        Me.TabPageRISC.Controls.Add(Me.cmbRISC)
        Me.cmbRISC.SetBounds(214, 326, 300, 24)
        Me.TabPageRISC.Controls.Add(Me.CtrDatiAnnualiRISC1)
        Me.CtrDatiAnnualiRISC1.SetBounds(8, 8, 500, 310)
        Me.TabPageRISC.Controls.Add(Me.Label35)
        Me.Label35.Text = "Frazione dell'anno"
        Me.Label35.SetBounds(8, 359, 200, 20)
        Me.TabPageRISC.Controls.Add(Me.txtFrazioneFAnno_RISC)
        Me.txtFrazioneFAnno_RISC.SetBounds(214, 356, 80, 24)
        Me.TabPageRISC.Controls.Add(Me.CtrDatiAnnualiRiscFraz1)
        Me.CtrDatiAnnualiRiscFraz1.SetBounds(8, 386, 500, 310)
        Me.TabPageAccumulo.Controls.Add(Me.Label36)
        Me.Label36.Text = "Volume nominale"
        Me.Label36.SetBounds(8, 11, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtVnom)
        Me.txtVnom.SetBounds(234, 8, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.chkCalcoloAutomaticoAccumulo)
        Me.chkCalcoloAutomaticoAccumulo.Text = "Calcolo automatico dell'accumulo"
        Me.chkCalcoloAutomaticoAccumulo.SetBounds(8, 38, 360, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label37)
        Me.Label37.Text = "Volume di back-up"
        Me.Label37.SetBounds(8, 71, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtVbu)
        Me.txtVbu.SetBounds(234, 68, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label38)
        Me.Label38.Text = "Ubicazione dell'accumulo"
        Me.Label38.SetBounds(8, 101, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.cmbUbicazioneAccumulo)
        Me.cmbUbicazioneAccumulo.SetBounds(234, 98, 300, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label39)
        Me.Label39.Text = "Temperatura ambiente"
        Me.Label39.SetBounds(8, 131, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtTeta_a)
        Me.txtTeta_a.SetBounds(234, 128, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label40)
        Me.Label40.Text = "Spessore isolante"
        Me.Label40.SetBounds(8, 161, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtSs)
        Me.txtSs.SetBounds(234, 158, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label41)
        Me.Label41.Text = "Conduttività isolante"
        Me.Label41.SetBounds(8, 191, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtLambda_s)
        Me.txtLambda_s.SetBounds(234, 188, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label42)
        Me.Label42.Text = "Diametro"
        Me.Label42.SetBounds(8, 221, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtds)
        Me.txtds.SetBounds(234, 218, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label43)
        Me.Label43.Text = "Temperatura accumulo"
        Me.Label43.SetBounds(8, 251, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtTeta_s)
        Me.txtTeta_s.SetBounds(234, 248, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label44)
        Me.Label44.Text = "K boll"
        Me.Label44.SetBounds(8, 281, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtKboll)
        Me.txtKboll.SetBounds(234, 278, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.chkRicavaKboll)
        Me.chkRicavaKboll.Text = "Ricava K boll"
        Me.chkRicavaKboll.SetBounds(8, 308, 360, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label50)
        Me.Label50.Text = "Isolamento"
        Me.Label50.SetBounds(8, 341, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.cmbIsolamento)
        Me.cmbIsolamento.SetBounds(234, 338, 300, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label51)
        Me.Label51.Text = "Circolazione"
        Me.Label51.SetBounds(8, 371, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.cmbCircolazione)
        Me.cmbCircolazione.SetBounds(234, 368, 300, 24)
        Me.TabPageAccumulo.Controls.Add(Me.chkCircolatoreAmbieneRiscaldato)
        Me.chkCircolatoreAmbieneRiscaldato.Text = "Circolatore in ambiente riscaldato"
        Me.chkCircolatoreAmbieneRiscaldato.SetBounds(8, 398, 360, 24)
        Me.TabPageAccumulo.Controls.Add(Me.Label54)
        Me.Label54.Text = "Potenza ausiliari"
        Me.Label54.SetBounds(8, 431, 220, 20)
        Me.TabPageAccumulo.Controls.Add(Me.txtWaux_sol)
        Me.txtWaux_sol.SetBounds(234, 428, 100, 24)
        Me.TabPageAccumulo.Controls.Add(Me.butCalcolaWaux_sol)
        Me.butCalcolaWaux_sol.Text = "Calcola"
        Me.butCalcolaWaux_sol.SetBounds(340, 428, 100, 24)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati)
        Me.CtrRisultati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPannello.AutoScroll = True
        Me.PanelFabbisogni.AutoScroll = True
        Me.PanelCartaSolare2.Controls.Add(Me.FlowLayoutPanelCartaSolare)
        Me.FlowLayoutPanelCartaSolare.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanelCartaSolare.Height = 30
        Me.FlowLayoutPanelCartaSolare.Controls.Add(Me.RadioButtonSunChart_Cilindrica)
        Me.RadioButtonSunChart_Cilindrica.Text = "Cilindrica"
        Me.FlowLayoutPanelCartaSolare.Controls.Add(Me.RadioButtonSunChart_Circolare)
        Me.RadioButtonSunChart_Circolare.Text = "Circolare"
        Me.FlowLayoutPanelCartaSolare.Controls.Add(Me.RadioButtonSunChart_3D)
        Me.RadioButtonSunChart_3D.Text = "3D"
        Me.SuspendLayout()
        Me.RibbonControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RibbonPanel1, Me.RibbonPanel2, Me.RibbonPanel3, Me.RibbonPanel4, Me.RibbonPanel5, Me.RibbonPanel6})
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TabHome, Me.TABDatiGenerali, Me.TabPannello, Me.TabFabbisogni, Me.TabCalcolo, Me.TabCartaSolare})
        Me.RibbonControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonControl1.Height = 150
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.ProgressBar, Me.ToolStripSeparator7, Me.ToolStripStatusLabel1, Me.linkFAQ, Me.linkFolderProgetti, Me.linkFolderProgramma, Me.linkFolderTutorials})
        Me.ClientSize = New System.Drawing.Size(1488, 900)
        Me.RibbonPanel5.AutoScroll = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelDatiGenerali, Me.PanelRisultati, Me.PanelPannello, Me.PanelFabbisogni, Me.PanelCartaSolare2})
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmSolareTermico_11328_11300"
        Me.Text = "Solare termico"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
