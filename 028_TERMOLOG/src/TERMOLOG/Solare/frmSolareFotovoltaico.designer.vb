Namespace TERMOLOG.Solare
Partial Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSolareFotovoltaico))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim ChartToolBarSaveItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem()
        Dim ChartToolBarCopyItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem()
        Dim ChartToolBarPrintItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem()
        Dim ChartToolBarPrintPreviewItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem()
        Dim ChartToolBarSplitter1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter = New Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter()
        Dim ChartToolBarPaletteItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem()
        Dim ChartToolBarStyleItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem()
        Dim ChartToolBarTypeItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem()
        Dim ChartToolBarSeries3DItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem()
        Dim ChartToolBarShowLegendItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem()
        Me.PanelPannello = New System.Windows.Forms.Panel()
        Me.PanelAccumulo = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtEffAcc = New RensaTra.Controlli.LogicalTextBox()
        Me.btnBatteria_Modifica = New System.Windows.Forms.Button()
        Me.btnArchivioBatterie = New DevComponents.DotNetBar.ButtonX()
        Me.txtCap = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbBatteria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtNumAcc = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PanelSlorda = New System.Windows.Forms.Panel()
        Me.PictureBoxS = New System.Windows.Forms.PictureBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtSlordaPiantaTerreno = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelCalcoloAutomatico = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbGradoVentilazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelCalcoloNONAutomatico = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtNOCT = New RensaTra.Controlli.LogicalTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAltrePerdite = New RensaTra.Controlli.LogicalTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtEffInverter = New RensaTra.Controlli.LogicalTextBox()
        Me.txtVarEffTemp = New RensaTra.Controlli.LogicalTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnPannello_Modifica = New System.Windows.Forms.Button()
        Me.pctSchema = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.Button()
        Me.gridPannelli = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.cmbNumFile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbCollettore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmdRiflettanza = New System.Windows.Forms.Button()
        Me.txtRifle = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbEfficienza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbAreaPannello = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPotenzaAux = New RensaTra.Controlli.LogicalTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEffPannello = New RensaTra.Controlli.LogicalTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.PanelHeatMap = New System.Windows.Forms.Panel()
        Me.PanelSunChart = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnHeatMapAggiorna = New DevComponents.DotNetBar.ButtonX()
        Me.ChartControl2 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.PanelOKAnnulla_ChiamatoDaFuori = New System.Windows.Forms.Panel()
        Me.btnAnnullaDaFuori = New DevComponents.DotNetBar.ButtonX()
        Me.btnEsportaDaFuori = New DevComponents.DotNetBar.ButtonX()
        Me.btnOkDaFuori = New DevComponents.DotNetBar.ButtonX()
        Me.superTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
        Me.superTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.panelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.recentPlacesItemsPanel = New DevComponents.DotNetBar.ItemPanel()
        Me.labelX2 = New DevComponents.DotNetBar.LabelX()
        Me.panelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.recentDocsItemPane = New DevComponents.DotNetBar.ItemPanel()
        Me.ItemPanel3 = New DevComponents.DotNetBar.ItemPanel()
        Me.btnRecenti_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Cartella = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Aggiorna = New DevComponents.DotNetBar.ButtonItem()
        Me.btnRecenti_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.labelX1 = New DevComponents.DotNetBar.LabelX()
        Me.btnSuperTab_Recenti = New DevComponents.DotNetBar.SuperTabItem()
        Me.btnSuperTab_NuovoPannello = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.btnSuperTab_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Opzioni = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSuperTab_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelDatiGenerali = New System.Windows.Forms.Panel()
        Me.CtrDatiProgetto1 = New TERMOLOG.Solare.ctrDatiProgettoFotovoltaico()
        Me.D2DF = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.CtrRisultati = New TERMOLOG.Solare.ctrPannelloFotovoltaico_Risultati()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.PanelPannelloFabbisogni = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.linkFAQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderTutorials = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgramma = New System.Windows.Forms.ToolStripStatusLabel()
        Me.linkFolderProgetti = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarDati_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarDati_CartaSolare = New DevComponents.DotNetBar.RibbonBar()
        Me.btnDati_Wizard = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDati_Comune = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDati_Anagrafica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDati_Condominio = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel5 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarCartaSolare_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCartaSolare_Stampa = New DevComponents.DotNetBar.RibbonBar()
        Me.btncartaSolare_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarCartaSolare_Sfondo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCartaSolare_Ruota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_SpostaSfondo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_EliminaSfondo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_SfondoGrigio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_IntensitàGrigio = New DevComponents.DotNetBar.SliderItem()
        Me.RibbonBarCartaSolare_Ostacoli = New DevComponents.DotNetBar.RibbonBar()
        Me.btncartaSolare_OstacoloPoligonale = New DevComponents.DotNetBar.ButtonItem()
        Me.btncartaSolare_OstacoloRettangolare = New DevComponents.DotNetBar.ButtonItem()
        Me.btncartaSolare_OstacoloEdificio = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarCartaSolare_Opzioni = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCartaSolare_Rettangolare = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Circolare = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_3D = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Raggio = New DevComponents.DotNetBar.SliderItem()
        Me.RibbonBarCartaSolare_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCartaSolare_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer13 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnCartaSolare_Seleziona = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer14 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnCartaSolare_Proprieta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnCartaSolare_Undo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Redo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_ZoomTutto = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer12 = New DevComponents.DotNetBar.ItemContainer()
        Me.btnCartaSolare_ZoomFinestra = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Pan = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCartaSolare_Orto = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel6 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarCaricoElettrico_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCaricoElettrico_Calcolo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnFAbbisogniElettrici_Wizard = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFAbbisogniElettrici_New = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFAbbisogniElettrici_NuovoDiretto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFAbbisogniElettrici_Apparecchio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFAbbisogniElettrici_Elimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFAbbisogniElettrici_Duplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFAbbisogniElettrici_Converti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFAbbisogniElettrici_Bollette = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarPannello_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarPannello_Archivio = New DevComponents.DotNetBar.RibbonBar()
        Me.btnPannello_ArchivioPannelli = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPannello_ArchivioPannelliNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPannello_ArchivioBatterie = New DevComponents.DotNetBar.ButtonItem()
        Me.btnPannello_ArchivioBatterieNuova = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarCalcolo_Last = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCalcolo_Calcolo = New DevComponents.DotNetBar.RibbonBar()
        Me.btnCalcolo_CircularProgressItemCalcolo = New DevComponents.DotNetBar.CircularProgressItem()
        Me.btnCalcolo_Calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolo_Relazione = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel7 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarBonus_Last2 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarBonus_CER = New DevComponents.DotNetBar.RibbonBar()
        Me.btnBonus_StudioFattibilità = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarBonus_15459 = New DevComponents.DotNetBar.RibbonBar()
        Me.btnBonus_15459 = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBonus_Stampa15459 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarBonus_Strumenti = New DevComponents.DotNetBar.RibbonBar()
        Me.btnBonus_Parametri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnBonus_Stampa = New DevComponents.DotNetBar.ButtonItem()
        Me.ApplicationButton1 = New DevComponents.DotNetBar.ApplicationButton()
        Me.TABDatiGenerali = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabCartaSolare = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabCarico = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabPannello = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabCalcolo = New DevComponents.DotNetBar.RibbonTabItem()
        Me.TabBonus = New DevComponents.DotNetBar.RibbonTabItem()
        Me.btnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Schermata = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_FAQ = New DevComponents.DotNetBar.ButtonItem()
        Me.txtSearchForHelp = New DevComponents.DotNetBar.TextBoxItem()
        Me.btnHelp_YouTube = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Forum = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_DatiStudio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Abbonamento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Cloud = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Proxy = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Manuale = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Esempi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_PrintScreen = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ZIPArchivio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_ReportABug = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Java = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_HaspLog = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_Autoupdate = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_News = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_AssistenzaRemota = New DevComponents.DotNetBar.ButtonItem()
        Me.btnHelp_UpLoad = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTop_calcola = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelCartaSolare2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanelCartaSolare = New System.Windows.Forms.FlowLayoutPanel()
        Me.RadioButtonSunChart_Cilindrica = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSunChart_Circolare = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSunChart_3D = New System.Windows.Forms.RadioButton()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem15 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem19 = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem20 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem21 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem22 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem23 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem24 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem25 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem26 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryContainer1 = New DevComponents.DotNetBar.GalleryContainer()
        Me.labelItem8 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem27 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer11 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem28 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem29 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem30 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem31 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem32 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem33 = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryContainer3 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelCaricoElettrico = New System.Windows.Forms.Panel()
        Me.CtrFabbisognoElettrico1 = New TERMOLOG.Solare.ctrFabbisognoElettrico()
        Me.PanelBonusFiscali = New System.Windows.Forms.Panel()
        Me.PanelAttendere = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ItemPanelHelp = New DevComponents.DotNetBar.ItemPanel()
        Me.btnBonus_DettagliAutoconsumo = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelPannello.SuspendLayout()
        Me.PanelAccumulo.SuspendLayout()
        CType(Me.txtNumAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSlorda.SuspendLayout()
        CType(Me.PictureBoxS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCalcoloAutomatico.SuspendLayout()
        Me.PanelCalcoloNONAutomatico.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.pctSchema, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPannelli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.PanelHeatMap.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelOKAnnulla_ChiamatoDaFuori.SuspendLayout()
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.superTabControl1.SuspendLayout()
        Me.superTabControlPanel1.SuspendLayout()
        Me.panelEx2.SuspendLayout()
        Me.panelEx1.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        Me.PanelPannelloFabbisogni.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        Me.RibbonPanel5.SuspendLayout()
        Me.RibbonPanel6.SuspendLayout()
        Me.RibbonPanel4.SuspendLayout()
        Me.RibbonPanel3.SuspendLayout()
        Me.RibbonPanel7.SuspendLayout()
        Me.PanelCartaSolare2.SuspendLayout()
        Me.FlowLayoutPanelCartaSolare.SuspendLayout()
        Me.PanelCaricoElettrico.SuspendLayout()
        Me.PanelAttendere.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelPannello
        '
        resources.ApplyResources(Me.PanelPannello, "PanelPannello")
        Me.PanelPannello.BackColor = System.Drawing.Color.White
        Me.PanelPannello.Controls.Add(Me.PanelAccumulo)
        Me.PanelPannello.Controls.Add(Me.PanelSlorda)
        Me.PanelPannello.Controls.Add(Me.PanelCalcoloAutomatico)
        Me.PanelPannello.Controls.Add(Me.PanelCalcoloNONAutomatico)
        Me.PanelPannello.Controls.Add(Me.Panel9)
        Me.PanelPannello.Name = "PanelPannello"
        '
        'PanelAccumulo
        '
        resources.ApplyResources(Me.PanelAccumulo, "PanelAccumulo")
        Me.PanelAccumulo.BackColor = System.Drawing.Color.White
        Me.PanelAccumulo.Controls.Add(Me.Label34)
        Me.PanelAccumulo.Controls.Add(Me.Label33)
        Me.PanelAccumulo.Controls.Add(Me.txtEffAcc)
        Me.PanelAccumulo.Controls.Add(Me.btnBatteria_Modifica)
        Me.PanelAccumulo.Controls.Add(Me.btnArchivioBatterie)
        Me.PanelAccumulo.Controls.Add(Me.txtCap)
        Me.PanelAccumulo.Controls.Add(Me.Label17)
        Me.PanelAccumulo.Controls.Add(Me.cmbBatteria)
        Me.PanelAccumulo.Controls.Add(Me.Label13)
        Me.PanelAccumulo.Controls.Add(Me.Label19)
        Me.PanelAccumulo.Controls.Add(Me.Label20)
        Me.PanelAccumulo.Controls.Add(Me.txtNumAcc)
        Me.PanelAccumulo.Controls.Add(Me.Label21)
        Me.PanelAccumulo.Name = "PanelAccumulo"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'txtEffAcc
        '
        Me.txtEffAcc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEffAcc, "txtEffAcc")
        Me.txtEffAcc.Name = "txtEffAcc"
        Me.txtEffAcc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtEffAcc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtEffAcc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEffAcc.ValoreMaxValidazione = 0R
        Me.txtEffAcc.ValoreMinValidazione = 0R
        '
        'btnBatteria_Modifica
        '
        Me.btnBatteria_Modifica.BackgroundImage = My.Resources.Resources.punti
        resources.ApplyResources(Me.btnBatteria_Modifica, "btnBatteria_Modifica")
        Me.btnBatteria_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBatteria_Modifica.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnBatteria_Modifica.FlatAppearance.BorderSize = 0
        Me.btnBatteria_Modifica.Name = "btnBatteria_Modifica"
        Me.btnBatteria_Modifica.UseVisualStyleBackColor = True
        '
        'btnArchivioBatterie
        '
        Me.btnArchivioBatterie.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivioBatterie.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnArchivioBatterie, "btnArchivioBatterie")
        Me.btnArchivioBatterie.Name = "btnArchivioBatterie"
        Me.btnArchivioBatterie.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'txtCap
        '
        Me.txtCap.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCap.Border.Class = "TextBoxBorder"
        Me.txtCap.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCap.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCap, "txtCap")
        Me.txtCap.ForeColor = System.Drawing.Color.Black
        Me.txtCap.Name = "txtCap"
        Me.txtCap.PreventEnterBeep = True
        Me.txtCap.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCap.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'cmbBatteria
        '
        Me.cmbBatteria.AutoItemHeight = False
        Me.cmbBatteria.DisplayMember = "Text"
        Me.cmbBatteria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBatteria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbBatteria, "cmbBatteria")
        Me.cmbBatteria.ForeColor = System.Drawing.Color.Black
        Me.cmbBatteria.FormattingEnabled = True
        Me.cmbBatteria.Name = "cmbBatteria"
        Me.cmbBatteria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtNumAcc
        '
        resources.ApplyResources(Me.txtNumAcc, "txtNumAcc")
        Me.txtNumAcc.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumAcc.Name = "txtNumAcc"
        Me.txtNumAcc.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'PanelSlorda
        '
        resources.ApplyResources(Me.PanelSlorda, "PanelSlorda")
        Me.PanelSlorda.BackColor = System.Drawing.Color.White
        Me.PanelSlorda.Controls.Add(Me.PictureBoxS)
        Me.PanelSlorda.Controls.Add(Me.Label26)
        Me.PanelSlorda.Controls.Add(Me.Label16)
        Me.PanelSlorda.Controls.Add(Me.Label27)
        Me.PanelSlorda.Controls.Add(Me.txtSlordaPiantaTerreno)
        Me.PanelSlorda.Name = "PanelSlorda"
        '
        'PictureBoxS
        '
        Me.PictureBoxS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxS.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxS, "PictureBoxS")
        Me.PictureBoxS.Name = "PictureBoxS"
        Me.PictureBoxS.TabStop = False
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txtSlordaPiantaTerreno
        '
        Me.txtSlordaPiantaTerreno.AcceptsReturn = True
        Me.txtSlordaPiantaTerreno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtSlordaPiantaTerreno, "txtSlordaPiantaTerreno")
        Me.txtSlordaPiantaTerreno.Name = "txtSlordaPiantaTerreno"
        Me.txtSlordaPiantaTerreno.NumeroDecimali = 1
        Me.txtSlordaPiantaTerreno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtSlordaPiantaTerreno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtSlordaPiantaTerreno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtSlordaPiantaTerreno.ValoreMaxValidazione = 0R
        Me.txtSlordaPiantaTerreno.ValoreMinValidazione = 0R
        '
        'PanelCalcoloAutomatico
        '
        resources.ApplyResources(Me.PanelCalcoloAutomatico, "PanelCalcoloAutomatico")
        Me.PanelCalcoloAutomatico.BackColor = System.Drawing.Color.White
        Me.PanelCalcoloAutomatico.Controls.Add(Me.Label9)
        Me.PanelCalcoloAutomatico.Controls.Add(Me.cmbGradoVentilazione)
        Me.PanelCalcoloAutomatico.Name = "PanelCalcoloAutomatico"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbGradoVentilazione
        '
        Me.cmbGradoVentilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGradoVentilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbGradoVentilazione, "cmbGradoVentilazione")
        Me.cmbGradoVentilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbGradoVentilazione.FormattingEnabled = True
        Me.cmbGradoVentilazione.Items.AddRange(New Object() {resources.GetString("cmbGradoVentilazione.Items"), resources.GetString("cmbGradoVentilazione.Items1"), resources.GetString("cmbGradoVentilazione.Items2")})
        Me.cmbGradoVentilazione.Name = "cmbGradoVentilazione"
        Me.cmbGradoVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'PanelCalcoloNONAutomatico
        '
        resources.ApplyResources(Me.PanelCalcoloNONAutomatico, "PanelCalcoloNONAutomatico")
        Me.PanelCalcoloNONAutomatico.BackColor = System.Drawing.Color.White
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label23)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.txtNOCT)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label15)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label24)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label6)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.txtAltrePerdite)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label28)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label11)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label31)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label30)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.txtEffInverter)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.txtVarEffTemp)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label25)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label14)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label1)
        Me.PanelCalcoloNONAutomatico.Controls.Add(Me.Label12)
        Me.PanelCalcoloNONAutomatico.Name = "PanelCalcoloNONAutomatico"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'txtNOCT
        '
        Me.txtNOCT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtNOCT, "txtNOCT")
        Me.txtNOCT.Name = "txtNOCT"
        Me.txtNOCT.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtNOCT.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtNOCT.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtNOCT.ValoreMaxValidazione = 0R
        Me.txtNOCT.ValoreMinValidazione = 0R
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtAltrePerdite
        '
        Me.txtAltrePerdite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAltrePerdite, "txtAltrePerdite")
        Me.txtAltrePerdite.Name = "txtAltrePerdite"
        Me.txtAltrePerdite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtAltrePerdite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtAltrePerdite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAltrePerdite.ValoreMaxValidazione = 0R
        Me.txtAltrePerdite.ValoreMinValidazione = 0R
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtEffInverter
        '
        Me.txtEffInverter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEffInverter, "txtEffInverter")
        Me.txtEffInverter.Name = "txtEffInverter"
        Me.txtEffInverter.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtEffInverter.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtEffInverter.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEffInverter.ValoreMaxValidazione = 0R
        Me.txtEffInverter.ValoreMinValidazione = 0R
        '
        'txtVarEffTemp
        '
        Me.txtVarEffTemp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtVarEffTemp, "txtVarEffTemp")
        Me.txtVarEffTemp.Name = "txtVarEffTemp"
        Me.txtVarEffTemp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtVarEffTemp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtVarEffTemp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVarEffTemp.ValoreMaxValidazione = 0R
        Me.txtVarEffTemp.ValoreMinValidazione = 0R
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Controls.Add(Me.Panel1)
        Me.Panel9.Controls.Add(Me.PanelHeatMap)
        Me.Panel9.Name = "Panel9"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.btnPannello_Modifica)
        Me.Panel2.Controls.Add(Me.pctSchema)
        Me.Panel2.Controls.Add(Me.LinkLabel1)
        Me.Panel2.Controls.Add(Me.gridPannelli)
        Me.Panel2.Controls.Add(Me.cmbNumFile)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.cmbCollettore)
        Me.Panel2.Controls.Add(Me.cmdRiflettanza)
        Me.Panel2.Controls.Add(Me.txtRifle)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Name = "Panel2"
        '
        'btnPannello_Modifica
        '
        Me.btnPannello_Modifica.BackgroundImage = My.Resources.Resources.punti
        resources.ApplyResources(Me.btnPannello_Modifica, "btnPannello_Modifica")
        Me.btnPannello_Modifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPannello_Modifica.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPannello_Modifica.FlatAppearance.BorderSize = 0
        Me.btnPannello_Modifica.Name = "btnPannello_Modifica"
        Me.btnPannello_Modifica.UseVisualStyleBackColor = True
        '
        'pctSchema
        '
        Me.pctSchema.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctSchema, "pctSchema")
        Me.pctSchema.Name = "pctSchema"
        Me.pctSchema.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctSchema, resources.GetString("pctSchema.ToolTip"))
        '
        'LinkLabel1
        '
        Me.LinkLabel1.BackgroundImage = My.Resources.Resources.misura
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.LinkLabel1.FlatAppearance.BorderSize = 0
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.UseVisualStyleBackColor = True
        '
        'gridPannelli
        '
        Me.gridPannelli.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Bold = False
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = False
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
        GridBaseStyle3.StyleInfo.Font.Bold = False
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Bold = False
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)))
        Me.gridPannelli.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridPannelli.ColCount = 2
        Me.gridPannelli.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 26), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 119), New Syncfusion.Windows.Forms.Grid.GridColWidth(2, 121)})
        Me.gridPannelli.ControllerOptions = CType(80, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridPannelli.DefaultRowHeight = 20
        Me.gridPannelli.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Next
        resources.ApplyResources(Me.gridPannelli, "gridPannelli")
        Me.gridPannelli.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 10.0!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridPannelli.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridPannelli.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridPannelli.Name = "gridPannelli"
        Me.gridPannelli.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridPannelli.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridPannelli.Properties.RowHeaders = False
        Me.gridPannelli.RowCount = 1
        Me.gridPannelli.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridPannelli.ScrollFrozen = False
        Me.gridPannelli.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.ExcludeHidden
        Me.gridPannelli.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridPannelli.ShowRowHeaders = False
        Me.gridPannelli.SmartSizeBox = False
        Me.gridPannelli.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.ThumbTrack
        '
        'cmbNumFile
        '
        Me.cmbNumFile.DisplayMember = "Text"
        Me.cmbNumFile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNumFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbNumFile, "cmbNumFile")
        Me.cmbNumFile.ForeColor = System.Drawing.Color.Black
        Me.cmbNumFile.FormattingEnabled = True
        Me.cmbNumFile.Name = "cmbNumFile"
        Me.cmbNumFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbCollettore
        '
        Me.cmbCollettore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCollettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCollettore, "cmbCollettore")
        Me.cmbCollettore.ForeColor = System.Drawing.Color.Black
        Me.cmbCollettore.FormattingEnabled = True
        Me.cmbCollettore.Items.AddRange(New Object() {resources.GetString("cmbCollettore.Items"), resources.GetString("cmbCollettore.Items1")})
        Me.cmbCollettore.Name = "cmbCollettore"
        Me.cmbCollettore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'cmdRiflettanza
        '
        Me.cmdRiflettanza.BackgroundImage = My.Resources.Resources.punti
        resources.ApplyResources(Me.cmdRiflettanza, "cmdRiflettanza")
        Me.cmdRiflettanza.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdRiflettanza.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRiflettanza.FlatAppearance.BorderSize = 0
        Me.cmdRiflettanza.Name = "cmdRiflettanza"
        Me.cmdRiflettanza.UseVisualStyleBackColor = True
        '
        'txtRifle
        '
        Me.txtRifle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRifle, "txtRifle")
        Me.txtRifle.Name = "txtRifle"
        Me.txtRifle.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtRifle.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtRifle.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRifle.ValoreMaxValidazione = 0R
        Me.txtRifle.ValoreMinValidazione = 0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.cmbEfficienza)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.cmbAreaPannello)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.txtPotenzaAux)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.txtEffPannello)
        Me.Panel3.Controls.Add(Me.Label29)
        Me.Panel3.Name = "Panel3"
        '
        'cmbEfficienza
        '
        Me.cmbEfficienza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEfficienza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbEfficienza, "cmbEfficienza")
        Me.cmbEfficienza.ForeColor = System.Drawing.Color.Black
        Me.cmbEfficienza.FormattingEnabled = True
        Me.cmbEfficienza.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem8})
        Me.cmbEfficienza.Name = "cmbEfficienza"
        Me.cmbEfficienza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbAreaPannello
        '
        Me.cmbAreaPannello.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAreaPannello.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAreaPannello, "cmbAreaPannello")
        Me.cmbAreaPannello.ForeColor = System.Drawing.Color.Black
        Me.cmbAreaPannello.FormattingEnabled = True
        Me.cmbAreaPannello.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6})
        Me.cmbAreaPannello.Name = "cmbAreaPannello"
        Me.cmbAreaPannello.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtPotenzaAux
        '
        Me.txtPotenzaAux.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPotenzaAux, "txtPotenzaAux")
        Me.txtPotenzaAux.Name = "txtPotenzaAux"
        Me.txtPotenzaAux.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtPotenzaAux.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtPotenzaAux.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPotenzaAux.ValoreMaxValidazione = 0R
        Me.txtPotenzaAux.ValoreMinValidazione = 0R
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtEffPannello
        '
        Me.txtEffPannello.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtEffPannello, "txtEffPannello")
        Me.txtEffPannello.Name = "txtEffPannello"
        Me.txtEffPannello.StileNumerico = RensaTra.Controlli.StileTestoNumerico.SystemDefault
        Me.txtEffPannello.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtEffPannello.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEffPannello.ValoreMaxValidazione = 0R
        Me.txtEffPannello.ValoreMinValidazione = 0R
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'PanelHeatMap
        '
        Me.PanelHeatMap.Controls.Add(Me.PanelSunChart)
        Me.PanelHeatMap.Controls.Add(Me.Panel6)
        resources.ApplyResources(Me.PanelHeatMap, "PanelHeatMap")
        Me.PanelHeatMap.Name = "PanelHeatMap"
        '
        'PanelSunChart
        '
        resources.ApplyResources(Me.PanelSunChart, "PanelSunChart")
        Me.PanelSunChart.Name = "PanelSunChart"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Controls.Add(Me.btnHeatMapAggiorna)
        Me.Panel6.Name = "Panel6"
        '
        'btnHeatMapAggiorna
        '
        Me.btnHeatMapAggiorna.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHeatMapAggiorna.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnHeatMapAggiorna.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnHeatMapAggiorna, "btnHeatMapAggiorna")
        Me.btnHeatMapAggiorna.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.btnHeatMapAggiorna.Name = "btnHeatMapAggiorna"
        Me.btnHeatMapAggiorna.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.btnHeatMapAggiorna.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'ChartControl2
        '
        Me.ChartControl2.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        Me.ChartControl2.ChartArea.BorderColor = System.Drawing.Color.Silver
        Me.ChartControl2.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl2.ChartArea.CursorReDraw = False
        Me.ChartControl2.ChartArea.XAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.SideBySide
        Me.ChartControl2.ChartArea.YAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.SideBySide
        Me.ChartControl2.ChartAreaMargins = New Syncfusion.Windows.Forms.Chart.ChartMargins(5, 5, 5, 5)
        Me.ChartControl2.ChartInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.White, System.Drawing.Color.White)
        resources.ApplyResources(Me.ChartControl2, "ChartControl2")
        Me.ChartControl2.IsWindowLess = False
        Me.ChartControl2.Legend.Font = CType(resources.GetObject("ChartControl2.Legend.Font"), System.Drawing.Font)
        Me.ChartControl2.Legend.ForeColor = System.Drawing.Color.Black
        Me.ChartControl2.Legend.Location = CType(resources.GetObject("ChartControl2.Legend.Location"), System.Drawing.Point)
        Me.ChartControl2.Legend.Position = Syncfusion.Windows.Forms.Chart.ChartDock.Right
        Me.ChartControl2.Legend.RepresentationType = Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType.Symbol
        Me.ChartControl2.Legend.Visible = CType(resources.GetObject("ChartControl2.Legend.Visible"), Boolean)
        Me.ChartControl2.Localize = Nothing
        Me.ChartControl2.Name = "ChartControl2"
        Me.ChartControl2.PrimaryXAxis.DesiredIntervals = 30
        Me.ChartControl2.PrimaryXAxis.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl2.PrimaryXAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.ChartControl2.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl2.PrimaryXAxis.LineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl2.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl2.PrimaryXAxis.Margin = True
        Me.ChartControl2.PrimaryXAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(0.0R, 10.0R, 1.0R)
        Me.ChartControl2.PrimaryXAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.[Set]
        Me.ChartControl2.PrimaryYAxis.DesiredIntervals = 10
        Me.ChartControl2.PrimaryYAxis.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl2.PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.ChartControl2.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl2.PrimaryYAxis.LineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl2.PrimaryYAxis.LineType.ForeColor = System.Drawing.Color.Gray
        Me.ChartControl2.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl2.PrimaryYAxis.Margin = True
        Me.ChartControl2.PrimaryYAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(0.0R, 500.0R, 100.0R)
        Me.ChartControl2.PrimaryYAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.[Set]
        Me.ChartControl2.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.ChartControl2.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Me.ChartControl2.Title.Font = CType(resources.GetObject("ChartControl2.Title.Font"), System.Drawing.Font)
        Me.ChartControl2.Title.Name = "Default"
        Me.ChartControl2.Titles.Add(Me.ChartControl2.Title)
        Me.ChartControl2.ToolBar.ButtonSize = New System.Drawing.Size(55, 55)
        Me.ChartControl2.ToolBar.EnableDefaultItems = False
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarSaveItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarCopyItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarPrintItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarPrintPreviewItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarSplitter1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarPaletteItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarStyleItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarTypeItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarSeries3DItem1)
        Me.ChartControl2.ToolBar.Items.Add(ChartToolBarShowLegendItem1)
        Me.ChartControl2.VisualTheme = ""
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'PanelOKAnnulla_ChiamatoDaFuori
        '
        Me.PanelOKAnnulla_ChiamatoDaFuori.Controls.Add(Me.btnAnnullaDaFuori)
        Me.PanelOKAnnulla_ChiamatoDaFuori.Controls.Add(Me.btnEsportaDaFuori)
        Me.PanelOKAnnulla_ChiamatoDaFuori.Controls.Add(Me.btnOkDaFuori)
        resources.ApplyResources(Me.PanelOKAnnulla_ChiamatoDaFuori, "PanelOKAnnulla_ChiamatoDaFuori")
        Me.PanelOKAnnulla_ChiamatoDaFuori.Name = "PanelOKAnnulla_ChiamatoDaFuori"
        '
        'btnAnnullaDaFuori
        '
        Me.btnAnnullaDaFuori.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAnnullaDaFuori, "btnAnnullaDaFuori")
        Me.btnAnnullaDaFuori.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnAnnullaDaFuori.Name = "btnAnnullaDaFuori"
        Me.btnAnnullaDaFuori.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'btnEsportaDaFuori
        '
        Me.btnEsportaDaFuori.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEsportaDaFuori, "btnEsportaDaFuori")
        Me.btnEsportaDaFuori.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnEsportaDaFuori.Name = "btnEsportaDaFuori"
        Me.btnEsportaDaFuori.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'btnOkDaFuori
        '
        Me.btnOkDaFuori.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnOkDaFuori, "btnOkDaFuori")
        Me.btnOkDaFuori.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnOkDaFuori.Name = "btnOkDaFuori"
        Me.btnOkDaFuori.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'superTabControl1
        '
        resources.ApplyResources(Me.superTabControl1, "superTabControl1")
        Me.superTabControl1.BackColor = System.Drawing.Color.White
        '
        'superTabControl1.ControlBox
        '
        Me.superTabControl1.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.superTabControl1.ControlBox.MenuBox.Name = ""
        Me.superTabControl1.ControlBox.Name = ""
        Me.superTabControl1.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.superTabControl1.ControlBox.MenuBox, Me.superTabControl1.ControlBox.CloseBox})
        Me.superTabControl1.ControlBox.Visible = False
        Me.superTabControl1.Controls.Add(Me.superTabControlPanel1)
        Me.superTabControl1.ForeColor = System.Drawing.Color.Black
        Me.superTabControl1.ItemPadding.Left = 6
        Me.superTabControl1.ItemPadding.Right = 4
        Me.superTabControl1.ItemPadding.Top = 4
        Me.superTabControl1.Name = "superTabControl1"
        Me.superTabControl1.ReorderTabsEnabled = False
        Me.superTabControl1.SelectedTabIndex = 0
        Me.superTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.superTabControl1.TabHorizontalSpacing = 16
        Me.superTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSuperTab_NuovoPannello, Me.btnSuperTab_Apri, Me.btnSuperTab_Recenti, Me.btnSuperTab_Salva, Me.btnSuperTab_SalvaConNome, Me.btnSuperTab_Condividi, Me.btnSuperTab_VideoCORSO, Me.btnSuperTab_Note, Me.LabelItem3, Me.btnSuperTab_Licenza, Me.btnSuperTab_Opzioni, Me.btnSuperTab_Esci})
        Me.superTabControl1.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.superTabControl1.TabVerticalSpacing = 8
        '
        'superTabControlPanel1
        '
        Me.superTabControlPanel1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.MiddleRight
        Me.superTabControlPanel1.Controls.Add(Me.panelEx2)
        Me.superTabControlPanel1.Controls.Add(Me.panelEx1)
        resources.ApplyResources(Me.superTabControlPanel1, "superTabControlPanel1")
        Me.superTabControlPanel1.Name = "superTabControlPanel1"
        Me.superTabControlPanel1.TabItem = Me.btnSuperTab_Recenti
        '
        'panelEx2
        '
        Me.panelEx2.CanvasColor = System.Drawing.SystemColors.Control
        Me.panelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.panelEx2.Controls.Add(Me.recentPlacesItemsPanel)
        Me.panelEx2.Controls.Add(Me.labelX2)
        Me.panelEx2.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.panelEx2, "panelEx2")
        Me.panelEx2.Name = "panelEx2"
        Me.panelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panelEx2.Style.BackColor1.Color = System.Drawing.Color.White
        Me.panelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelEx2.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        Me.panelEx2.Style.GradientAngle = 90
        '
        'recentPlacesItemsPanel
        '
        resources.ApplyResources(Me.recentPlacesItemsPanel, "recentPlacesItemsPanel")
        '
        '
        '
        Me.recentPlacesItemsPanel.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recentPlacesItemsPanel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.recentPlacesItemsPanel.ContainerControlProcessDialogKey = True
        Me.recentPlacesItemsPanel.DragDropSupport = True
        Me.recentPlacesItemsPanel.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.recentPlacesItemsPanel.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.recentPlacesItemsPanel.Name = "recentPlacesItemsPanel"
        '
        'labelX2
        '
        '
        '
        '
        Me.labelX2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.labelX2.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Gray
        Me.labelX2.BackgroundStyle.BorderBottomWidth = 1
        Me.labelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.labelX2, "labelX2")
        Me.labelX2.ForeColor = System.Drawing.Color.DimGray
        Me.labelX2.Name = "labelX2"
        '
        'panelEx1
        '
        Me.panelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.panelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.panelEx1.Controls.Add(Me.recentDocsItemPane)
        Me.panelEx1.Controls.Add(Me.ItemPanel3)
        Me.panelEx1.Controls.Add(Me.labelX1)
        Me.panelEx1.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.panelEx1, "panelEx1")
        Me.panelEx1.Name = "panelEx1"
        Me.panelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panelEx1.Style.BackColor1.Color = System.Drawing.Color.White
        Me.panelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panelEx1.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Right
        Me.panelEx1.Style.GradientAngle = 90
        '
        'recentDocsItemPane
        '
        resources.ApplyResources(Me.recentDocsItemPane, "recentDocsItemPane")
        '
        '
        '
        Me.recentDocsItemPane.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recentDocsItemPane.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.recentDocsItemPane.ContainerControlProcessDialogKey = True
        Me.recentDocsItemPane.DragDropSupport = True
        Me.recentDocsItemPane.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.recentDocsItemPane.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.recentDocsItemPane.Name = "recentDocsItemPane"
        '
        'ItemPanel3
        '
        resources.ApplyResources(Me.ItemPanel3, "ItemPanel3")
        '
        '
        '
        Me.ItemPanel3.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ItemPanel3.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel3.BackgroundStyle.BorderTopColor = System.Drawing.Color.Silver
        Me.ItemPanel3.BackgroundStyle.BorderTopWidth = 1
        Me.ItemPanel3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel3.ContainerControlProcessDialogKey = True
        Me.ItemPanel3.DragDropSupport = True
        Me.ItemPanel3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRecenti_Apri, Me.btnRecenti_Cartella, Me.btnRecenti_Aggiorna, Me.btnRecenti_Elimina})
        Me.ItemPanel3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel3.Name = "ItemPanel3"
        '
        'btnRecenti_Apri
        '
        Me.btnRecenti_Apri.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Apri.Name = "btnRecenti_Apri"
        resources.ApplyResources(Me.btnRecenti_Apri, "btnRecenti_Apri")
        '
        'btnRecenti_Cartella
        '
        Me.btnRecenti_Cartella.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Cartella.Name = "btnRecenti_Cartella"
        resources.ApplyResources(Me.btnRecenti_Cartella, "btnRecenti_Cartella")
        '
        'btnRecenti_Aggiorna
        '
        Me.btnRecenti_Aggiorna.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Aggiorna.Name = "btnRecenti_Aggiorna"
        resources.ApplyResources(Me.btnRecenti_Aggiorna, "btnRecenti_Aggiorna")
        '
        'btnRecenti_Elimina
        '
        Me.btnRecenti_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnRecenti_Elimina.Name = "btnRecenti_Elimina"
        resources.ApplyResources(Me.btnRecenti_Elimina, "btnRecenti_Elimina")
        '
        'labelX1
        '
        '
        '
        '
        Me.labelX1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.labelX1.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Gray
        Me.labelX1.BackgroundStyle.BorderBottomWidth = 1
        Me.labelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.labelX1, "labelX1")
        Me.labelX1.ForeColor = System.Drawing.Color.DimGray
        Me.labelX1.Name = "labelX1"
        '
        'btnSuperTab_Recenti
        '
        Me.btnSuperTab_Recenti.AttachedControl = Me.superTabControlPanel1
        Me.btnSuperTab_Recenti.GlobalItem = False
        Me.btnSuperTab_Recenti.KeyTips = "R"
        Me.btnSuperTab_Recenti.Name = "btnSuperTab_Recenti"
        Me.btnSuperTab_Recenti.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!)
        resources.ApplyResources(Me.btnSuperTab_Recenti, "btnSuperTab_Recenti")
        '
        'btnSuperTab_NuovoPannello
        '
        Me.btnSuperTab_NuovoPannello.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_NuovoPannello.ForeColor = System.Drawing.Color.White
        Me.btnSuperTab_NuovoPannello.ImagePaddingHorizontal = 18
        Me.btnSuperTab_NuovoPannello.ImagePaddingVertical = 10
        Me.btnSuperTab_NuovoPannello.Name = "btnSuperTab_NuovoPannello"
        resources.ApplyResources(Me.btnSuperTab_NuovoPannello, "btnSuperTab_NuovoPannello")
        '
        'btnSuperTab_Apri
        '
        Me.btnSuperTab_Apri.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Apri.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_Apri.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Apri.ImagePaddingVertical = 10
        Me.btnSuperTab_Apri.KeyTips = "O"
        Me.btnSuperTab_Apri.Name = "btnSuperTab_Apri"
        Me.btnSuperTab_Apri.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Apri, "btnSuperTab_Apri")
        '
        'btnSuperTab_Salva
        '
        Me.btnSuperTab_Salva.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Salva.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_Salva.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Salva.ImagePaddingVertical = 10
        Me.btnSuperTab_Salva.Name = "btnSuperTab_Salva"
        Me.btnSuperTab_Salva.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Salva, "btnSuperTab_Salva")
        '
        'btnSuperTab_SalvaConNome
        '
        Me.btnSuperTab_SalvaConNome.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_SalvaConNome.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_SalvaConNome.ImagePaddingHorizontal = 18
        Me.btnSuperTab_SalvaConNome.ImagePaddingVertical = 10
        Me.btnSuperTab_SalvaConNome.Name = "btnSuperTab_SalvaConNome"
        Me.btnSuperTab_SalvaConNome.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_SalvaConNome, "btnSuperTab_SalvaConNome")
        '
        'btnSuperTab_Condividi
        '
        Me.btnSuperTab_Condividi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Condividi.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_Condividi.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Condividi.ImagePaddingVertical = 10
        Me.btnSuperTab_Condividi.KeyTips = "T"
        Me.btnSuperTab_Condividi.Name = "btnSuperTab_Condividi"
        Me.btnSuperTab_Condividi.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Condividi, "btnSuperTab_Condividi")
        '
        'btnSuperTab_VideoCORSO
        '
        Me.btnSuperTab_VideoCORSO.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_VideoCORSO.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_VideoCORSO.ImagePaddingHorizontal = 18
        Me.btnSuperTab_VideoCORSO.ImagePaddingVertical = 10
        Me.btnSuperTab_VideoCORSO.KeyTips = "T"
        Me.btnSuperTab_VideoCORSO.Name = "btnSuperTab_VideoCORSO"
        Me.btnSuperTab_VideoCORSO.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_VideoCORSO, "btnSuperTab_VideoCORSO")
        '
        'btnSuperTab_Note
        '
        Me.btnSuperTab_Note.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Note.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_Note.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Note.ImagePaddingVertical = 10
        Me.btnSuperTab_Note.KeyTips = "T"
        Me.btnSuperTab_Note.Name = "btnSuperTab_Note"
        Me.btnSuperTab_Note.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Note, "btnSuperTab_Note")
        '
        'LabelItem3
        '
        Me.LabelItem3.BeginGroup = True
        Me.LabelItem3.ForeColor = System.Drawing.Color.Silver
        Me.LabelItem3.Name = "LabelItem3"
        '
        'btnSuperTab_Licenza
        '
        Me.btnSuperTab_Licenza.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Licenza.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_Licenza.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Licenza.ImagePaddingVertical = 10
        Me.btnSuperTab_Licenza.KeyTips = "T"
        Me.btnSuperTab_Licenza.Name = "btnSuperTab_Licenza"
        Me.btnSuperTab_Licenza.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Licenza, "btnSuperTab_Licenza")
        '
        'btnSuperTab_Opzioni
        '
        Me.btnSuperTab_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Opzioni.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_Opzioni.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Opzioni.ImagePaddingVertical = 10
        Me.btnSuperTab_Opzioni.KeyTips = "T"
        Me.btnSuperTab_Opzioni.Name = "btnSuperTab_Opzioni"
        Me.btnSuperTab_Opzioni.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Opzioni, "btnSuperTab_Opzioni")
        Me.btnSuperTab_Opzioni.Visible = False
        '
        'btnSuperTab_Esci
        '
        Me.btnSuperTab_Esci.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSuperTab_Esci.ColorTable = CType(0, DevComponents.DotNetBar.eButtonColor)
        Me.btnSuperTab_Esci.ImagePaddingHorizontal = 18
        Me.btnSuperTab_Esci.ImagePaddingVertical = 10
        Me.btnSuperTab_Esci.KeyTips = "X"
        Me.btnSuperTab_Esci.Name = "btnSuperTab_Esci"
        Me.btnSuperTab_Esci.Stretch = True
        resources.ApplyResources(Me.btnSuperTab_Esci, "btnSuperTab_Esci")
        '
        'PanelDatiGenerali
        '
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelDatiGenerali.Controls.Add(Me.CtrDatiProgetto1)
        Me.PanelDatiGenerali.Controls.Add(Me.D2DF)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'CtrDatiProgetto1
        '
        Me.CtrDatiProgetto1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrDatiProgetto1, "CtrDatiProgetto1")
        Me.CtrDatiProgetto1.Latitudine = 0R
        Me.CtrDatiProgetto1.Longitudine = 0R
        Me.CtrDatiProgetto1.Name = "CtrDatiProgetto1"
        Me.CtrDatiProgetto1.NomeImmagine = Nothing
        '
        'D2DF
        '
        Me.D2DF.AbilitaStoreClick = True
        Me.D2DF.AllowMouseWheel = True
        Me.D2DF.AllowSelection = True
        Me.D2DF.AngoloCompass = 0!
        Me.D2DF.AntiAlias = False
        Me.D2DF.AttivaSnapSuDeforming = False
        Me.D2DF.AttivaSnapSuMouseMove = False
        Me.D2DF.AttivaSnapSuStoreClick = False
        Me.D2DF.ClipPaper = True
        Me.D2DF.ColoriDXF = CType(resources.GetObject("D2DF.ColoriDXF"), System.Collections.Generic.Dictionary(Of String, System.Drawing.Color))
        Me.D2DF.CrossHairColor = System.Drawing.Color.Blue
        Me.D2DF.CursoreArrow = System.Windows.Forms.Cursors.Arrow
        Me.D2DF.CursoreCorrente = System.Windows.Forms.Cursors.Arrow
        Me.D2DF.CursoreCross = System.Windows.Forms.Cursors.Cross
        Me.D2DF.CursoreDefault = System.Windows.Forms.Cursors.Default
        Me.D2DF.CursoreHand = System.Windows.Forms.Cursors.Hand
        Me.D2DF.CursoreNoMove = System.Windows.Forms.Cursors.NoMove2D
        Me.D2DF.CursorePanDown = System.Windows.Forms.Cursors.PanSE
        Me.D2DF.CursorePanSE = System.Windows.Forms.Cursors.PanSE
        Me.D2DF.CursorePanUp = System.Windows.Forms.Cursors.PanSE
        Me.D2DF.CursoreSizeAll = System.Windows.Forms.Cursors.SizeAll
        Me.D2DF.CursoreSizeNESW = System.Windows.Forms.Cursors.SizeNESW
        Me.D2DF.CursoreSizeNS = System.Windows.Forms.Cursors.SizeNS
        Me.D2DF.CursoreSizeNWSE = System.Windows.Forms.Cursors.SizeNWSE
        Me.D2DF.CursoreSizeWE = System.Windows.Forms.Cursors.SizeWE
        Me.D2DF.DeformingFree = True
        Me.D2DF.DesignerId = "bca04f7e-ca35-4fa2-9704-361b7a90d635"
        Me.D2DF.DistanzadiCatturaPerSnap = 5
        Me.D2DF.DrawDebugLine = False
        Me.D2DF.Esci = False
        Me.D2DF.FillWithGradient = False
        Me.D2DF.FillWithGrid = False
        Me.D2DF.FillWithMillimetrata = False
        Me.D2DF.FormatoGriglia = "0"
        Me.D2DF.goFAST = False
        Me.D2DF.goSuperFAST = False
        Me.D2DF.GridON = False
        Me.D2DF.GridStartX = 0
        Me.D2DF.GridStartY = 0
        Me.D2DF.GridUtenteX = 0!
        Me.D2DF.GridUtenteY = 0!
        Me.D2DF.GridX = 0!
        Me.D2DF.GridY = 0!
        Me.D2DF.griglia_angolo = 0!
        Me.D2DF.griglia_ox = 0!
        Me.D2DF.griglia_oy = 0!
        Me.D2DF.Griglie_PassoHigh = Nothing
        Me.D2DF.Griglie_x = CType(resources.GetObject("D2DF.Griglie_x"), System.Collections.Generic.List(Of Single))
        Me.D2DF.Griglie_y = CType(resources.GetObject("D2DF.Griglie_y"), System.Collections.Generic.List(Of Single))
        Me.D2DF.HiLiteLato = False
        Me.D2DF.HorizontalSnap = -1
        Me.D2DF.LargePanStep = cMinutiUpdateTicketRapidi
        Me.D2DF.LastSfondo = ""
        Me.D2DF.LFinestra = 0!
        Me.D2DF.Linea1 = CType(resources.GetObject("D2DF.Linea1"), System.Drawing.PointF)
        Me.D2DF.Linea2 = CType(resources.GetObject("D2DF.Linea2"), System.Drawing.PointF)
        Me.D2DF.LineaCostruzione_Stringa = Nothing
        Me.D2DF.LineaCostruzione2_Stringa = Nothing
        Me.D2DF.LineaCostruzioneAllineamento = Bralerex.XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.Inferiore
        Me.D2DF.LineaCostruzioneSpessore = 0!
        Me.D2DF.ListaPunti = CType(resources.GetObject("D2DF.ListaPunti"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DF.ListaPuntiCollegati = CType(resources.GetObject("D2DF.ListaPuntiCollegati"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DF.ListaPuntiCollegati2 = CType(resources.GetObject("D2DF.ListaPuntiCollegati2"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.D2DF.ListaPuntiCollegatiArea = Nothing
        Me.D2DF.ListaPuntiH = CType(resources.GetObject("D2DF.ListaPuntiH"), System.Collections.Generic.List(Of Single))
        Me.D2DF.ListenCTRL = False
        Me.D2DF.ListenKeyboard = False
        Me.D2DF.ListenSHIFT = False
        resources.ApplyResources(Me.D2DF, "D2DF")
        Me.D2DF.MagneticZone = 5
        Me.D2DF.MostraCerchio = False
        Me.D2DF.MostraDXDYCostruzione = False
        Me.D2DF.MostraLineaCostruzione = False
        Me.D2DF.MostraLineaCostruzione2 = False
        Me.D2DF.MostraTestoAttaccoParete = False
        Me.D2DF.MostraTestoCopia = False
        Me.D2DF.MostraTestoGENERICO = False
        Me.D2DF.MostraTestoGeotermia = False
        Me.D2DF.MostraTestoGronda = False
        Me.D2DF.MostraTestoGrondaSolare = False
        Me.D2DF.MostraTestoGuida = False
        Me.D2DF.MostraTestoRuota = False
        Me.D2DF.MostraTestoSpecchia = False
        Me.D2DF.MostraTestoSpostaDXF = False
        Me.D2DF.MostraTestoSpostaDXFPrimo = False
        Me.D2DF.MostraTestoVelux = False
        Me.D2DF.Name = "D2DF"
        Me.D2DF.NomeLayerDXFPerQuoteFerriEsplosi = ""
        Me.D2DF.NomiLayersPerDXF = CType(resources.GetObject("D2DF.NomiLayersPerDXF"), System.Collections.Generic.Dictionary(Of String, String))
        Me.D2DF.NonDeformareShapes = False
        Me.D2DF.NonRaggruppareShapeByClick = False
        Me.D2DF.NonRaggruppareShapeByRectangle = False
        Me.D2DF.NonRuotareShapes = False
        Me.D2DF.NonSpostareShapeClonate = False
        Me.D2DF.NonSpostareShapeNonClonate = False
        Me.D2DF.NonSpostareShapes = False
        Me.D2DF.Origine_LCroce = 0
        Me.D2DF.Origine_Mostra = False
        Me.D2DF.Origine_Stringa = Nothing
        Me.D2DF.Origine_X = 0!
        Me.D2DF.Origine_Y = 0!
        Me.D2DF.P1Lato = CType(resources.GetObject("D2DF.P1Lato"), System.Drawing.PointF)
        Me.D2DF.P2Lato = CType(resources.GetObject("D2DF.P2Lato"), System.Drawing.PointF)
        Me.D2DF.Pivot = False
        Me.D2DF.Pivot_Allinea = CType(0, Short)
        Me.D2DF.Pivot_PuntoInserimento = CType(0, Short)
        Me.D2DF.pNomeFileBMP = Nothing
        Me.D2DF.PosizioneMouse_Grigliato_x = 0!
        Me.D2DF.PosizioneMouse_Grigliato_y = 0!
        Me.D2DF.PosizioneMouse_LCroce = 0!
        Me.D2DF.PosizioneMouse_Mostra = False
        Me.D2DF.PosizioneMouse_Snappato_Mostra = False
        Me.D2DF.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.GRID
        Me.D2DF.PosizioneMouse_Snappato_x = 0!
        Me.D2DF.PosizioneMouse_Snappato_y = 0!
        Me.D2DF.PosizioneMouse_Testo = Nothing
        Me.D2DF.PosizioneMousePivot1_X = 0!
        Me.D2DF.PosizioneMousePivot1_y = 0!
        Me.D2DF.PosizioneMousePivot2_X = 0!
        Me.D2DF.PosizioneMousePivot2_y = 0!
        Me.D2DF.PuntiCollegatiPoligono = False
        Me.D2DF.RighelloHPStart = 0!
        Me.D2DF.ScaleFactor = 1.0!
        Me.D2DF.ScaleUnit = Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit.cm
        Me.D2DF.ScrollBarStatus = System.Windows.Forms.ScrollBars.None
        Me.D2DF.ScrollFactor = 0.1!
        Me.D2DF.ScrollMode = Bralerex.XCAD2D.D2D.Entities.Common.nmScrollMode.Factor
        Me.D2DF.SetStatusPan = Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.Normal
        Me.D2DF.ShowCrossHair = False
        Me.D2DF.ShowFps = False
        Me.D2DF.ShowGrid = False
        Me.D2DF.ShowRuleLine = True
        Me.D2DF.ShowRuler = False
        Me.D2DF.ShowSelectionCross = True
        Me.D2DF.ShowSourceShape = True
        Me.D2DF.SmallPanStep = 5
        Me.D2DF.SnapAngle = -1
        Me.D2DF.StopDeforming = False
        Me.D2DF.TestoGenerico = Nothing
        Me.D2DF.TraslaSoloInR = False
        Me.D2DF.TraslaSoloInR_Raggio = False
        Me.D2DF.TraslaSoloInX = False
        Me.D2DF.TraslaSoloInY = False
        Me.D2DF.VerticalSnap = -1
        Me.D2DF.ViewScrollBar = False
        Me.D2DF.VisualizzaCompass = False
        Me.D2DF.VisualizzaDimensioniRettangoloDiSelezione = False
        Me.D2DF.VisualizzaRettangoloDiSelezione = True
        Me.D2DF.ZoomRatio = 1.2!
        '
        'PanelRisultati
        '
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati)
        resources.ApplyResources(Me.PanelRisultati, "PanelRisultati")
        Me.PanelRisultati.Name = "PanelRisultati"
        '
        'CtrRisultati
        '
        resources.ApplyResources(Me.CtrRisultati, "CtrRisultati")
        Me.CtrRisultati.BackColor = System.Drawing.Color.White
        Me.CtrRisultati.Name = "CtrRisultati"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.OliveDrab)
        '
        'PanelPannelloFabbisogni
        '
        resources.ApplyResources(Me.PanelPannelloFabbisogni, "PanelPannelloFabbisogni")
        Me.PanelPannelloFabbisogni.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelPannelloFabbisogni.Controls.Add(Me.PanelPannello)
        Me.PanelPannelloFabbisogni.Name = "PanelPannelloFabbisogni"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblStatus, Me.ProgressBar, Me.linkFAQ, Me.linkFolderTutorials, Me.linkFolderProgramma, Me.linkFolderProgetti})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel1.LinkColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Name = "lblStatus"
        '
        'ProgressBar
        '
        Me.ProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(1, 5, 1, 5)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'linkFAQ
        '
        Me.linkFAQ.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFAQ, "linkFAQ")
        Me.linkFAQ.ForeColor = System.Drawing.Color.White
        Me.linkFAQ.IsLink = True
        Me.linkFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFAQ.LinkColor = System.Drawing.Color.White
        Me.linkFAQ.Name = "linkFAQ"
        '
        'linkFolderTutorials
        '
        Me.linkFolderTutorials.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderTutorials, "linkFolderTutorials")
        Me.linkFolderTutorials.ForeColor = System.Drawing.Color.White
        Me.linkFolderTutorials.IsLink = True
        Me.linkFolderTutorials.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderTutorials.LinkColor = System.Drawing.Color.White
        Me.linkFolderTutorials.Name = "linkFolderTutorials"
        '
        'linkFolderProgramma
        '
        Me.linkFolderProgramma.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgramma, "linkFolderProgramma")
        Me.linkFolderProgramma.ForeColor = System.Drawing.Color.White
        Me.linkFolderProgramma.IsLink = True
        Me.linkFolderProgramma.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgramma.LinkColor = System.Drawing.Color.White
        Me.linkFolderProgramma.Name = "linkFolderProgramma"
        '
        'linkFolderProgetti
        '
        Me.linkFolderProgetti.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        resources.ApplyResources(Me.linkFolderProgetti, "linkFolderProgetti")
        Me.linkFolderProgetti.ForeColor = System.Drawing.Color.White
        Me.linkFolderProgetti.IsLink = True
        Me.linkFolderProgetti.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.linkFolderProgetti.LinkColor = System.Drawing.Color.White
        Me.linkFolderProgetti.Name = "linkFolderProgetti"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.BackColor = System.Drawing.Color.DimGray
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel2)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel7)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel5)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel6)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel4)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel3)
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.ForeColor = System.Drawing.Color.Black
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ApplicationButton1, Me.TABDatiGenerali, Me.TabCartaSolare, Me.TabCarico, Me.TabPannello, Me.TabCalcolo, Me.TabBonus, Me.btnHelp})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTop_Nuovo, Me.btnTop_Apri, Me.btnTop_Salva, Me.btnTop_calcola})
        Me.RibbonControl1.RibbonStripFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RibbonControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonControl1.SystemText.MaximizeRibbonText = resources.GetString("RibbonControl1.SystemText.MaximizeRibbonText")
        Me.RibbonControl1.SystemText.MinimizeRibbonText = resources.GetString("RibbonControl1.SystemText.MinimizeRibbonText")
        Me.RibbonControl1.SystemText.QatAddItemText = resources.GetString("RibbonControl1.SystemText.QatAddItemText")
        Me.RibbonControl1.SystemText.QatCustomizeMenuLabel = resources.GetString("RibbonControl1.SystemText.QatCustomizeMenuLabel")
        Me.RibbonControl1.SystemText.QatCustomizeText = resources.GetString("RibbonControl1.SystemText.QatCustomizeText")
        Me.RibbonControl1.SystemText.QatDialogAddButton = resources.GetString("RibbonControl1.SystemText.QatDialogAddButton")
        Me.RibbonControl1.SystemText.QatDialogCancelButton = resources.GetString("RibbonControl1.SystemText.QatDialogCancelButton")
        Me.RibbonControl1.SystemText.QatDialogCaption = resources.GetString("RibbonControl1.SystemText.QatDialogCaption")
        Me.RibbonControl1.SystemText.QatDialogCategoriesLabel = resources.GetString("RibbonControl1.SystemText.QatDialogCategoriesLabel")
        Me.RibbonControl1.SystemText.QatDialogOkButton = resources.GetString("RibbonControl1.SystemText.QatDialogOkButton")
        Me.RibbonControl1.SystemText.QatDialogPlacementCheckbox = resources.GetString("RibbonControl1.SystemText.QatDialogPlacementCheckbox")
        Me.RibbonControl1.SystemText.QatDialogRemoveButton = resources.GetString("RibbonControl1.SystemText.QatDialogRemoveButton")
        Me.RibbonControl1.SystemText.QatPlaceAboveRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceAboveRibbonText")
        Me.RibbonControl1.SystemText.QatPlaceBelowRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceBelowRibbonText")
        Me.RibbonControl1.SystemText.QatRemoveItemText = resources.GetString("RibbonControl1.SystemText.QatRemoveItemText")
        Me.RibbonControl1.TabGroupHeight = 24
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonPanel2.Controls.Add(Me.RibbonBarDati_Last)
        Me.RibbonPanel2.Controls.Add(Me.RibbonBarDati_CartaSolare)
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.StretchLastRibbonBar = True
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarDati_Last
        '
        Me.RibbonBarDati_Last.AutoOverflowEnabled = True
        Me.RibbonBarDati_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDati_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDati_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDati_Last, "RibbonBarDati_Last")
        Me.RibbonBarDati_Last.DragDropSupport = True
        Me.RibbonBarDati_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDati_Last.Name = "RibbonBarDati_Last"
        Me.RibbonBarDati_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarDati_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDati_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarDati_CartaSolare
        '
        Me.RibbonBarDati_CartaSolare.AutoOverflowEnabled = True
        Me.RibbonBarDati_CartaSolare.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarDati_CartaSolare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDati_CartaSolare.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarDati_CartaSolare, "RibbonBarDati_CartaSolare")
        Me.RibbonBarDati_CartaSolare.DragDropSupport = True
        Me.RibbonBarDati_CartaSolare.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDati_Wizard, Me.btnDati_Comune, Me.btnDati_Anagrafica, Me.btnDati_Condominio})
        Me.RibbonBarDati_CartaSolare.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarDati_CartaSolare.Name = "RibbonBarDati_CartaSolare"
        Me.RibbonBarDati_CartaSolare.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarDati_CartaSolare.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarDati_CartaSolare.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnDati_Wizard
        '
        Me.btnDati_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDati_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDati_Wizard.Name = "btnDati_Wizard"
        Me.btnDati_Wizard.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDati_Wizard, "btnDati_Wizard")
        '
        'btnDati_Comune
        '
        Me.btnDati_Comune.BeginGroup = True
        Me.btnDati_Comune.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDati_Comune.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDati_Comune.Name = "btnDati_Comune"
        Me.btnDati_Comune.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDati_Comune, "btnDati_Comune")
        '
        'btnDati_Anagrafica
        '
        Me.btnDati_Anagrafica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDati_Anagrafica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDati_Anagrafica.Name = "btnDati_Anagrafica"
        Me.btnDati_Anagrafica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDati_Anagrafica, "btnDati_Anagrafica")
        '
        'btnDati_Condominio
        '
        Me.btnDati_Condominio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDati_Condominio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDati_Condominio.Name = "btnDati_Condominio"
        Me.btnDati_Condominio.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDati_Condominio, "btnDati_Condominio")
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Last)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Stampa)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Sfondo)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Ostacoli)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Opzioni)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBarCartaSolare_Strumenti)
        resources.ApplyResources(Me.RibbonPanel5, "RibbonPanel5")
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.StretchLastRibbonBar = True
        Me.RibbonPanel5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCartaSolare_Last
        '
        Me.RibbonBarCartaSolare_Last.AutoOverflowEnabled = True
        Me.RibbonBarCartaSolare_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCartaSolare_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCartaSolare_Last, "RibbonBarCartaSolare_Last")
        Me.RibbonBarCartaSolare_Last.DragDropSupport = True
        Me.RibbonBarCartaSolare_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCartaSolare_Last.Name = "RibbonBarCartaSolare_Last"
        Me.RibbonBarCartaSolare_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCartaSolare_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCartaSolare_Stampa
        '
        Me.RibbonBarCartaSolare_Stampa.AutoOverflowEnabled = True
        Me.RibbonBarCartaSolare_Stampa.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCartaSolare_Stampa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Stampa.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCartaSolare_Stampa, "RibbonBarCartaSolare_Stampa")
        Me.RibbonBarCartaSolare_Stampa.DragDropSupport = True
        Me.RibbonBarCartaSolare_Stampa.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btncartaSolare_Stampa})
        Me.RibbonBarCartaSolare_Stampa.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCartaSolare_Stampa.Name = "RibbonBarCartaSolare_Stampa"
        Me.RibbonBarCartaSolare_Stampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCartaSolare_Stampa.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Stampa.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Stampa.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btncartaSolare_Stampa
        '
        Me.btncartaSolare_Stampa.Image = My.Resources.Resources.anteprima
        Me.btncartaSolare_Stampa.Name = "btncartaSolare_Stampa"
        Me.btncartaSolare_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btncartaSolare_Stampa, "btncartaSolare_Stampa")
        '
        'RibbonBarCartaSolare_Sfondo
        '
        Me.RibbonBarCartaSolare_Sfondo.AutoOverflowEnabled = True
        Me.RibbonBarCartaSolare_Sfondo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCartaSolare_Sfondo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Sfondo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCartaSolare_Sfondo, "RibbonBarCartaSolare_Sfondo")
        Me.RibbonBarCartaSolare_Sfondo.DragDropSupport = True
        Me.RibbonBarCartaSolare_Sfondo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Ruota, Me.btnCartaSolare_SpostaSfondo, Me.btnCartaSolare_EliminaSfondo, Me.btnCartaSolare_SfondoGrigio, Me.btnCartaSolare_IntensitàGrigio})
        Me.RibbonBarCartaSolare_Sfondo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCartaSolare_Sfondo.Name = "RibbonBarCartaSolare_Sfondo"
        Me.RibbonBarCartaSolare_Sfondo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCartaSolare_Sfondo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Sfondo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCartaSolare_Ruota
        '
        Me.btnCartaSolare_Ruota.Image = My.Resources.Resources._24_mostra_diagrammi
        Me.btnCartaSolare_Ruota.Name = "btnCartaSolare_Ruota"
        Me.btnCartaSolare_Ruota.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Ruota, "btnCartaSolare_Ruota")
        '
        'btnCartaSolare_SpostaSfondo
        '
        Me.btnCartaSolare_SpostaSfondo.Image = CType(resources.GetObject("btnCartaSolare_SpostaSfondo.Image"), System.Drawing.Image)
        Me.btnCartaSolare_SpostaSfondo.Name = "btnCartaSolare_SpostaSfondo"
        Me.btnCartaSolare_SpostaSfondo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_SpostaSfondo, "btnCartaSolare_SpostaSfondo")
        '
        'btnCartaSolare_EliminaSfondo
        '
        Me.btnCartaSolare_EliminaSfondo.Image = My.Resources.Resources._24_mostra_diagrammi
        Me.btnCartaSolare_EliminaSfondo.Name = "btnCartaSolare_EliminaSfondo"
        Me.btnCartaSolare_EliminaSfondo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_EliminaSfondo, "btnCartaSolare_EliminaSfondo")
        '
        'btnCartaSolare_SfondoGrigio
        '
        Me.btnCartaSolare_SfondoGrigio.AutoCheckOnClick = True
        Me.btnCartaSolare_SfondoGrigio.Image = My.Resources.Resources._24_mostra_diagrammi
        Me.btnCartaSolare_SfondoGrigio.Name = "btnCartaSolare_SfondoGrigio"
        Me.btnCartaSolare_SfondoGrigio.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_SfondoGrigio, "btnCartaSolare_SfondoGrigio")
        '
        'btnCartaSolare_IntensitàGrigio
        '
        Me.btnCartaSolare_IntensitàGrigio.Enabled = False
        Me.btnCartaSolare_IntensitàGrigio.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.btnCartaSolare_IntensitàGrigio.Minimum = 10
        Me.btnCartaSolare_IntensitàGrigio.Name = "btnCartaSolare_IntensitàGrigio"
        resources.ApplyResources(Me.btnCartaSolare_IntensitàGrigio, "btnCartaSolare_IntensitàGrigio")
        Me.btnCartaSolare_IntensitàGrigio.Value = 55
        '
        'RibbonBarCartaSolare_Ostacoli
        '
        Me.RibbonBarCartaSolare_Ostacoli.AutoOverflowEnabled = True
        Me.RibbonBarCartaSolare_Ostacoli.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCartaSolare_Ostacoli.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Ostacoli.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCartaSolare_Ostacoli, "RibbonBarCartaSolare_Ostacoli")
        Me.RibbonBarCartaSolare_Ostacoli.DragDropSupport = True
        Me.RibbonBarCartaSolare_Ostacoli.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btncartaSolare_OstacoloPoligonale, Me.btncartaSolare_OstacoloRettangolare, Me.btncartaSolare_OstacoloEdificio})
        Me.RibbonBarCartaSolare_Ostacoli.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCartaSolare_Ostacoli.Name = "RibbonBarCartaSolare_Ostacoli"
        Me.RibbonBarCartaSolare_Ostacoli.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCartaSolare_Ostacoli.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Ostacoli.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Ostacoli.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'btncartaSolare_OstacoloPoligonale
        '
        Me.btncartaSolare_OstacoloPoligonale.Image = CType(resources.GetObject("btncartaSolare_OstacoloPoligonale.Image"), System.Drawing.Image)
        Me.btncartaSolare_OstacoloPoligonale.Name = "btncartaSolare_OstacoloPoligonale"
        resources.ApplyResources(Me.btncartaSolare_OstacoloPoligonale, "btncartaSolare_OstacoloPoligonale")
        '
        'btncartaSolare_OstacoloRettangolare
        '
        Me.btncartaSolare_OstacoloRettangolare.Image = CType(resources.GetObject("btncartaSolare_OstacoloRettangolare.Image"), System.Drawing.Image)
        Me.btncartaSolare_OstacoloRettangolare.Name = "btncartaSolare_OstacoloRettangolare"
        resources.ApplyResources(Me.btncartaSolare_OstacoloRettangolare, "btncartaSolare_OstacoloRettangolare")
        '
        'btncartaSolare_OstacoloEdificio
        '
        Me.btncartaSolare_OstacoloEdificio.Image = CType(resources.GetObject("btncartaSolare_OstacoloEdificio.Image"), System.Drawing.Image)
        Me.btncartaSolare_OstacoloEdificio.Name = "btncartaSolare_OstacoloEdificio"
        resources.ApplyResources(Me.btncartaSolare_OstacoloEdificio, "btncartaSolare_OstacoloEdificio")
        '
        'RibbonBarCartaSolare_Opzioni
        '
        Me.RibbonBarCartaSolare_Opzioni.AutoOverflowEnabled = True
        Me.RibbonBarCartaSolare_Opzioni.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCartaSolare_Opzioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Opzioni.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCartaSolare_Opzioni, "RibbonBarCartaSolare_Opzioni")
        Me.RibbonBarCartaSolare_Opzioni.DragDropSupport = True
        Me.RibbonBarCartaSolare_Opzioni.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Rettangolare, Me.btnCartaSolare_Circolare, Me.btnCartaSolare_3D, Me.btnCartaSolare_Raggio})
        Me.RibbonBarCartaSolare_Opzioni.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCartaSolare_Opzioni.Name = "RibbonBarCartaSolare_Opzioni"
        Me.RibbonBarCartaSolare_Opzioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCartaSolare_Opzioni.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Opzioni.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCartaSolare_Rettangolare
        '
        Me.btnCartaSolare_Rettangolare.BeginGroup = True
        Me.btnCartaSolare_Rettangolare.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCartaSolare_Rettangolare.Image = My.Resources.Resources.solare_rett_24
        Me.btnCartaSolare_Rettangolare.Name = "btnCartaSolare_Rettangolare"
        Me.btnCartaSolare_Rettangolare.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Rettangolare, "btnCartaSolare_Rettangolare")
        Me.btnCartaSolare_Rettangolare.Visible = False
        '
        'btnCartaSolare_Circolare
        '
        Me.btnCartaSolare_Circolare.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCartaSolare_Circolare.Image = CType(resources.GetObject("btnCartaSolare_Circolare.Image"), System.Drawing.Image)
        Me.btnCartaSolare_Circolare.Name = "btnCartaSolare_Circolare"
        Me.btnCartaSolare_Circolare.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Circolare, "btnCartaSolare_Circolare")
        Me.btnCartaSolare_Circolare.Visible = False
        '
        'btnCartaSolare_3D
        '
        Me.btnCartaSolare_3D.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCartaSolare_3D.Image = CType(resources.GetObject("btnCartaSolare_3D.Image"), System.Drawing.Image)
        Me.btnCartaSolare_3D.Name = "btnCartaSolare_3D"
        Me.btnCartaSolare_3D.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_3D, "btnCartaSolare_3D")
        Me.btnCartaSolare_3D.Visible = False
        '
        'btnCartaSolare_Raggio
        '
        Me.btnCartaSolare_Raggio.Enabled = False
        Me.btnCartaSolare_Raggio.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Right
        Me.btnCartaSolare_Raggio.Name = "btnCartaSolare_Raggio"
        resources.ApplyResources(Me.btnCartaSolare_Raggio, "btnCartaSolare_Raggio")
        Me.btnCartaSolare_Raggio.TextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCartaSolare_Raggio.Value = 0
        '
        'RibbonBarCartaSolare_Strumenti
        '
        Me.RibbonBarCartaSolare_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarCartaSolare_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCartaSolare_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCartaSolare_Strumenti, "RibbonBarCartaSolare_Strumenti")
        Me.RibbonBarCartaSolare_Strumenti.DragDropSupport = True
        Me.RibbonBarCartaSolare_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Nuovo, Me.ItemContainer13, Me.btnCartaSolare_Seleziona, Me.ItemContainer14, Me.ItemContainer6, Me.btnCartaSolare_ZoomTutto, Me.ItemContainer12, Me.btnCartaSolare_Orto})
        Me.RibbonBarCartaSolare_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCartaSolare_Strumenti.Name = "RibbonBarCartaSolare_Strumenti"
        Me.RibbonBarCartaSolare_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCartaSolare_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCartaSolare_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCartaSolare_Nuovo
        '
        Me.btnCartaSolare_Nuovo.Image = My.Resources.Resources.nuovo_
        Me.btnCartaSolare_Nuovo.Name = "btnCartaSolare_Nuovo"
        Me.btnCartaSolare_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Nuovo, "btnCartaSolare_Nuovo")
        '
        'ItemContainer13
        '
        '
        '
        '
        Me.ItemContainer13.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer13.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
        Me.ItemContainer13.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemContainer13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer13.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer13.Name = "ItemContainer13"
        Me.ItemContainer13.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCartaSolare_Seleziona
        '
        Me.btnCartaSolare_Seleziona.AutoCheckOnClick = True
        Me.btnCartaSolare_Seleziona.Checked = True
        Me.btnCartaSolare_Seleziona.Image = My.Resources.Resources.seleziona
        Me.btnCartaSolare_Seleziona.Name = "btnCartaSolare_Seleziona"
        Me.btnCartaSolare_Seleziona.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Seleziona, "btnCartaSolare_Seleziona")
        '
        'ItemContainer14
        '
        '
        '
        '
        Me.ItemContainer14.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer14.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
        Me.ItemContainer14.BackgroundStyle.BorderRightWidth = 1
        Me.ItemContainer14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer14.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer14.Name = "ItemContainer14"
        Me.ItemContainer14.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Proprieta, Me.btnCartaSolare_Elimina})
        Me.ItemContainer14.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCartaSolare_Proprieta
        '
        Me.btnCartaSolare_Proprieta.Image = CType(resources.GetObject("btnCartaSolare_Proprieta.Image"), System.Drawing.Image)
        Me.btnCartaSolare_Proprieta.Name = "btnCartaSolare_Proprieta"
        Me.btnCartaSolare_Proprieta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Proprieta, "btnCartaSolare_Proprieta")
        '
        'btnCartaSolare_Elimina
        '
        Me.btnCartaSolare_Elimina.Image = CType(resources.GetObject("btnCartaSolare_Elimina.Image"), System.Drawing.Image)
        Me.btnCartaSolare_Elimina.Name = "btnCartaSolare_Elimina"
        Me.btnCartaSolare_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Elimina, "btnCartaSolare_Elimina")
        '
        'ItemContainer6
        '
        '
        '
        '
        Me.ItemContainer6.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer6.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_Undo, Me.btnCartaSolare_Redo})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCartaSolare_Undo
        '
        Me.btnCartaSolare_Undo.Image = CType(resources.GetObject("btnCartaSolare_Undo.Image"), System.Drawing.Image)
        Me.btnCartaSolare_Undo.Name = "btnCartaSolare_Undo"
        Me.btnCartaSolare_Undo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Undo, "btnCartaSolare_Undo")
        '
        'btnCartaSolare_Redo
        '
        Me.btnCartaSolare_Redo.Image = CType(resources.GetObject("btnCartaSolare_Redo.Image"), System.Drawing.Image)
        Me.btnCartaSolare_Redo.Name = "btnCartaSolare_Redo"
        Me.btnCartaSolare_Redo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Redo, "btnCartaSolare_Redo")
        '
        'btnCartaSolare_ZoomTutto
        '
        Me.btnCartaSolare_ZoomTutto.Image = CType(resources.GetObject("btnCartaSolare_ZoomTutto.Image"), System.Drawing.Image)
        Me.btnCartaSolare_ZoomTutto.Name = "btnCartaSolare_ZoomTutto"
        Me.btnCartaSolare_ZoomTutto.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_ZoomTutto, "btnCartaSolare_ZoomTutto")
        '
        'ItemContainer12
        '
        '
        '
        '
        Me.ItemContainer12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer12.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer12.Name = "ItemContainer12"
        Me.ItemContainer12.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCartaSolare_ZoomFinestra, Me.btnCartaSolare_Pan})
        Me.ItemContainer12.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer12.Visible = False
        '
        'btnCartaSolare_ZoomFinestra
        '
        Me.btnCartaSolare_ZoomFinestra.Image = CType(resources.GetObject("btnCartaSolare_ZoomFinestra.Image"), System.Drawing.Image)
        Me.btnCartaSolare_ZoomFinestra.Name = "btnCartaSolare_ZoomFinestra"
        Me.btnCartaSolare_ZoomFinestra.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_ZoomFinestra, "btnCartaSolare_ZoomFinestra")
        '
        'btnCartaSolare_Pan
        '
        Me.btnCartaSolare_Pan.Image = My.Resources.Resources.pan11
        Me.btnCartaSolare_Pan.Name = "btnCartaSolare_Pan"
        Me.btnCartaSolare_Pan.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Pan, "btnCartaSolare_Pan")
        '
        'btnCartaSolare_Orto
        '
        Me.btnCartaSolare_Orto.AutoCheckOnClick = True
        Me.btnCartaSolare_Orto.Image = CType(resources.GetObject("btnCartaSolare_Orto.Image"), System.Drawing.Image)
        Me.btnCartaSolare_Orto.Name = "btnCartaSolare_Orto"
        Me.btnCartaSolare_Orto.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCartaSolare_Orto, "btnCartaSolare_Orto")
        Me.btnCartaSolare_Orto.Visible = False
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonPanel6.Controls.Add(Me.RibbonBarCaricoElettrico_Last)
        Me.RibbonPanel6.Controls.Add(Me.RibbonBarCaricoElettrico_Calcolo)
        resources.ApplyResources(Me.RibbonPanel6, "RibbonPanel6")
        Me.RibbonPanel6.Name = "RibbonPanel6"
        Me.RibbonPanel6.StretchLastRibbonBar = True
        Me.RibbonPanel6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCaricoElettrico_Last
        '
        Me.RibbonBarCaricoElettrico_Last.AutoOverflowEnabled = True
        Me.RibbonBarCaricoElettrico_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCaricoElettrico_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCaricoElettrico_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCaricoElettrico_Last, "RibbonBarCaricoElettrico_Last")
        Me.RibbonBarCaricoElettrico_Last.DragDropSupport = True
        Me.RibbonBarCaricoElettrico_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCaricoElettrico_Last.Name = "RibbonBarCaricoElettrico_Last"
        Me.RibbonBarCaricoElettrico_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCaricoElettrico_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCaricoElettrico_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCaricoElettrico_Calcolo
        '
        Me.RibbonBarCaricoElettrico_Calcolo.AutoOverflowEnabled = True
        Me.RibbonBarCaricoElettrico_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCaricoElettrico_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCaricoElettrico_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCaricoElettrico_Calcolo, "RibbonBarCaricoElettrico_Calcolo")
        Me.RibbonBarCaricoElettrico_Calcolo.DragDropSupport = True
        Me.RibbonBarCaricoElettrico_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFAbbisogniElettrici_Wizard, Me.btnFAbbisogniElettrici_New, Me.btnFAbbisogniElettrici_NuovoDiretto, Me.btnFAbbisogniElettrici_Apparecchio, Me.btnFAbbisogniElettrici_Elimina, Me.btnFAbbisogniElettrici_Duplica, Me.btnFAbbisogniElettrici_Converti, Me.btnFAbbisogniElettrici_Bollette})
        Me.RibbonBarCaricoElettrico_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCaricoElettrico_Calcolo.Name = "RibbonBarCaricoElettrico_Calcolo"
        Me.RibbonBarCaricoElettrico_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCaricoElettrico_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCaricoElettrico_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnFAbbisogniElettrici_Wizard
        '
        Me.btnFAbbisogniElettrici_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_Wizard.Name = "btnFAbbisogniElettrici_Wizard"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_Wizard, "btnFAbbisogniElettrici_Wizard")
        Me.btnFAbbisogniElettrici_Wizard.SubItemsExpandWidth = 14
        Me.btnFAbbisogniElettrici_Wizard.Visible = False
        '
        'btnFAbbisogniElettrici_New
        '
        Me.btnFAbbisogniElettrici_New.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_New.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_New.Name = "btnFAbbisogniElettrici_New"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_New, "btnFAbbisogniElettrici_New")
        Me.btnFAbbisogniElettrici_New.SubItemsExpandWidth = 14
        '
        'btnFAbbisogniElettrici_NuovoDiretto
        '
        Me.btnFAbbisogniElettrici_NuovoDiretto.BeginGroup = True
        Me.btnFAbbisogniElettrici_NuovoDiretto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_NuovoDiretto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_NuovoDiretto.Name = "btnFAbbisogniElettrici_NuovoDiretto"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_NuovoDiretto, "btnFAbbisogniElettrici_NuovoDiretto")
        Me.btnFAbbisogniElettrici_NuovoDiretto.SubItemsExpandWidth = 14
        '
        'btnFAbbisogniElettrici_Apparecchio
        '
        Me.btnFAbbisogniElettrici_Apparecchio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_Apparecchio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_Apparecchio.Name = "btnFAbbisogniElettrici_Apparecchio"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_Apparecchio, "btnFAbbisogniElettrici_Apparecchio")
        Me.btnFAbbisogniElettrici_Apparecchio.SubItemsExpandWidth = 14
        '
        'btnFAbbisogniElettrici_Elimina
        '
        Me.btnFAbbisogniElettrici_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_Elimina.Name = "btnFAbbisogniElettrici_Elimina"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_Elimina, "btnFAbbisogniElettrici_Elimina")
        Me.btnFAbbisogniElettrici_Elimina.SubItemsExpandWidth = 14
        '
        'btnFAbbisogniElettrici_Duplica
        '
        Me.btnFAbbisogniElettrici_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_Duplica.Name = "btnFAbbisogniElettrici_Duplica"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_Duplica, "btnFAbbisogniElettrici_Duplica")
        Me.btnFAbbisogniElettrici_Duplica.SubItemsExpandWidth = 14
        '
        'btnFAbbisogniElettrici_Converti
        '
        Me.btnFAbbisogniElettrici_Converti.BeginGroup = True
        Me.btnFAbbisogniElettrici_Converti.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_Converti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_Converti.Name = "btnFAbbisogniElettrici_Converti"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_Converti, "btnFAbbisogniElettrici_Converti")
        Me.btnFAbbisogniElettrici_Converti.SubItemsExpandWidth = 14
        '
        'btnFAbbisogniElettrici_Bollette
        '
        Me.btnFAbbisogniElettrici_Bollette.BeginGroup = True
        Me.btnFAbbisogniElettrici_Bollette.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFAbbisogniElettrici_Bollette.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnFAbbisogniElettrici_Bollette.Name = "btnFAbbisogniElettrici_Bollette"
        resources.ApplyResources(Me.btnFAbbisogniElettrici_Bollette, "btnFAbbisogniElettrici_Bollette")
        Me.btnFAbbisogniElettrici_Bollette.SubItemsExpandWidth = 14
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonPanel4.Controls.Add(Me.RibbonBarPannello_Last)
        Me.RibbonPanel4.Controls.Add(Me.RibbonBarPannello_Archivio)
        resources.ApplyResources(Me.RibbonPanel4, "RibbonPanel4")
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel4.StretchLastRibbonBar = True
        Me.RibbonPanel4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarPannello_Last
        '
        Me.RibbonBarPannello_Last.AutoOverflowEnabled = True
        Me.RibbonBarPannello_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarPannello_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarPannello_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarPannello_Last, "RibbonBarPannello_Last")
        Me.RibbonBarPannello_Last.DragDropSupport = True
        Me.RibbonBarPannello_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarPannello_Last.Name = "RibbonBarPannello_Last"
        Me.RibbonBarPannello_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarPannello_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarPannello_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarPannello_Archivio
        '
        Me.RibbonBarPannello_Archivio.AutoOverflowEnabled = True
        Me.RibbonBarPannello_Archivio.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarPannello_Archivio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarPannello_Archivio.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarPannello_Archivio, "RibbonBarPannello_Archivio")
        Me.RibbonBarPannello_Archivio.DragDropSupport = True
        Me.RibbonBarPannello_Archivio.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPannello_ArchivioPannelli, Me.btnPannello_ArchivioPannelliNuovo, Me.btnPannello_ArchivioBatterie, Me.btnPannello_ArchivioBatterieNuova})
        Me.RibbonBarPannello_Archivio.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarPannello_Archivio.Name = "RibbonBarPannello_Archivio"
        Me.RibbonBarPannello_Archivio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarPannello_Archivio.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarPannello_Archivio.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnPannello_ArchivioPannelli
        '
        Me.btnPannello_ArchivioPannelli.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPannello_ArchivioPannelli.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPannello_ArchivioPannelli.Name = "btnPannello_ArchivioPannelli"
        resources.ApplyResources(Me.btnPannello_ArchivioPannelli, "btnPannello_ArchivioPannelli")
        Me.btnPannello_ArchivioPannelli.SubItemsExpandWidth = 14
        '
        'btnPannello_ArchivioPannelliNuovo
        '
        Me.btnPannello_ArchivioPannelliNuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPannello_ArchivioPannelliNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPannello_ArchivioPannelliNuovo.Name = "btnPannello_ArchivioPannelliNuovo"
        resources.ApplyResources(Me.btnPannello_ArchivioPannelliNuovo, "btnPannello_ArchivioPannelliNuovo")
        Me.btnPannello_ArchivioPannelliNuovo.SubItemsExpandWidth = 14
        '
        'btnPannello_ArchivioBatterie
        '
        Me.btnPannello_ArchivioBatterie.BeginGroup = True
        Me.btnPannello_ArchivioBatterie.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPannello_ArchivioBatterie.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPannello_ArchivioBatterie.Name = "btnPannello_ArchivioBatterie"
        resources.ApplyResources(Me.btnPannello_ArchivioBatterie, "btnPannello_ArchivioBatterie")
        Me.btnPannello_ArchivioBatterie.SubItemsExpandWidth = 14
        '
        'btnPannello_ArchivioBatterieNuova
        '
        Me.btnPannello_ArchivioBatterieNuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPannello_ArchivioBatterieNuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPannello_ArchivioBatterieNuova.Name = "btnPannello_ArchivioBatterieNuova"
        resources.ApplyResources(Me.btnPannello_ArchivioBatterieNuova, "btnPannello_ArchivioBatterieNuova")
        Me.btnPannello_ArchivioBatterieNuova.SubItemsExpandWidth = 14
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonPanel3.Controls.Add(Me.RibbonBarCalcolo_Last)
        Me.RibbonPanel3.Controls.Add(Me.RibbonBarCalcolo_Calcolo)
        resources.ApplyResources(Me.RibbonPanel3, "RibbonPanel3")
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.StretchLastRibbonBar = True
        Me.RibbonPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCalcolo_Last
        '
        Me.RibbonBarCalcolo_Last.AutoOverflowEnabled = True
        Me.RibbonBarCalcolo_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Last, "RibbonBarCalcolo_Last")
        Me.RibbonBarCalcolo_Last.DragDropSupport = True
        Me.RibbonBarCalcolo_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Last.Name = "RibbonBarCalcolo_Last"
        Me.RibbonBarCalcolo_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCalcolo_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCalcolo_Calcolo
        '
        Me.RibbonBarCalcolo_Calcolo.AutoOverflowEnabled = True
        Me.RibbonBarCalcolo_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarCalcolo_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Calcolo, "RibbonBarCalcolo_Calcolo")
        Me.RibbonBarCalcolo_Calcolo.DragDropSupport = True
        Me.RibbonBarCalcolo_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_CircularProgressItemCalcolo, Me.btnCalcolo_Calcola, Me.btnCalcolo_Relazione})
        Me.RibbonBarCalcolo_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Calcolo.Name = "RibbonBarCalcolo_Calcolo"
        Me.RibbonBarCalcolo_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarCalcolo_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcolo_CircularProgressItemCalcolo
        '
        Me.btnCalcolo_CircularProgressItemCalcolo.Name = "btnCalcolo_CircularProgressItemCalcolo"
        resources.ApplyResources(Me.btnCalcolo_CircularProgressItemCalcolo, "btnCalcolo_CircularProgressItemCalcolo")
        Me.btnCalcolo_CircularProgressItemCalcolo.Visible = False
        '
        'btnCalcolo_Calcola
        '
        Me.btnCalcolo_Calcola.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Calcola.Name = "btnCalcolo_Calcola"
        Me.btnCalcolo_Calcola.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Calcola, "btnCalcolo_Calcola")
        '
        'btnCalcolo_Relazione
        '
        Me.btnCalcolo_Relazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Relazione.Name = "btnCalcolo_Relazione"
        Me.btnCalcolo_Relazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Relazione, "btnCalcolo_Relazione")
        '
        'RibbonPanel7
        '
        Me.RibbonPanel7.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonPanel7.Controls.Add(Me.RibbonBarBonus_Last2)
        Me.RibbonPanel7.Controls.Add(Me.RibbonBarBonus_CER)
        Me.RibbonPanel7.Controls.Add(Me.RibbonBarBonus_15459)
        Me.RibbonPanel7.Controls.Add(Me.RibbonBarBonus_Strumenti)
        resources.ApplyResources(Me.RibbonPanel7, "RibbonPanel7")
        Me.RibbonPanel7.Name = "RibbonPanel7"
        Me.RibbonPanel7.StretchLastRibbonBar = True
        Me.RibbonPanel7.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel7.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel7.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarBonus_Last2
        '
        Me.RibbonBarBonus_Last2.AutoOverflowEnabled = True
        Me.RibbonBarBonus_Last2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarBonus_Last2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_Last2.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBonus_Last2, "RibbonBarBonus_Last2")
        Me.RibbonBarBonus_Last2.DragDropSupport = True
        Me.RibbonBarBonus_Last2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBonus_Last2.Name = "RibbonBarBonus_Last2"
        Me.RibbonBarBonus_Last2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarBonus_Last2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_Last2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarBonus_CER
        '
        Me.RibbonBarBonus_CER.AutoOverflowEnabled = True
        Me.RibbonBarBonus_CER.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarBonus_CER.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_CER.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBonus_CER, "RibbonBarBonus_CER")
        Me.RibbonBarBonus_CER.DragDropSupport = True
        Me.RibbonBarBonus_CER.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBonus_StudioFattibilità, Me.btnBonus_DettagliAutoconsumo})
        Me.RibbonBarBonus_CER.Name = "RibbonBarBonus_CER"
        Me.RibbonBarBonus_CER.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarBonus_CER.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_CER.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnBonus_StudioFattibilità
        '
        Me.btnBonus_StudioFattibilità.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBonus_StudioFattibilità.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBonus_StudioFattibilità.Name = "btnBonus_StudioFattibilità"
        resources.ApplyResources(Me.btnBonus_StudioFattibilità, "btnBonus_StudioFattibilità")
        Me.btnBonus_StudioFattibilità.SubItemsExpandWidth = 14
        '
        'RibbonBarBonus_15459
        '
        Me.RibbonBarBonus_15459.AutoOverflowEnabled = True
        Me.RibbonBarBonus_15459.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarBonus_15459.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_15459.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBonus_15459, "RibbonBarBonus_15459")
        Me.RibbonBarBonus_15459.DragDropSupport = True
        Me.RibbonBarBonus_15459.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBonus_15459, Me.btnBonus_Stampa15459})
        Me.RibbonBarBonus_15459.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBonus_15459.Name = "RibbonBarBonus_15459"
        Me.RibbonBarBonus_15459.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarBonus_15459.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_15459.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnBonus_15459
        '
        Me.btnBonus_15459.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBonus_15459.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBonus_15459.Name = "btnBonus_15459"
        resources.ApplyResources(Me.btnBonus_15459, "btnBonus_15459")
        Me.btnBonus_15459.SubItemsExpandWidth = 14
        '
        'btnBonus_Stampa15459
        '
        Me.btnBonus_Stampa15459.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBonus_Stampa15459.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBonus_Stampa15459.Name = "btnBonus_Stampa15459"
        Me.btnBonus_Stampa15459.SubItemsExpandWidth = 14
        '
        'RibbonBarBonus_Strumenti
        '
        Me.RibbonBarBonus_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarBonus_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarBonus_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBonus_Strumenti, "RibbonBarBonus_Strumenti")
        Me.RibbonBarBonus_Strumenti.DragDropSupport = True
        Me.RibbonBarBonus_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBonus_Parametri, Me.btnBonus_Stampa})
        Me.RibbonBarBonus_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBonus_Strumenti.Name = "RibbonBarBonus_Strumenti"
        Me.RibbonBarBonus_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBarBonus_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBonus_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnBonus_Parametri
        '
        Me.btnBonus_Parametri.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBonus_Parametri.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBonus_Parametri.Name = "btnBonus_Parametri"
        resources.ApplyResources(Me.btnBonus_Parametri, "btnBonus_Parametri")
        Me.btnBonus_Parametri.SubItemsExpandWidth = 14
        '
        'btnBonus_Stampa
        '
        Me.btnBonus_Stampa.BeginGroup = True
        Me.btnBonus_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBonus_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBonus_Stampa.Name = "btnBonus_Stampa"
        resources.ApplyResources(Me.btnBonus_Stampa, "btnBonus_Stampa")
        Me.btnBonus_Stampa.SubItemsExpandWidth = 14
        '
        'ApplicationButton1
        '
        Me.ApplicationButton1.AutoExpandOnClick = True
        Me.ApplicationButton1.BackstageTab = Me.superTabControl1
        Me.ApplicationButton1.CanCustomize = False
        Me.ApplicationButton1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ApplicationButton1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.ApplicationButton1.Image = CType(resources.GetObject("ApplicationButton1.Image"), System.Drawing.Image)
        Me.ApplicationButton1.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ApplicationButton1.ImagePaddingHorizontal = 0
        Me.ApplicationButton1.ImagePaddingVertical = 1
        Me.ApplicationButton1.Name = "ApplicationButton1"
        Me.ApplicationButton1.ShowSubItems = False
        resources.ApplyResources(Me.ApplicationButton1, "ApplicationButton1")
        '
        'TABDatiGenerali
        '
        Me.TABDatiGenerali.Checked = True
        Me.TABDatiGenerali.Name = "TABDatiGenerali"
        Me.TABDatiGenerali.Panel = Me.RibbonPanel2
        resources.ApplyResources(Me.TABDatiGenerali, "TABDatiGenerali")
        '
        'TabCartaSolare
        '
        Me.TabCartaSolare.Name = "TabCartaSolare"
        Me.TabCartaSolare.Panel = Me.RibbonPanel5
        resources.ApplyResources(Me.TabCartaSolare, "TabCartaSolare")
        '
        'TabCarico
        '
        Me.TabCarico.Name = "TabCarico"
        Me.TabCarico.Panel = Me.RibbonPanel6
        resources.ApplyResources(Me.TabCarico, "TabCarico")
        '
        'TabPannello
        '
        Me.TabPannello.Name = "TabPannello"
        Me.TabPannello.Panel = Me.RibbonPanel4
        resources.ApplyResources(Me.TabPannello, "TabPannello")
        '
        'TabCalcolo
        '
        Me.TabCalcolo.Name = "TabCalcolo"
        Me.TabCalcolo.Panel = Me.RibbonPanel3
        resources.ApplyResources(Me.TabCalcolo, "TabCalcolo")
        '
        'TabBonus
        '
        Me.TabBonus.Name = "TabBonus"
        Me.TabBonus.Panel = Me.RibbonPanel7
        resources.ApplyResources(Me.TabBonus, "TabBonus")
        '
        'btnHelp
        '
        Me.btnHelp.AutoExpandOnClick = True
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnHelp_Schermata, Me.btnHelp_FAQ, Me.txtSearchForHelp, Me.btnHelp_YouTube, Me.btnHelp_Forum, Me.btnHelp_VideoCORSO, Me.btnHelp_DatiStudio, Me.btnHelp_Abbonamento, Me.btnHelp_Cloud, Me.btnHelp_Proxy, Me.btnHelp_Manuale, Me.btnHelp_Esempi, Me.btnHelp_PrintScreen, Me.btnHelp_ZIPArchivio, Me.btnHelp_ReportABug, Me.btnHelp_Java, Me.btnHelp_HaspLog, Me.btnHelp_Autoupdate, Me.btnHelp_News, Me.btnHelp_AssistenzaRemota, Me.btnHelp_UpLoad})
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        '
        'btnHelp_Schermata
        '
        Me.btnHelp_Schermata.FontBold = True
        Me.btnHelp_Schermata.Name = "btnHelp_Schermata"
        Me.btnHelp_Schermata.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.btnHelp_Schermata.SubItemsExpandWidth = 8
        resources.ApplyResources(Me.btnHelp_Schermata, "btnHelp_Schermata")
        '
        'btnHelp_FAQ
        '
        Me.btnHelp_FAQ.BeginGroup = True
        Me.btnHelp_FAQ.Name = "btnHelp_FAQ"
        Me.btnHelp_FAQ.SymbolSize = 16.0!
        resources.ApplyResources(Me.btnHelp_FAQ, "btnHelp_FAQ")
        '
        'txtSearchForHelp
        '
        resources.ApplyResources(Me.txtSearchForHelp, "txtSearchForHelp")
        Me.txtSearchForHelp.Name = "txtSearchForHelp"
        Me.txtSearchForHelp.TextBoxWidth = 250
        Me.txtSearchForHelp.WatermarkColor = System.Drawing.SystemColors.GrayText
        Me.txtSearchForHelp.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'btnHelp_YouTube
        '
        Me.btnHelp_YouTube.Name = "btnHelp_YouTube"
        resources.ApplyResources(Me.btnHelp_YouTube, "btnHelp_YouTube")
        '
        'btnHelp_Forum
        '
        Me.btnHelp_Forum.Name = "btnHelp_Forum"
        resources.ApplyResources(Me.btnHelp_Forum, "btnHelp_Forum")
        '
        'btnHelp_VideoCORSO
        '
        Me.btnHelp_VideoCORSO.Name = "btnHelp_VideoCORSO"
        resources.ApplyResources(Me.btnHelp_VideoCORSO, "btnHelp_VideoCORSO")
        '
        'btnHelp_DatiStudio
        '
        Me.btnHelp_DatiStudio.BeginGroup = True
        Me.btnHelp_DatiStudio.Name = "btnHelp_DatiStudio"
        resources.ApplyResources(Me.btnHelp_DatiStudio, "btnHelp_DatiStudio")
        '
        'btnHelp_Abbonamento
        '
        Me.btnHelp_Abbonamento.Name = "btnHelp_Abbonamento"
        Me.btnHelp_Abbonamento.SymbolColor = System.Drawing.Color.Red
        Me.btnHelp_Abbonamento.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.btnHelp_Abbonamento, "btnHelp_Abbonamento")
        '
        'btnHelp_Cloud
        '
        Me.btnHelp_Cloud.Name = "btnHelp_Cloud"
        resources.ApplyResources(Me.btnHelp_Cloud, "btnHelp_Cloud")
        '
        'btnHelp_Proxy
        '
        Me.btnHelp_Proxy.Name = "btnHelp_Proxy"
        resources.ApplyResources(Me.btnHelp_Proxy, "btnHelp_Proxy")
        '
        'btnHelp_Manuale
        '
        Me.btnHelp_Manuale.BeginGroup = True
        Me.btnHelp_Manuale.Name = "btnHelp_Manuale"
        resources.ApplyResources(Me.btnHelp_Manuale, "btnHelp_Manuale")
        '
        'btnHelp_Esempi
        '
        Me.btnHelp_Esempi.Name = "btnHelp_Esempi"
        resources.ApplyResources(Me.btnHelp_Esempi, "btnHelp_Esempi")
        '
        'btnHelp_PrintScreen
        '
        Me.btnHelp_PrintScreen.Name = "btnHelp_PrintScreen"
        resources.ApplyResources(Me.btnHelp_PrintScreen, "btnHelp_PrintScreen")
        '
        'btnHelp_ZIPArchivio
        '
        Me.btnHelp_ZIPArchivio.Name = "btnHelp_ZIPArchivio"
        resources.ApplyResources(Me.btnHelp_ZIPArchivio, "btnHelp_ZIPArchivio")
        '
        'btnHelp_ReportABug
        '
        Me.btnHelp_ReportABug.Name = "btnHelp_ReportABug"
        resources.ApplyResources(Me.btnHelp_ReportABug, "btnHelp_ReportABug")
        Me.btnHelp_ReportABug.Visible = False
        '
        'btnHelp_Java
        '
        Me.btnHelp_Java.Name = "btnHelp_Java"
        resources.ApplyResources(Me.btnHelp_Java, "btnHelp_Java")
        '
        'btnHelp_HaspLog
        '
        Me.btnHelp_HaspLog.Name = "btnHelp_HaspLog"
        resources.ApplyResources(Me.btnHelp_HaspLog, "btnHelp_HaspLog")
        '
        'btnHelp_Autoupdate
        '
        Me.btnHelp_Autoupdate.BeginGroup = True
        Me.btnHelp_Autoupdate.Name = "btnHelp_Autoupdate"
        resources.ApplyResources(Me.btnHelp_Autoupdate, "btnHelp_Autoupdate")
        '
        'btnHelp_News
        '
        Me.btnHelp_News.BeginGroup = True
        Me.btnHelp_News.Name = "btnHelp_News"
        resources.ApplyResources(Me.btnHelp_News, "btnHelp_News")
        '
        'btnHelp_AssistenzaRemota
        '
        Me.btnHelp_AssistenzaRemota.BeginGroup = True
        Me.btnHelp_AssistenzaRemota.Name = "btnHelp_AssistenzaRemota"
        resources.ApplyResources(Me.btnHelp_AssistenzaRemota, "btnHelp_AssistenzaRemota")
        '
        'btnHelp_UpLoad
        '
        Me.btnHelp_UpLoad.Name = "btnHelp_UpLoad"
        resources.ApplyResources(Me.btnHelp_UpLoad, "btnHelp_UpLoad")
        '
        'btnTop_Nuovo
        '
        Me.btnTop_Nuovo.Name = "btnTop_Nuovo"
        resources.ApplyResources(Me.btnTop_Nuovo, "btnTop_Nuovo")
        '
        'btnTop_Apri
        '
        Me.btnTop_Apri.Name = "btnTop_Apri"
        resources.ApplyResources(Me.btnTop_Apri, "btnTop_Apri")
        '
        'btnTop_Salva
        '
        Me.btnTop_Salva.Name = "btnTop_Salva"
        resources.ApplyResources(Me.btnTop_Salva, "btnTop_Salva")
        '
        'btnTop_calcola
        '
        Me.btnTop_calcola.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTop_calcola.Name = "btnTop_calcola"
        '
        'PanelCartaSolare2
        '
        Me.PanelCartaSolare2.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelCartaSolare2.Controls.Add(Me.FlowLayoutPanelCartaSolare)
        resources.ApplyResources(Me.PanelCartaSolare2, "PanelCartaSolare2")
        Me.PanelCartaSolare2.Name = "PanelCartaSolare2"
        '
        'FlowLayoutPanelCartaSolare
        '
        resources.ApplyResources(Me.FlowLayoutPanelCartaSolare, "FlowLayoutPanelCartaSolare")
        Me.FlowLayoutPanelCartaSolare.BackColor = System.Drawing.Color.Gainsboro
        Me.FlowLayoutPanelCartaSolare.Controls.Add(Me.RadioButtonSunChart_Cilindrica)
        Me.FlowLayoutPanelCartaSolare.Controls.Add(Me.RadioButtonSunChart_Circolare)
        Me.FlowLayoutPanelCartaSolare.Controls.Add(Me.RadioButtonSunChart_3D)
        Me.FlowLayoutPanelCartaSolare.Name = "FlowLayoutPanelCartaSolare"
        '
        'RadioButtonSunChart_Cilindrica
        '
        resources.ApplyResources(Me.RadioButtonSunChart_Cilindrica, "RadioButtonSunChart_Cilindrica")
        Me.RadioButtonSunChart_Cilindrica.BackColor = System.Drawing.Color.Gainsboro
        Me.RadioButtonSunChart_Cilindrica.Checked = True
        Me.RadioButtonSunChart_Cilindrica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonSunChart_Cilindrica.FlatAppearance.BorderSize = 0
        Me.RadioButtonSunChart_Cilindrica.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonSunChart_Cilindrica.Image = My.Resources.Resources.copertura_36
        Me.RadioButtonSunChart_Cilindrica.Name = "RadioButtonSunChart_Cilindrica"
        Me.RadioButtonSunChart_Cilindrica.TabStop = True
        Me.RadioButtonSunChart_Cilindrica.UseVisualStyleBackColor = False
        '
        'RadioButtonSunChart_Circolare
        '
        resources.ApplyResources(Me.RadioButtonSunChart_Circolare, "RadioButtonSunChart_Circolare")
        Me.RadioButtonSunChart_Circolare.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonSunChart_Circolare.FlatAppearance.BorderSize = 0
        Me.RadioButtonSunChart_Circolare.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonSunChart_Circolare.Image = My.Resources.Resources.carico_36
        Me.RadioButtonSunChart_Circolare.Name = "RadioButtonSunChart_Circolare"
        Me.RadioButtonSunChart_Circolare.UseVisualStyleBackColor = True
        '
        'RadioButtonSunChart_3D
        '
        resources.ApplyResources(Me.RadioButtonSunChart_3D, "RadioButtonSunChart_3D")
        Me.RadioButtonSunChart_3D.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonSunChart_3D.FlatAppearance.BorderSize = 0
        Me.RadioButtonSunChart_3D.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.RadioButtonSunChart_3D.Image = My.Resources.Resources.dlgs_36
        Me.RadioButtonSunChart_3D.Name = "RadioButtonSunChart_3D"
        Me.RadioButtonSunChart_3D.UseVisualStyleBackColor = True
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer8, Me.ItemContainer10})
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer8
        '
        Me.ItemContainer8.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.ItemSpacing = 0
        Me.ItemContainer8.Name = "ItemContainer8"
        Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer9, Me.GalleryContainer2})
        Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer9
        '
        Me.ItemContainer9.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer9.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem14, Me.ButtonItem15, Me.ButtonItem16, Me.ButtonItem17, Me.ButtonItem18, Me.ButtonItem19})
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem14
        '
        Me.ButtonItem14.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem14.Name = "ButtonItem14"
        Me.ButtonItem14.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem14, "ButtonItem14")
        '
        'ButtonItem15
        '
        Me.ButtonItem15.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem15.Name = "ButtonItem15"
        Me.ButtonItem15.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem15, "ButtonItem15")
        '
        'ButtonItem16
        '
        Me.ButtonItem16.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem16.Name = "ButtonItem16"
        Me.ButtonItem16.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem16, "ButtonItem16")
        '
        'ButtonItem17
        '
        Me.ButtonItem17.BeginGroup = True
        Me.ButtonItem17.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem17.Name = "ButtonItem17"
        Me.ButtonItem17.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem17, "ButtonItem17")
        '
        'ButtonItem18
        '
        Me.ButtonItem18.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem18.Name = "ButtonItem18"
        Me.ButtonItem18.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem18, "ButtonItem18")
        '
        'ButtonItem19
        '
        Me.ButtonItem19.BeginGroup = True
        Me.ButtonItem19.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem19.Name = "ButtonItem19"
        Me.ButtonItem19.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem19, "ButtonItem19")
        '
        'GalleryContainer2
        '
        Me.GalleryContainer2.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer2.EnableGalleryPopup = False
        Me.GalleryContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer2.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer2.MultiLine = False
        Me.GalleryContainer2.Name = "GalleryContainer2"
        Me.GalleryContainer2.PopupUsesStandardScrollbars = False
        Me.GalleryContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.ButtonItem20, Me.ButtonItem21, Me.ButtonItem22, Me.ButtonItem23, Me.ButtonItem24})
        Me.GalleryContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem1
        '
        Me.LabelItem1.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem1.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.LabelItem1.CanCustomize = False
        Me.LabelItem1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.PaddingBottom = 2
        Me.LabelItem1.PaddingTop = 2
        Me.LabelItem1.Stretch = True
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        '
        'ButtonItem20
        '
        Me.ButtonItem20.Name = "ButtonItem20"
        resources.ApplyResources(Me.ButtonItem20, "ButtonItem20")
        '
        'ButtonItem21
        '
        Me.ButtonItem21.Name = "ButtonItem21"
        resources.ApplyResources(Me.ButtonItem21, "ButtonItem21")
        '
        'ButtonItem22
        '
        Me.ButtonItem22.Name = "ButtonItem22"
        resources.ApplyResources(Me.ButtonItem22, "ButtonItem22")
        '
        'ButtonItem23
        '
        Me.ButtonItem23.Name = "ButtonItem23"
        resources.ApplyResources(Me.ButtonItem23, "ButtonItem23")
        '
        'ButtonItem24
        '
        Me.ButtonItem24.Name = "ButtonItem24"
        resources.ApplyResources(Me.ButtonItem24, "ButtonItem24")
        '
        'ItemContainer10
        '
        Me.ItemContainer10.BackgroundStyle.Class = "RibbonFileMenuBottomContainer"
        Me.ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer10.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer10.Name = "ItemContainer10"
        Me.ItemContainer10.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem25, Me.ButtonItem26})
        Me.ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem25
        '
        Me.ButtonItem25.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem25.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonItem25.Name = "ButtonItem25"
        Me.ButtonItem25.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem25, "ButtonItem25")
        '
        'ButtonItem26
        '
        Me.ButtonItem26.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem26.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonItem26.Name = "ButtonItem26"
        Me.ButtonItem26.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem26, "ButtonItem26")
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer4})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.ItemSpacing = 0
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.GalleryContainer1})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem2
        '
        Me.ButtonItem2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.BeginGroup = True
        Me.ButtonItem5.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.BeginGroup = True
        Me.ButtonItem7.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'GalleryContainer1
        '
        Me.GalleryContainer1.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer1.EnableGalleryPopup = False
        Me.GalleryContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer1.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer1.MultiLine = False
        Me.GalleryContainer1.Name = "GalleryContainer1"
        Me.GalleryContainer1.PopupUsesStandardScrollbars = False
        Me.GalleryContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.labelItem8, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem10, Me.ButtonItem11})
        Me.GalleryContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'labelItem8
        '
        Me.labelItem8.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem8.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.labelItem8.CanCustomize = False
        Me.labelItem8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelItem8.Name = "labelItem8"
        Me.labelItem8.PaddingBottom = 2
        Me.labelItem8.PaddingTop = 2
        Me.labelItem8.Stretch = True
        resources.ApplyResources(Me.labelItem8, "labelItem8")
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Name = "ButtonItem8"
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        resources.ApplyResources(Me.ButtonItem9, "ButtonItem9")
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        resources.ApplyResources(Me.ButtonItem10, "ButtonItem10")
        '
        'ButtonItem11
        '
        Me.ButtonItem11.Name = "ButtonItem11"
        resources.ApplyResources(Me.ButtonItem11, "ButtonItem11")
        '
        'ItemContainer4
        '
        Me.ItemContainer4.BackgroundStyle.Class = "RibbonFileMenuBottomContainer"
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem12, Me.ButtonItem13})
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem12
        '
        Me.ButtonItem12.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem12.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonItem12.Name = "ButtonItem12"
        Me.ButtonItem12.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem12, "ButtonItem12")
        '
        'ButtonItem13
        '
        Me.ButtonItem13.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem13.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonItem13.Name = "ButtonItem13"
        Me.ButtonItem13.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem13, "ButtonItem13")
        '
        'ButtonItem27
        '
        Me.ButtonItem27.Name = "ButtonItem27"
        resources.ApplyResources(Me.ButtonItem27, "ButtonItem27")
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer11
        '
        Me.ItemContainer11.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer11.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer11.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer11.Name = "ItemContainer11"
        Me.ItemContainer11.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem28, Me.ButtonItem29, Me.ButtonItem30, Me.ButtonItem31, Me.ButtonItem32, Me.ButtonItem33})
        Me.ItemContainer11.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem28
        '
        Me.ButtonItem28.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem28.Image = CType(resources.GetObject("ButtonItem28.Image"), System.Drawing.Image)
        Me.ButtonItem28.Name = "ButtonItem28"
        Me.ButtonItem28.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem28, "ButtonItem28")
        '
        'ButtonItem29
        '
        Me.ButtonItem29.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem29.Image = CType(resources.GetObject("ButtonItem29.Image"), System.Drawing.Image)
        Me.ButtonItem29.Name = "ButtonItem29"
        Me.ButtonItem29.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem29, "ButtonItem29")
        '
        'ButtonItem30
        '
        Me.ButtonItem30.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem30.Image = CType(resources.GetObject("ButtonItem30.Image"), System.Drawing.Image)
        Me.ButtonItem30.Name = "ButtonItem30"
        Me.ButtonItem30.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem30, "ButtonItem30")
        '
        'ButtonItem31
        '
        Me.ButtonItem31.BeginGroup = True
        Me.ButtonItem31.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem31.Image = CType(resources.GetObject("ButtonItem31.Image"), System.Drawing.Image)
        Me.ButtonItem31.Name = "ButtonItem31"
        Me.ButtonItem31.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem31, "ButtonItem31")
        '
        'ButtonItem32
        '
        Me.ButtonItem32.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem32.Image = CType(resources.GetObject("ButtonItem32.Image"), System.Drawing.Image)
        Me.ButtonItem32.Name = "ButtonItem32"
        Me.ButtonItem32.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem32, "ButtonItem32")
        '
        'ButtonItem33
        '
        Me.ButtonItem33.BeginGroup = True
        Me.ButtonItem33.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem33.Image = CType(resources.GetObject("ButtonItem33.Image"), System.Drawing.Image)
        Me.ButtonItem33.Name = "ButtonItem33"
        Me.ButtonItem33.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem33, "ButtonItem33")
        '
        'GalleryContainer3
        '
        Me.GalleryContainer3.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
        Me.GalleryContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer3.EnableGalleryPopup = False
        Me.GalleryContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.GalleryContainer3.MinimumSize = New System.Drawing.Size(180, 240)
        Me.GalleryContainer3.MultiLine = False
        Me.GalleryContainer3.Name = "GalleryContainer3"
        Me.GalleryContainer3.PopupUsesStandardScrollbars = False
        Me.GalleryContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem2
        '
        Me.LabelItem2.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem2.BorderType = DevComponents.DotNetBar.eBorderType.Etched
        Me.LabelItem2.CanCustomize = False
        Me.LabelItem2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelItem2.Name = "LabelItem2"
        '
        'ToolStripButton1
        '
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'PanelCaricoElettrico
        '
        Me.PanelCaricoElettrico.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelCaricoElettrico.Controls.Add(Me.CtrFabbisognoElettrico1)
        resources.ApplyResources(Me.PanelCaricoElettrico, "PanelCaricoElettrico")
        Me.PanelCaricoElettrico.Name = "PanelCaricoElettrico"
        '
        'CtrFabbisognoElettrico1
        '
        Me.CtrFabbisognoElettrico1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrFabbisognoElettrico1, "CtrFabbisognoElettrico1")
        Me.CtrFabbisognoElettrico1.Name = "CtrFabbisognoElettrico1"
        '
        'PanelBonusFiscali
        '
        resources.ApplyResources(Me.PanelBonusFiscali, "PanelBonusFiscali")
        Me.PanelBonusFiscali.Name = "PanelBonusFiscali"
        '
        'PanelAttendere
        '
        Me.PanelAttendere.Controls.Add(Me.Label32)
        resources.ApplyResources(Me.PanelAttendere, "PanelAttendere")
        Me.PanelAttendere.Name = "PanelAttendere"
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'ItemPanelHelp
        '
        '
        '
        '
        Me.ItemPanelHelp.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanelHelp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanelHelp.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ItemPanelHelp, "ItemPanelHelp")
        Me.ItemPanelHelp.DragDropSupport = True
        Me.ItemPanelHelp.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanelHelp.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanelHelp.Name = "ItemPanelHelp"
        '
        'btnBonus_DettagliAutoconsumo
        '
        Me.btnBonus_DettagliAutoconsumo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBonus_DettagliAutoconsumo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnBonus_DettagliAutoconsumo.Name = "btnBonus_DettagliAutoconsumo"
        resources.ApplyResources(Me.btnBonus_DettagliAutoconsumo, "btnBonus_DettagliAutoconsumo")
        Me.btnBonus_DettagliAutoconsumo.SubItemsExpandWidth = 14
        '
        'frmSolareFotovoltaico
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.superTabControl1)
        Me.Controls.Add(Me.ItemPanelHelp)
        Me.Controls.Add(Me.PanelAttendere)
        Me.Controls.Add(Me.PanelPannelloFabbisogni)
        Me.Controls.Add(Me.PanelCartaSolare2)
        Me.Controls.Add(Me.PanelDatiGenerali)
        Me.Controls.Add(Me.PanelCaricoElettrico)
        Me.Controls.Add(Me.PanelBonusFiscali)
        Me.Controls.Add(Me.PanelRisultati)
        Me.Controls.Add(Me.PanelOKAnnulla_ChiamatoDaFuori)
        Me.Controls.Add(Me.ChartControl2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.KeyPreview = True
        Me.Name = "frmSolareFotovoltaico"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelPannello.ResumeLayout(False)
        Me.PanelPannello.PerformLayout()
        Me.PanelAccumulo.ResumeLayout(False)
        Me.PanelAccumulo.PerformLayout()
        CType(Me.txtNumAcc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSlorda.ResumeLayout(False)
        Me.PanelSlorda.PerformLayout()
        CType(Me.PictureBoxS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCalcoloAutomatico.ResumeLayout(False)
        Me.PanelCalcoloAutomatico.PerformLayout()
        Me.PanelCalcoloNONAutomatico.ResumeLayout(False)
        Me.PanelCalcoloNONAutomatico.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.pctSchema, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPannelli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelHeatMap.ResumeLayout(False)
        Me.PanelHeatMap.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.PanelOKAnnulla_ChiamatoDaFuori.ResumeLayout(False)
        CType(Me.superTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.superTabControl1.ResumeLayout(False)
        Me.superTabControlPanel1.ResumeLayout(False)
        Me.panelEx2.ResumeLayout(False)
        Me.panelEx1.ResumeLayout(False)
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelPannelloFabbisogni.ResumeLayout(False)
        Me.PanelPannelloFabbisogni.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanel2.ResumeLayout(False)
        Me.RibbonPanel5.ResumeLayout(False)
        Me.RibbonPanel6.ResumeLayout(False)
        Me.RibbonPanel4.ResumeLayout(False)
        Me.RibbonPanel3.ResumeLayout(False)
        Me.RibbonPanel7.ResumeLayout(False)
        Me.PanelCartaSolare2.ResumeLayout(False)
        Me.PanelCartaSolare2.PerformLayout()
        Me.FlowLayoutPanelCartaSolare.ResumeLayout(False)
        Me.PanelCaricoElettrico.ResumeLayout(False)
        Me.PanelAttendere.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
