Partial Class frm_Progetta
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Progetta))
        Dim StandardStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridCellInfo5 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim ToolTipInfo5 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        Dim ChartToolBarSaveItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSaveItem
        Dim ChartToolBarCopyItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarCopyItem
        Dim ChartToolBarPrintItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintItem
        Dim ChartToolBarPrintPreviewItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPrintPreviewItem
        Dim ChartToolBarSplitter1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter = New Syncfusion.Windows.Forms.Chart.ChartToolBarSplitter
        Dim ChartToolBarPaletteItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarPaletteItem
        Dim ChartToolBarStyleItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarStyleItem
        Dim ChartToolBarTypeItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarTypeItem
        Dim ChartToolBarSeries3DItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarSeries3DItem
        Dim ChartToolBarShowLegendItem1 As Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem = New Syncfusion.Windows.Forms.Chart.ChartToolBarShowLegendItem
        Dim StandardStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim StandardStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim ToolTipInfo3 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        Dim ToolTipInfo4 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        Dim StandardStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle17 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle18 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim StandardStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle19 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle20 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim HeaderStyle21 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Me.SplitContainerRight = New System.Windows.Forms.SplitContainer
        Me.SplitContainerLeft = New System.Windows.Forms.SplitContainer
        Me.PanelMateriali = New System.Windows.Forms.Panel
        Me.TWElencoMateriali = New DevComponents.AdvTree.AdvTree
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.PanelMateriali_Cerca = New System.Windows.Forms.Panel
        Me.cmbNorme = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtCercaMateriali = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.PanelMateriali_Aggiorna = New System.Windows.Forms.Panel
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line
        Me.PanelMateriali_Strati = New System.Windows.Forms.Panel
        Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.PanelMateriali_LabelEsterno = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.PanelMateriali_Risultati = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.lblC1 = New System.Windows.Forms.Label
        Me.lblC2 = New System.Windows.Forms.Label
        Me.lblYIE = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblU = New System.Windows.Forms.Label
        Me.lblS = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.lblR = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.TextControl1 = New TXTextControl.TextControl
        Me.PanelMateriali_LabelInterno = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.SplitContainerGlaser = New System.Windows.Forms.SplitContainer
        Me.PanelIgro = New System.Windows.Forms.Panel
        Me.PicGlaser = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cmbToolMese = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.TabControlAdvGlaser = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.TabPageAdv10 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.PanelVerifica = New System.Windows.Forms.Panel
        Me.PicTrasmittanza = New System.Windows.Forms.PictureBox
        Me.SplitContainerSfasamento = New System.Windows.Forms.SplitContainer
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl
        Me.ExpandablePanelSfasamentoTabella = New DevComponents.DotNetBar.ExpandablePanel
        Me.foglioTabellaT = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ExpandablePanelSfasamentoRisultati = New DevComponents.DotNetBar.ExpandablePanel
        Me.foglioSfasamento = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Panel_NonVetro = New System.Windows.Forms.Panel
        Me.ButLucchetto = New DevComponents.DotNetBar.ButtonX
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbColore = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblColore = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelPavimento_btrg = New System.Windows.Forms.Panel
        Me.cmbAmbienteConfinante_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtBtrg_11300 = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtB = New System.Windows.Forms.TextBox
        Me.txtH = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbAmbienteEsterno = New System.Windows.Forms.ComboBox
        Me.txtBtr_x = New System.Windows.Forms.TextBox
        Me.lblBtrx = New System.Windows.Forms.Label
        Me.btnColore = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAngolo = New System.Windows.Forms.TextBox
        Me.Panel_RelX = New System.Windows.Forms.Panel
        Me.cmbComune = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbLimiti = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbAnno = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel
        Me.chkIgro = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkTrasmittanza = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkSfasa = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TabInfo = New System.Windows.Forms.TextBox
        Me.lblNome = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.lblDisposizione = New System.Windows.Forms.Label
        Me.lblTipo = New System.Windows.Forms.Label
        Me.txtImmagineAlternativa = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.PreferitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RimuoviDaiPreferitiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.EliminaPacchettoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.floatOrdinaMateriale = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DescrizioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LambdaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CapacitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControlAdvMain = New Syncfusion.Windows.Forms.Tools.TabControlAdv
        Me.TabPageAdvDatiGenerali = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.PanelImmagine = New System.Windows.Forms.Panel
        Me.pctImmagine = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNuova_copertina = New System.Windows.Forms.ToolStripButton
        Me.btnModifica_Copertina = New System.Windows.Forms.ToolStripButton
        Me.btnEliminaCopertina = New System.Windows.Forms.ToolStripButton
        Me.PanelNome = New System.Windows.Forms.Panel
        Me.ExpandablePanelComputo = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelMite = New System.Windows.Forms.Panel
        Me.Label113 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.txtCostoTotale = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.txtCostoIVA = New RensaTra.Controlli.LogicalTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtCostoNonMite = New RensaTra.Controlli.LogicalTextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtCostoMite = New RensaTra.Controlli.LogicalTextBox
        Me.cmbMite = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtMite = New System.Windows.Forms.Label
        Me.lblMite = New System.Windows.Forms.Label
        Me.ExpandablePanelTrasmittanza = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelCip = New System.Windows.Forms.Panel
        Me.txtCip = New RensaTra.Controlli.LogicalTextBox
        Me.lblCip = New System.Windows.Forms.Label
        Me.chkCip = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelIntervento = New System.Windows.Forms.Panel
        Me.CmbIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.tipIntervento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblisolamento = New System.Windows.Forms.Label
        Me.chkIntervento = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel_ChkVerifiche = New System.Windows.Forms.Panel
        Me.tipVerificheAuto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtboxUprima = New System.Windows.Forms.TextBox
        Me.PanelOrientamento = New System.Windows.Forms.Panel
        Me.chkGlaserAuto = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbOrientamento = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label9 = New System.Windows.Forms.Label
        Me.LabelUprima = New System.Windows.Forms.Label
        Me.chkVerificheAutomatiche = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.ExpandablePanelDatiGenerali = New DevComponents.DotNetBar.ExpandablePanel
        Me.txtCodice = New System.Windows.Forms.TextBox
        Me.PanelDatiGenerali = New System.Windows.Forms.TableLayoutPanel
        Me.PanelCC = New System.Windows.Forms.Panel
        Me.LinkLabelCC = New System.Windows.Forms.LinkLabel
        Me.PanelTerreno = New System.Windows.Forms.Panel
        Me.cmbTerreno = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label37 = New System.Windows.Forms.Label
        Me.Panelnote = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPercorso = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label55 = New System.Windows.Forms.Label
        Me.PanelVetro = New System.Windows.Forms.Panel
        Me.Label40 = New System.Windows.Forms.Label
        Me.PanelMuroTrombe = New System.Windows.Forms.Panel
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtAc = New System.Windows.Forms.TextBox
        Me.chkMuroTrombe = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label52 = New System.Windows.Forms.Label
        Me.chkMuroTrombe_Opaca = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtTInt = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtVv_sw = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.PanelArea = New System.Windows.Forms.Panel
        Me.PanelTipo = New System.Windows.Forms.Panel
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbDisposizione = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkRiuso = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.CheckPreferita = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblYIE1 = New System.Windows.Forms.Label
        Me.lblC21 = New System.Windows.Forms.Label
        Me.lblC11 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.lblS1 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.lblU1 = New System.Windows.Forms.Label
        Me.lblR1 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.TabPageAdvGeometria = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAdvSfasa = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAdvRC = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.ExpandableDinamicoNaevlarix = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GridControlNodi = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ExpandableDinamico = New DevComponents.DotNetBar.ExpandablePanel
        Me.PanelMotoreOrario = New System.Windows.Forms.Panel
        Me.chkAlfaSol = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.lblAlfaSol = New System.Windows.Forms.Label
        Me.txtAlfaSol = New System.Windows.Forms.TextBox
        Me.sfondo_KEli5 = New System.Windows.Forms.Label
        Me.sfondo_KEli4 = New System.Windows.Forms.Label
        Me.sfondo_KEli3 = New System.Windows.Forms.Label
        Me.sfondo_KEli2 = New System.Windows.Forms.Label
        Me.sfondo_KEli1 = New System.Windows.Forms.Label
        Me.sfondo_Heli4 = New System.Windows.Forms.Label
        Me.sfondo_Heli3 = New System.Windows.Forms.Label
        Me.sfondo_Heli2 = New System.Windows.Forms.Label
        Me.sfondo_Heli1 = New System.Windows.Forms.Label
        Me.sfondo_hri = New System.Windows.Forms.Label
        Me.sfondo_hci = New System.Windows.Forms.Label
        Me.sfondo_hce = New System.Windows.Forms.Label
        Me.sfondo_hre = New System.Windows.Forms.Label
        Me.PicSchemaRC = New System.Windows.Forms.PictureBox
        Me.btnCalcolaRC = New DevComponents.DotNetBar.ButtonX
        Me.btnCalcolaRC_Interna = New DevComponents.DotNetBar.ButtonItem
        Me.btnCalcolaRC_esterna = New DevComponents.DotNetBar.ButtonItem
        Me.btnCalcolaRC_distribuita = New DevComponents.DotNetBar.ButtonItem
        Me.btnCalcolaRC_centrale = New DevComponents.DotNetBar.ButtonItem
        Me.btnCalcolaRC_ie = New DevComponents.DotNetBar.ButtonItem
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.txtKEli1 = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.txtKEli2 = New System.Windows.Forms.TextBox
        Me.txtKEli3 = New System.Windows.Forms.TextBox
        Me.txtKEli4 = New System.Windows.Forms.TextBox
        Me.txtKEli5 = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.txtHeli1 = New System.Windows.Forms.TextBox
        Me.txtHeli2 = New System.Windows.Forms.TextBox
        Me.txtHeli3 = New System.Windows.Forms.TextBox
        Me.txtHeli4 = New System.Windows.Forms.TextBox
        Me.chkOrario_SchemaUtente = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txthci = New System.Windows.Forms.TextBox
        Me.txthri = New System.Windows.Forms.TextBox
        Me.txthce = New System.Windows.Forms.TextBox
        Me.txthre = New System.Windows.Forms.TextBox
        Me.TabPageAdvCAM = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.foglioCAM = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.chkDisCAM = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TabPageAdvDisegno = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.PanelStrumentiDisegno = New System.Windows.Forms.Panel
        Me.PanelRetini = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PanelRetiniColore = New System.Windows.Forms.Panel
        Me.ColorPickerButton2 = New DevComponents.DotNetBar.ColorPickerButton
        Me.ColorPickerButton1 = New DevComponents.DotNetBar.ColorPickerButton
        Me.TabPageAdvDocumenti = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.TabPageAdvAcustica = New Syncfusion.Windows.Forms.Tools.TabPageAdv
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RibbonBarVerifiche = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
        Me.btnVERIFICA = New DevComponents.DotNetBar.ButtonItem
        Me.btnCENED2 = New DevComponents.DotNetBar.ButtonItem
        Me.btnRisultatiTrombe = New DevComponents.DotNetBar.ButtonItem
        Me.btnRELAZIONE = New DevComponents.DotNetBar.ButtonItem
        Me.btnRelazione2D = New DevComponents.DotNetBar.ButtonItem
        Me.btnRelazione3D = New DevComponents.DotNetBar.ButtonItem
        Me.btnDocumenti = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBarGeometria = New DevComponents.DotNetBar.RibbonBar
        Me.btnNuovoMateriale = New DevComponents.DotNetBar.ButtonItem
        Me.btnModifica = New DevComponents.DotNetBar.ButtonItem
        Me.butToolAggiungi = New DevComponents.DotNetBar.ButtonItem
        Me.butToolElimina = New DevComponents.DotNetBar.ButtonItem
        Me.butToolDuplica = New DevComponents.DotNetBar.ButtonItem
        Me.butToolDopo = New DevComponents.DotNetBar.ButtonItem
        Me.butToolPrima = New DevComponents.DotNetBar.ButtonItem
        Me.btnInverti = New DevComponents.DotNetBar.ButtonItem
        Me.btnEqv = New DevComponents.DotNetBar.ButtonItem
        Me.btnFind = New DevComponents.DotNetBar.ButtonItem
        Me.btnSostiuisci = New DevComponents.DotNetBar.ButtonItem
        Me.btnSost_Sost = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
        Me.btnCalcResSup = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBarFile = New DevComponents.DotNetBar.RibbonBar
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem
        Me.btnCTI = New DevComponents.DotNetBar.ButtonItem
        Me.btnSalva = New DevComponents.DotNetBar.ButtonItem
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonItem
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem
        Me.PanelRibbons = New System.Windows.Forms.Panel
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ComboItem1 = New DevComponents.Editors.ComboItem
        Me.ComboItem2 = New DevComponents.Editors.ComboItem
        Me.ComboItem3 = New DevComponents.Editors.ComboItem
        Me.ComboItem4 = New DevComponents.Editors.ComboItem
        Me.ComboItem5 = New DevComponents.Editors.ComboItem
        Me.ComboItem6 = New DevComponents.Editors.ComboItem
        Me.ComboItem7 = New DevComponents.Editors.ComboItem
        Me.ComboItem8 = New DevComponents.Editors.ComboItem
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        CType(Me.SplitContainerRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRight.Panel1.SuspendLayout()
        Me.SplitContainerRight.Panel2.SuspendLayout()
        Me.SplitContainerRight.SuspendLayout()
        CType(Me.SplitContainerLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLeft.Panel1.SuspendLayout()
        Me.SplitContainerLeft.Panel2.SuspendLayout()
        Me.SplitContainerLeft.SuspendLayout()
        Me.PanelMateriali.SuspendLayout()
        CType(Me.TWElencoMateriali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMateriali_Cerca.SuspendLayout()
        Me.PanelMateriali_Aggiorna.SuspendLayout()
        Me.PanelMateriali_Strati.SuspendLayout()
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMateriali_LabelEsterno.SuspendLayout()
        Me.PanelMateriali_Risultati.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelMateriali_LabelInterno.SuspendLayout()
        CType(Me.SplitContainerGlaser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGlaser.Panel1.SuspendLayout()
        Me.SplitContainerGlaser.Panel2.SuspendLayout()
        Me.SplitContainerGlaser.SuspendLayout()
        Me.PanelIgro.SuspendLayout()
        CType(Me.PicGlaser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.TabControlAdvGlaser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdvGlaser.SuspendLayout()
        Me.PanelVerifica.SuspendLayout()
        CType(Me.PicTrasmittanza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerSfasamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerSfasamento.Panel1.SuspendLayout()
        Me.SplitContainerSfasamento.Panel2.SuspendLayout()
        Me.SplitContainerSfasamento.SuspendLayout()
        Me.ExpandablePanelSfasamentoTabella.SuspendLayout()
        CType(Me.foglioTabellaT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelSfasamentoRisultati.SuspendLayout()
        CType(Me.foglioSfasamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_NonVetro.SuspendLayout()
        Me.PanelPavimento_btrg.SuspendLayout()
        Me.Panel_RelX.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.floatOrdinaMateriale.SuspendLayout()
        CType(Me.TabControlAdvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdvMain.SuspendLayout()
        Me.TabPageAdvDatiGenerali.SuspendLayout()
        Me.PanelImmagine.SuspendLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelNome.SuspendLayout()
        Me.ExpandablePanelComputo.SuspendLayout()
        Me.PanelMite.SuspendLayout()
        Me.ExpandablePanelTrasmittanza.SuspendLayout()
        Me.PanelCip.SuspendLayout()
        Me.PanelIntervento.SuspendLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_ChkVerifiche.SuspendLayout()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOrientamento.SuspendLayout()
        Me.ExpandablePanelDatiGenerali.SuspendLayout()
        Me.PanelDatiGenerali.SuspendLayout()
        Me.PanelCC.SuspendLayout()
        Me.PanelTerreno.SuspendLayout()
        Me.Panelnote.SuspendLayout()
        Me.PanelVetro.SuspendLayout()
        Me.PanelMuroTrombe.SuspendLayout()
        Me.PanelArea.SuspendLayout()
        Me.PanelTipo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPageAdvGeometria.SuspendLayout()
        Me.TabPageAdvSfasa.SuspendLayout()
        Me.TabPageAdvRC.SuspendLayout()
        Me.ExpandableDinamicoNaevlarix.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GridControlNodi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandableDinamico.SuspendLayout()
        Me.PanelMotoreOrario.SuspendLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdvCAM.SuspendLayout()
        CType(Me.foglioCAM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdvDisegno.SuspendLayout()
        Me.PanelStrumentiDisegno.SuspendLayout()
        Me.PanelRetini.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRetiniColore.SuspendLayout()
        Me.PanelRibbons.SuspendLayout()
        Me.tblBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerRight
        '
        resources.ApplyResources(Me.SplitContainerRight, "SplitContainerRight")
        Me.SplitContainerRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerRight.Name = "SplitContainerRight"
        '
        'SplitContainerRight.Panel1
        '
        Me.SplitContainerRight.Panel1.Controls.Add(Me.SplitContainerLeft)
        '
        'SplitContainerRight.Panel2
        '
        Me.SplitContainerRight.Panel2.Controls.Add(Me.SplitContainerGlaser)
        '
        'SplitContainerLeft
        '
        resources.ApplyResources(Me.SplitContainerLeft, "SplitContainerLeft")
        Me.SplitContainerLeft.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerLeft.Name = "SplitContainerLeft"
        '
        'SplitContainerLeft.Panel1
        '
        Me.SplitContainerLeft.Panel1.Controls.Add(Me.PanelMateriali)
        Me.SplitContainerLeft.Panel1.Controls.Add(Me.Line2)
        '
        'SplitContainerLeft.Panel2
        '
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.PanelMateriali_Strati)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.PanelMateriali_LabelEsterno)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.PanelMateriali_Risultati)
        Me.SplitContainerLeft.Panel2.Controls.Add(Me.PanelMateriali_LabelInterno)
        '
        'PanelMateriali
        '
        Me.PanelMateriali.BackColor = System.Drawing.Color.White
        Me.PanelMateriali.Controls.Add(Me.TWElencoMateriali)
        Me.PanelMateriali.Controls.Add(Me.PanelMateriali_Cerca)
        Me.PanelMateriali.Controls.Add(Me.PanelMateriali_Aggiorna)
        resources.ApplyResources(Me.PanelMateriali, "PanelMateriali")
        Me.PanelMateriali.Name = "PanelMateriali"
        '
        'TWElencoMateriali
        '
        Me.TWElencoMateriali.AllowDrop = True
        '
        '
        '
        Me.TWElencoMateriali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.TWElencoMateriali, "TWElencoMateriali")
        Me.TWElencoMateriali.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.TWElencoMateriali.MultiNodeDragDropAllowed = False
        Me.TWElencoMateriali.Name = "TWElencoMateriali"
        Me.TWElencoMateriali.NodesConnector = Me.NodeConnector1
        Me.TWElencoMateriali.PathSeparator = ";"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'PanelMateriali_Cerca
        '
        resources.ApplyResources(Me.PanelMateriali_Cerca, "PanelMateriali_Cerca")
        Me.PanelMateriali_Cerca.BackColor = System.Drawing.Color.White
        Me.PanelMateriali_Cerca.Controls.Add(Me.cmbNorme)
        Me.PanelMateriali_Cerca.Controls.Add(Me.txtCercaMateriali)
        Me.PanelMateriali_Cerca.Name = "PanelMateriali_Cerca"
        '
        'cmbNorme
        '
        Me.cmbNorme.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbNorme, "cmbNorme")
        Me.cmbNorme.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNorme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNorme.ForeColor = System.Drawing.Color.Black
        Me.cmbNorme.FormattingEnabled = True
        Me.cmbNorme.Name = "cmbNorme"
        Me.cmbNorme.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtCercaMateriali
        '
        Me.txtCercaMateriali.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.txtCercaMateriali.Border.Class = "TextBoxBorder"
        Me.txtCercaMateriali.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCercaMateriali.ButtonCustom.Visible = True
        Me.txtCercaMateriali.ButtonCustom2.Visible = True
        Me.txtCercaMateriali.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtCercaMateriali, "txtCercaMateriali")
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me.txtCercaMateriali, CType(5, DevComponents.DotNetBar.eAmbientSettings))
        Me.txtCercaMateriali.ForeColor = System.Drawing.Color.Black
        Me.txtCercaMateriali.Name = "txtCercaMateriali"
        Me.txtCercaMateriali.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaMateriali.WatermarkFont = New System.Drawing.Font("Segoe UI", 8.25!)
        '
        'PanelMateriali_Aggiorna
        '
        Me.PanelMateriali_Aggiorna.Controls.Add(Me.Line1)
        Me.PanelMateriali_Aggiorna.Controls.Add(Me.ButtonX1)
        resources.ApplyResources(Me.PanelMateriali_Aggiorna, "PanelMateriali_Aggiorna")
        Me.PanelMateriali_Aggiorna.Name = "PanelMateriali_Aggiorna"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.ButtonX1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        Me.Line2.VerticalLine = True
        '
        'PanelMateriali_Strati
        '
        Me.PanelMateriali_Strati.Controls.Add(Me.foglio)
        resources.ApplyResources(Me.PanelMateriali_Strati, "PanelMateriali_Strati")
        Me.PanelMateriali_Strati.Name = "PanelMateriali_Strati"
        '
        'foglio
        '
        Me.foglio.AllowDrop = True
        StandardStyle1.Name = "Standard"
        StandardStyle1.StyleInfo.Font.Facename = "Segoe UI"
        StandardStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        HeaderStyle10.Name = "Header"
        HeaderStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle10.StyleInfo.CellType = "Header"
        HeaderStyle10.StyleInfo.Font.Bold = True
        HeaderStyle10.StyleInfo.Font.Facename = "Segoe UI"
        HeaderStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        HeaderStyle11.Name = "Row Header"
        HeaderStyle11.StyleInfo.BaseStyle = "Header"
        HeaderStyle11.StyleInfo.Font.Facename = "Segoe UI"
        HeaderStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        HeaderStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle12.Name = "Column Header"
        HeaderStyle12.StyleInfo.BaseStyle = "Header"
        HeaderStyle12.StyleInfo.Font.Facename = "Segoe UI"
        HeaderStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.foglio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {StandardStyle1, HeaderStyle10, HeaderStyle11, HeaderStyle12})
        Me.foglio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglio.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        resources.ApplyResources(Me.foglio, "foglio")
        Me.foglio.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.foglio.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo5.Col = 7
        GridCellInfo5.Row = 8
        GridCellInfo5.StyleInfo.Text = ""
        Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo5})
        Me.foglio.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.foglio.Name = "foglio"
        Me.foglio.Properties.Buttons3D = False
        Me.foglio.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.foglio.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.foglio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.foglio.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.foglio.SmartSizeBox = False
        Me.foglio.ThemeName = "Office2007Silver"
        Me.foglio.ThemesEnabled = True
        '
        'PanelMateriali_LabelEsterno
        '
        Me.PanelMateriali_LabelEsterno.BackColor = System.Drawing.Color.White
        Me.PanelMateriali_LabelEsterno.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.PanelMateriali_LabelEsterno, "PanelMateriali_LabelEsterno")
        Me.PanelMateriali_LabelEsterno.Name = "PanelMateriali_LabelEsterno"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'PanelMateriali_Risultati
        '
        Me.PanelMateriali_Risultati.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelMateriali_Risultati.Controls.Add(Me.TextControl1)
        resources.ApplyResources(Me.PanelMateriali_Risultati, "PanelMateriali_Risultati")
        Me.PanelMateriali_Risultati.Name = "PanelMateriali_Risultati"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label60, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label39, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label41, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC1, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblC2, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblYIE, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label56, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblU, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblS, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label58, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblR, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label62, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label63, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label64, 6, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'lblC1
        '
        resources.ApplyResources(Me.lblC1, "lblC1")
        Me.lblC1.Name = "lblC1"
        '
        'lblC2
        '
        resources.ApplyResources(Me.lblC2, "lblC2")
        Me.lblC2.Name = "lblC2"
        '
        'lblYIE
        '
        resources.ApplyResources(Me.lblYIE, "lblYIE")
        Me.lblYIE.Name = "lblYIE"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.Name = "lblU"
        '
        'lblS
        '
        resources.ApplyResources(Me.lblS, "lblS")
        Me.lblS.Name = "lblS"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'lblR
        '
        resources.ApplyResources(Me.lblR, "lblR")
        Me.lblR.Name = "lblR"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'TextControl1
        '
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        '
        'PanelMateriali_LabelInterno
        '
        Me.PanelMateriali_LabelInterno.BackColor = System.Drawing.Color.White
        Me.PanelMateriali_LabelInterno.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.PanelMateriali_LabelInterno, "PanelMateriali_LabelInterno")
        Me.PanelMateriali_LabelInterno.Name = "PanelMateriali_LabelInterno"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'SplitContainerGlaser
        '
        resources.ApplyResources(Me.SplitContainerGlaser, "SplitContainerGlaser")
        Me.SplitContainerGlaser.Name = "SplitContainerGlaser"
        '
        'SplitContainerGlaser.Panel1
        '
        Me.SplitContainerGlaser.Panel1.Controls.Add(Me.PanelIgro)
        Me.SplitContainerGlaser.Panel1.Controls.Add(Me.TabControlAdvGlaser)
        '
        'SplitContainerGlaser.Panel2
        '
        Me.SplitContainerGlaser.Panel2.Controls.Add(Me.PanelVerifica)
        '
        'PanelIgro
        '
        Me.PanelIgro.Controls.Add(Me.PicGlaser)
        Me.PanelIgro.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.PanelIgro, "PanelIgro")
        Me.PanelIgro.Name = "PanelIgro"
        '
        'PicGlaser
        '
        Me.PicGlaser.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PicGlaser, "PicGlaser")
        Me.PicGlaser.Name = "PicGlaser"
        Me.PicGlaser.TabStop = False
        ToolTipInfo5.Body.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo5.Body.Text = resources.GetString("resource.Text6")
        ToolTipInfo5.Footer.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo5.Footer.Text = resources.GetString("resource.Text7")
        ToolTipInfo5.Header.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo5.Header.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo5.Header.Text = resources.GetString("resource.Text8")
        Me.SuperToolTip1.SetToolTip(Me.PicGlaser, ToolTipInfo5)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmbToolMese)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'cmbToolMese
        '
        Me.cmbToolMese.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbToolMese, "cmbToolMese")
        Me.cmbToolMese.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbToolMese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToolMese.ForeColor = System.Drawing.Color.Black
        Me.cmbToolMese.FormattingEnabled = True
        Me.cmbToolMese.Name = "cmbToolMese"
        Me.cmbToolMese.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TabControlAdvGlaser
        '
        Me.TabControlAdvGlaser.ActiveTabColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.TabControlAdvGlaser, "TabControlAdvGlaser")
        Me.TabControlAdvGlaser.ActiveTabForeColor = System.Drawing.Color.White
        Me.TabControlAdvGlaser.AdjustTopGap = 2
        Me.TabControlAdvGlaser.BeforeTouchSize = New System.Drawing.Size(395, 30)
        Me.TabControlAdvGlaser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdvGlaser.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvGlaser.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvGlaser.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvGlaser.CloseTabOnMiddleClick = False
        Me.TabControlAdvGlaser.Controls.Add(Me.TabPageAdv10)
        Me.TabControlAdvGlaser.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdvGlaser.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdvGlaser.FocusOnTabClick = False
        Me.TabControlAdvGlaser.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdvGlaser.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvGlaser.Name = "TabControlAdvGlaser"
        Me.TabControlAdvGlaser.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdvGlaser.ShowSeparator = False
        Me.TabControlAdvGlaser.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdvGlaser.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdvGlaser.ThemeName = "TabRendererMetro"
        Me.TabControlAdvGlaser.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageAdv10
        '
        Me.TabPageAdv10.Image = Nothing
        Me.TabPageAdv10.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv10, "TabPageAdv10")
        Me.TabPageAdv10.Name = "TabPageAdv10"
        Me.TabPageAdv10.ShowCloseButton = True
        Me.TabPageAdv10.ThemesEnabled = False
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'PanelVerifica
        '
        Me.PanelVerifica.Controls.Add(Me.PicTrasmittanza)
        resources.ApplyResources(Me.PanelVerifica, "PanelVerifica")
        Me.PanelVerifica.Name = "PanelVerifica"
        '
        'PicTrasmittanza
        '
        Me.PicTrasmittanza.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PicTrasmittanza, "PicTrasmittanza")
        Me.PicTrasmittanza.Name = "PicTrasmittanza"
        Me.PicTrasmittanza.TabStop = False
        '
        'SplitContainerSfasamento
        '
        resources.ApplyResources(Me.SplitContainerSfasamento, "SplitContainerSfasamento")
        Me.SplitContainerSfasamento.Name = "SplitContainerSfasamento"
        '
        'SplitContainerSfasamento.Panel1
        '
        Me.SplitContainerSfasamento.Panel1.Controls.Add(Me.ChartControl1)
        '
        'SplitContainerSfasamento.Panel2
        '
        Me.SplitContainerSfasamento.Panel2.Controls.Add(Me.ExpandablePanelSfasamentoTabella)
        Me.SplitContainerSfasamento.Panel2.Controls.Add(Me.ExpandablePanelSfasamentoRisultati)
        '
        'ChartControl1
        '
        Me.ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.White)
        Me.ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer)))
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.ChartArea.XAxesLayoutMode = CType(0, Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode)
        Me.ChartControl1.ChartArea.YAxesLayoutMode = CType(0, Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode)
        Me.ChartControl1.ChartAreaMargins = New Syncfusion.Windows.Forms.Chart.ChartMargins(0, 10, 20, 0)
        Me.ChartControl1.ChartInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(226, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(243, Byte), Integer)))
        Me.ChartControl1.ColumnFixedWidth = 10
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.IsWindowLess = False
        '
        '
        '
        Me.ChartControl1.Legend.BackgroundImageLayout = CType(resources.GetObject("ChartControl1.Legend.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.ChartControl1.Legend.Font = CType(resources.GetObject("ChartControl1.Legend.Font"), System.Drawing.Font)
        Me.ChartControl1.Legend.ImeMode = CType(resources.GetObject("ChartControl1.Legend.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ChartControl1.Legend.ItemsSize = New System.Drawing.Size(10, 10)
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.RepresentationType = CType(0, Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType)
        Me.ChartControl1.Legend.RightToLeft = CType(resources.GetObject("ChartControl1.Legend.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.PrimaryXAxis.GridLineType.BackColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = CType(0, Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode)
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.DesiredIntervals = 10
        Me.ChartControl1.PrimaryYAxis.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.PrimaryYAxis.Format = "#,##0"
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = CType(0, Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode)
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(-100.0R, 500.0R, 100.0R)
        Me.ChartControl1.PrimaryYAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.[Set]
        Me.ChartControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        '
        '
        '
        Me.ChartControl1.Title.Anchor = CType(resources.GetObject("ChartControl1.Title.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ChartControl1.Title.BackgroundImageLayout = CType(resources.GetObject("ChartControl1.Title.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.ChartControl1.Title.Font = CType(resources.GetObject("ChartControl1.Title.Font"), System.Drawing.Font)
        Me.ChartControl1.Title.ImeMode = CType(resources.GetObject("ChartControl1.Title.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Title.RightToLeft = CType(resources.GetObject("ChartControl1.Title.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        '
        '
        '
        Me.ChartControl1.ToolBar.EnableDefaultItems = False
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarSaveItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarCopyItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarPrintItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarPrintPreviewItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarSplitter1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarPaletteItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarStyleItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarTypeItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarSeries3DItem1)
        Me.ChartControl1.ToolBar.Items.Add(ChartToolBarShowLegendItem1)
        Me.ChartControl1.VisualTheme = ""
        '
        'ExpandablePanelSfasamentoTabella
        '
        Me.ExpandablePanelSfasamentoTabella.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSfasamentoTabella.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelSfasamentoTabella.Controls.Add(Me.foglioTabellaT)
        Me.ExpandablePanelSfasamentoTabella.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelSfasamentoTabella, "ExpandablePanelSfasamentoTabella")
        Me.ExpandablePanelSfasamentoTabella.Name = "ExpandablePanelSfasamentoTabella"
        '
        '
        '
        Me.ExpandablePanelSfasamentoTabella.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoTabella.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoTabella.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSfasamentoTabella.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSfasamentoTabella.Style.GradientAngle = 90
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSfasamentoTabella.TitleStyle.GradientAngle = 90
        '
        'foglioTabellaT
        '
        Me.foglioTabellaT.AllowSelection = CType(1, Syncfusion.Windows.Forms.Grid.GridSelectionFlags)
        StandardStyle2.Name = "Standard"
        StandardStyle2.StyleInfo.Font.Facename = "Tahoma"
        StandardStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        HeaderStyle4.Name = "Header"
        HeaderStyle4.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle4.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle4.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle4.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle4.StyleInfo.CellType = "Header"
        HeaderStyle4.StyleInfo.Font.Bold = True
        HeaderStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle4.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        HeaderStyle5.Name = "Row Header"
        HeaderStyle5.StyleInfo.BaseStyle = "Header"
        HeaderStyle5.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        HeaderStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle6.Name = "Column Header"
        HeaderStyle6.StyleInfo.BaseStyle = "Header"
        HeaderStyle6.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.foglioTabellaT.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {StandardStyle2, HeaderStyle4, HeaderStyle5, HeaderStyle6})
        Me.foglioTabellaT.ColCount = 3
        Me.foglioTabellaT.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.foglioTabellaT, "foglioTabellaT")
        Me.foglioTabellaT.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.foglioTabellaT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.foglioTabellaT.HScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        Me.foglioTabellaT.Name = "foglioTabellaT"
        Me.foglioTabellaT.Properties.BackgroundColor = System.Drawing.Color.White
        Me.foglioTabellaT.Properties.DisplayVertLines = False
        Me.foglioTabellaT.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.foglioTabellaT.Properties.RowHeaders = False
        Me.foglioTabellaT.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.foglioTabellaT.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.foglioTabellaT.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.foglioTabellaT.ShowRowHeaders = False
        Me.foglioTabellaT.SmartSizeBox = False
        Me.foglioTabellaT.ThemesEnabled = True
        Me.foglioTabellaT.VScrollBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'ExpandablePanelSfasamentoRisultati
        '
        Me.ExpandablePanelSfasamentoRisultati.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSfasamentoRisultati.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelSfasamentoRisultati.Controls.Add(Me.foglioSfasamento)
        Me.ExpandablePanelSfasamentoRisultati.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelSfasamentoRisultati, "ExpandablePanelSfasamentoRisultati")
        Me.ExpandablePanelSfasamentoRisultati.Name = "ExpandablePanelSfasamentoRisultati"
        '
        '
        '
        Me.ExpandablePanelSfasamentoRisultati.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoRisultati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoRisultati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSfasamentoRisultati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSfasamentoRisultati.Style.GradientAngle = 90
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSfasamentoRisultati.TitleStyle.GradientAngle = 90
        '
        'foglioSfasamento
        '
        StandardStyle3.Name = "Standard"
        StandardStyle3.StyleInfo.Font.Facename = "Tahoma"
        StandardStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        HeaderStyle7.Name = "Header"
        HeaderStyle7.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle7.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle7.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle7.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle7.StyleInfo.CellType = "Header"
        HeaderStyle7.StyleInfo.Font.Bold = True
        HeaderStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle7.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        HeaderStyle8.Name = "Row Header"
        HeaderStyle8.StyleInfo.BaseStyle = "Header"
        HeaderStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        HeaderStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle9.Name = "Column Header"
        HeaderStyle9.StyleInfo.BaseStyle = "Header"
        HeaderStyle9.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.foglioSfasamento.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {StandardStyle3, HeaderStyle7, HeaderStyle8, HeaderStyle9})
        Me.foglioSfasamento.ColCount = 3
        Me.foglioSfasamento.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.foglioSfasamento, "foglioSfasamento")
        Me.foglioSfasamento.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.foglioSfasamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.foglioSfasamento.Name = "foglioSfasamento"
        Me.foglioSfasamento.Properties.BackgroundColor = System.Drawing.Color.White
        Me.foglioSfasamento.Properties.ColHeaders = False
        Me.foglioSfasamento.Properties.DisplayVertLines = False
        Me.foglioSfasamento.Properties.RowHeaders = False
        Me.foglioSfasamento.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.foglioSfasamento.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.foglioSfasamento.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.foglioSfasamento.ShowColumnHeaders = False
        Me.foglioSfasamento.ShowRowHeaders = False
        Me.foglioSfasamento.SmartSizeBox = False
        '
        'Panel_NonVetro
        '
        resources.ApplyResources(Me.Panel_NonVetro, "Panel_NonVetro")
        Me.Panel_NonVetro.Controls.Add(Me.ButLucchetto)
        Me.Panel_NonVetro.Controls.Add(Me.cmbDisperdeVerso)
        Me.Panel_NonVetro.Controls.Add(Me.cmbColore)
        Me.Panel_NonVetro.Controls.Add(Me.lblColore)
        Me.Panel_NonVetro.Controls.Add(Me.Label3)
        Me.Panel_NonVetro.Name = "Panel_NonVetro"
        '
        'ButLucchetto
        '
        Me.ButLucchetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButLucchetto.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButLucchetto.FocusCuesEnabled = False
        Me.ButLucchetto.Image = My.Resources.Resources.lock_16
        resources.ApplyResources(Me.ButLucchetto, "ButLucchetto")
        Me.ButLucchetto.Name = "ButLucchetto"
        Me.ButLucchetto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.ButLucchetto, resources.GetString("ButLucchetto.ToolTip"))
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisperdeVerso.DropDownWidth = 250
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDisperdeVerso, "cmbDisperdeVerso")
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbColore
        '
        Me.cmbColore.DisplayMember = "Text"
        Me.cmbColore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColore.ForeColor = System.Drawing.Color.Black
        Me.cmbColore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbColore, "cmbColore")
        Me.cmbColore.Name = "cmbColore"
        Me.cmbColore.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblColore
        '
        resources.ApplyResources(Me.lblColore, "lblColore")
        Me.lblColore.Name = "lblColore"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'PanelPavimento_btrg
        '
        resources.ApplyResources(Me.PanelPavimento_btrg, "PanelPavimento_btrg")
        Me.PanelPavimento_btrg.Controls.Add(Me.cmbAmbienteConfinante_11300)
        Me.PanelPavimento_btrg.Controls.Add(Me.Label68)
        Me.PanelPavimento_btrg.Controls.Add(Me.Label69)
        Me.PanelPavimento_btrg.Controls.Add(Me.txtBtrg_11300)
        Me.PanelPavimento_btrg.Controls.Add(Me.Label70)
        Me.PanelPavimento_btrg.Name = "PanelPavimento_btrg"
        '
        'cmbAmbienteConfinante_11300
        '
        Me.cmbAmbienteConfinante_11300.DisplayMember = "Text"
        Me.cmbAmbienteConfinante_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbienteConfinante_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteConfinante_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbienteConfinante_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAmbienteConfinante_11300, "cmbAmbienteConfinante_11300")
        Me.cmbAmbienteConfinante_11300.Name = "cmbAmbienteConfinante_11300"
        Me.cmbAmbienteConfinante_11300.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'txtBtrg_11300
        '
        resources.ApplyResources(Me.txtBtrg_11300, "txtBtrg_11300")
        Me.txtBtrg_11300.Name = "txtBtrg_11300"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtB
        '
        Me.txtB.AcceptsReturn = True
        Me.txtB.BackColor = System.Drawing.SystemColors.Window
        Me.txtB.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtB, "txtB")
        Me.txtB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtB.Name = "txtB"
        '
        'txtH
        '
        Me.txtH.AcceptsReturn = True
        Me.txtH.BackColor = System.Drawing.SystemColors.Window
        Me.txtH.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtH.Name = "txtH"
        ToolTipInfo3.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo3.Body.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo3.Body.Text = resources.GetString("resource.Text3")
        ToolTipInfo3.Footer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo3.Footer.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo3.Footer.Text = resources.GetString("resource.Text4")
        ToolTipInfo3.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo3.Header.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo3.Header.Text = resources.GetString("resource.Text5")
        Me.SuperToolTip1.SetToolTip(Me.txtH, ToolTipInfo3)
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtArea
        '
        Me.txtArea.AcceptsReturn = True
        Me.txtArea.BackColor = System.Drawing.SystemColors.Window
        Me.txtArea.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtArea, "txtArea")
        Me.txtArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArea.Name = "txtArea"
        ToolTipInfo4.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo4.Body.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo4.Body.Text = resources.GetString("resource.Text")
        ToolTipInfo4.Footer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo4.Footer.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo4.Footer.Text = resources.GetString("resource.Text1")
        ToolTipInfo4.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolTipInfo4.Header.Size = New System.Drawing.Size(20, 20)
        ToolTipInfo4.Header.Text = resources.GetString("resource.Text2")
        Me.SuperToolTip1.SetToolTip(Me.txtArea, ToolTipInfo4)
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmbAmbienteEsterno
        '
        Me.cmbAmbienteEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteEsterno.DropDownWidth = 500
        resources.ApplyResources(Me.cmbAmbienteEsterno, "cmbAmbienteEsterno")
        Me.cmbAmbienteEsterno.FormattingEnabled = True
        Me.cmbAmbienteEsterno.Items.AddRange(New Object() {resources.GetString("cmbAmbienteEsterno.Items"), resources.GetString("cmbAmbienteEsterno.Items1"), resources.GetString("cmbAmbienteEsterno.Items2"), resources.GetString("cmbAmbienteEsterno.Items3"), resources.GetString("cmbAmbienteEsterno.Items4"), resources.GetString("cmbAmbienteEsterno.Items5"), resources.GetString("cmbAmbienteEsterno.Items6"), resources.GetString("cmbAmbienteEsterno.Items7"), resources.GetString("cmbAmbienteEsterno.Items8"), resources.GetString("cmbAmbienteEsterno.Items9"), resources.GetString("cmbAmbienteEsterno.Items10"), resources.GetString("cmbAmbienteEsterno.Items11"), resources.GetString("cmbAmbienteEsterno.Items12")})
        Me.cmbAmbienteEsterno.Name = "cmbAmbienteEsterno"
        '
        'txtBtr_x
        '
        resources.ApplyResources(Me.txtBtr_x, "txtBtr_x")
        Me.txtBtr_x.Name = "txtBtr_x"
        '
        'lblBtrx
        '
        resources.ApplyResources(Me.lblBtrx, "lblBtrx")
        Me.lblBtrx.Name = "lblBtrx"
        '
        'btnColore
        '
        Me.btnColore.BackColor = System.Drawing.Color.White
        Me.btnColore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColore.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnColore, "btnColore")
        Me.btnColore.Name = "btnColore"
        Me.ToolTip1.SetToolTip(Me.btnColore, resources.GetString("btnColore.ToolTip"))
        Me.btnColore.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtAngolo
        '
        resources.ApplyResources(Me.txtAngolo, "txtAngolo")
        Me.txtAngolo.Name = "txtAngolo"
        '
        'Panel_RelX
        '
        resources.ApplyResources(Me.Panel_RelX, "Panel_RelX")
        Me.Panel_RelX.BackColor = System.Drawing.Color.White
        Me.Panel_RelX.Controls.Add(Me.cmbComune)
        Me.Panel_RelX.Controls.Add(Me.cmbLimiti)
        Me.Panel_RelX.Controls.Add(Me.cmbAnno)
        Me.Panel_RelX.Controls.Add(Me.Label10)
        Me.Panel_RelX.Controls.Add(Me.Label11)
        Me.Panel_RelX.Controls.Add(Me.Label4)
        Me.Panel_RelX.Name = "Panel_RelX"
        '
        'cmbComune
        '
        Me.cmbComune.DisplayMember = "Text"
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        resources.ApplyResources(Me.cmbComune, "cmbComune")
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbLimiti
        '
        Me.cmbLimiti.DisplayMember = "Text"
        Me.cmbLimiti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLimiti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimiti.ForeColor = System.Drawing.Color.Black
        Me.cmbLimiti.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLimiti, "cmbLimiti")
        Me.cmbLimiti.Name = "cmbLimiti"
        Me.cmbLimiti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbAnno
        '
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAnno, "cmbAnno")
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'LinkLabel7
        '
        resources.ApplyResources(Me.LinkLabel7, "LinkLabel7")
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.TabStop = True
        '
        'chkIgro
        '
        resources.ApplyResources(Me.chkIgro, "chkIgro")
        Me.chkIgro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIgro.Name = "chkIgro"
        Me.chkIgro.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkTrasmittanza
        '
        resources.ApplyResources(Me.chkTrasmittanza, "chkTrasmittanza")
        Me.chkTrasmittanza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmittanza.Name = "chkTrasmittanza"
        Me.chkTrasmittanza.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkSfasa
        '
        resources.ApplyResources(Me.chkSfasa, "chkSfasa")
        Me.chkSfasa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSfasa.Name = "chkSfasa"
        Me.chkSfasa.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TabInfo
        '
        Me.TabInfo.AcceptsReturn = True
        resources.ApplyResources(Me.TabInfo, "TabInfo")
        Me.TabInfo.Name = "TabInfo"
        Me.ToolTip1.SetToolTip(Me.TabInfo, resources.GetString("TabInfo.ToolTip"))
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.BackColor = System.Drawing.Color.White
        Me.lblNome.Name = "lblNome"
        '
        'txtNome
        '
        Me.txtNome.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtNome.AutoCompleteCustomSource"), resources.GetString("txtNome.AutoCompleteCustomSource1"), resources.GetString("txtNome.AutoCompleteCustomSource2"), resources.GetString("txtNome.AutoCompleteCustomSource3"), resources.GetString("txtNome.AutoCompleteCustomSource4"), resources.GetString("txtNome.AutoCompleteCustomSource5"), resources.GetString("txtNome.AutoCompleteCustomSource6"), resources.GetString("txtNome.AutoCompleteCustomSource7"), resources.GetString("txtNome.AutoCompleteCustomSource8"), resources.GetString("txtNome.AutoCompleteCustomSource9"), resources.GetString("txtNome.AutoCompleteCustomSource10"), resources.GetString("txtNome.AutoCompleteCustomSource11")})
        Me.txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'lblDisposizione
        '
        resources.ApplyResources(Me.lblDisposizione, "lblDisposizione")
        Me.lblDisposizione.BackColor = System.Drawing.Color.White
        Me.lblDisposizione.Name = "lblDisposizione"
        '
        'lblTipo
        '
        resources.ApplyResources(Me.lblTipo, "lblTipo")
        Me.lblTipo.BackColor = System.Drawing.Color.White
        Me.lblTipo.Name = "lblTipo"
        '
        'txtImmagineAlternativa
        '
        resources.ApplyResources(Me.txtImmagineAlternativa, "txtImmagineAlternativa")
        Me.txtImmagineAlternativa.Name = "txtImmagineAlternativa"
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripMenuItem, Me.ToolStripMenuItem4, Me.PreferitoToolStripMenuItem, Me.RimuoviDaiPreferitiToolStripMenuItem, Me.ToolStripMenuItem5, Me.EliminaPacchettoToolStripMenuItem, Me.ToolStripMenuItem2, Me.ModificaToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        resources.ApplyResources(Me.NuovoToolStripMenuItem, "NuovoToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'PreferitoToolStripMenuItem
        '
        Me.PreferitoToolStripMenuItem.Name = "PreferitoToolStripMenuItem"
        resources.ApplyResources(Me.PreferitoToolStripMenuItem, "PreferitoToolStripMenuItem")
        '
        'RimuoviDaiPreferitiToolStripMenuItem
        '
        Me.RimuoviDaiPreferitiToolStripMenuItem.Name = "RimuoviDaiPreferitiToolStripMenuItem"
        resources.ApplyResources(Me.RimuoviDaiPreferitiToolStripMenuItem, "RimuoviDaiPreferitiToolStripMenuItem")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'EliminaPacchettoToolStripMenuItem
        '
        Me.EliminaPacchettoToolStripMenuItem.Name = "EliminaPacchettoToolStripMenuItem"
        resources.ApplyResources(Me.EliminaPacchettoToolStripMenuItem, "EliminaPacchettoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        resources.ApplyResources(Me.ModificaToolStripMenuItem, "ModificaToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        resources.ApplyResources(Me.AnnullaToolStripMenuItem, "AnnullaToolStripMenuItem")
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'ContextMenuStrip2
        '
        resources.ApplyResources(Me.ContextMenuStrip2, "ContextMenuStrip2")
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        '
        'floatOrdinaMateriale
        '
        resources.ApplyResources(Me.floatOrdinaMateriale, "floatOrdinaMateriale")
        Me.floatOrdinaMateriale.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DescrizioneToolStripMenuItem, Me.LambdaToolStripMenuItem, Me.RoToolStripMenuItem, Me.CapacitàToolStripMenuItem})
        Me.floatOrdinaMateriale.Name = "floatOrdinaMateriale"
        '
        'DescrizioneToolStripMenuItem
        '
        Me.DescrizioneToolStripMenuItem.Name = "DescrizioneToolStripMenuItem"
        resources.ApplyResources(Me.DescrizioneToolStripMenuItem, "DescrizioneToolStripMenuItem")
        '
        'LambdaToolStripMenuItem
        '
        Me.LambdaToolStripMenuItem.Name = "LambdaToolStripMenuItem"
        resources.ApplyResources(Me.LambdaToolStripMenuItem, "LambdaToolStripMenuItem")
        '
        'RoToolStripMenuItem
        '
        Me.RoToolStripMenuItem.Name = "RoToolStripMenuItem"
        resources.ApplyResources(Me.RoToolStripMenuItem, "RoToolStripMenuItem")
        '
        'CapacitàToolStripMenuItem
        '
        Me.CapacitàToolStripMenuItem.Name = "CapacitàToolStripMenuItem"
        resources.ApplyResources(Me.CapacitàToolStripMenuItem, "CapacitàToolStripMenuItem")
        '
        'TabControlAdvMain
        '
        Me.TabControlAdvMain.ActiveTabColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.TabControlAdvMain, "TabControlAdvMain")
        Me.TabControlAdvMain.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.AdjustTopGap = 2
        Me.TabControlAdvMain.BeforeTouchSize = New System.Drawing.Size(1019, 601)
        Me.TabControlAdvMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdvMain.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.CloseTabOnMiddleClick = False
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvDatiGenerali)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvGeometria)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvSfasa)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvRC)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvCAM)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvDisegno)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvDocumenti)
        Me.TabControlAdvMain.Controls.Add(Me.TabPageAdvAcustica)
        Me.TabControlAdvMain.FocusOnTabClick = False
        Me.TabControlAdvMain.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdvMain.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdvMain.Name = "TabControlAdvMain"
        Me.TabControlAdvMain.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdvMain.ShowSeparator = False
        Me.TabControlAdvMain.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdvMain.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdvMain.ThemeName = "TabRendererMetro"
        Me.TabControlAdvMain.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageAdvDatiGenerali
        '
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.PanelImmagine)
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.PanelNome)
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.Panel1)
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.txtImmagineAlternativa)
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.cmbAmbienteEsterno)
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.txtBtr_x)
        Me.TabPageAdvDatiGenerali.Controls.Add(Me.lblBtrx)
        Me.TabPageAdvDatiGenerali.Image = Nothing
        Me.TabPageAdvDatiGenerali.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvDatiGenerali, "TabPageAdvDatiGenerali")
        Me.TabPageAdvDatiGenerali.Name = "TabPageAdvDatiGenerali"
        Me.TabPageAdvDatiGenerali.ShowCloseButton = True
        Me.TabPageAdvDatiGenerali.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvDatiGenerali.ThemesEnabled = False
        '
        'PanelImmagine
        '
        Me.PanelImmagine.Controls.Add(Me.pctImmagine)
        Me.PanelImmagine.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelImmagine, "PanelImmagine")
        Me.PanelImmagine.Name = "PanelImmagine"
        '
        'pctImmagine
        '
        Me.pctImmagine.BackColor = System.Drawing.Color.White
        Me.pctImmagine.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctImmagine, "pctImmagine")
        Me.pctImmagine.Name = "pctImmagine"
        Me.pctImmagine.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctImmagine, resources.GetString("pctImmagine.ToolTip"))
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuova_copertina, Me.btnModifica_Copertina, Me.btnEliminaCopertina})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNuova_copertina
        '
        Me.btnNuova_copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuova_copertina, "btnNuova_copertina")
        Me.btnNuova_copertina.Name = "btnNuova_copertina"
        Me.btnNuova_copertina.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        '
        'btnModifica_Copertina
        '
        Me.btnModifica_Copertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModifica_Copertina, "btnModifica_Copertina")
        Me.btnModifica_Copertina.Name = "btnModifica_Copertina"
        '
        'btnEliminaCopertina
        '
        Me.btnEliminaCopertina.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEliminaCopertina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnEliminaCopertina, "btnEliminaCopertina")
        Me.btnEliminaCopertina.Name = "btnEliminaCopertina"
        '
        'PanelNome
        '
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.Controls.Add(Me.ExpandablePanelComputo)
        Me.PanelNome.Controls.Add(Me.ExpandablePanelTrasmittanza)
        Me.PanelNome.Controls.Add(Me.ExpandablePanelDatiGenerali)
        Me.PanelNome.Name = "PanelNome"
        '
        'ExpandablePanelComputo
        '
        Me.ExpandablePanelComputo.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelComputo.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelComputo.Controls.Add(Me.PanelMite)
        Me.ExpandablePanelComputo.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelComputo, "ExpandablePanelComputo")
        Me.ExpandablePanelComputo.HideControlsWhenCollapsed = True
        Me.ExpandablePanelComputo.Name = "ExpandablePanelComputo"
        '
        '
        '
        Me.ExpandablePanelComputo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelComputo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelComputo.Style.GradientAngle = 90
        Me.ExpandablePanelComputo.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelComputo.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelComputo.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelComputo.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelComputo.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelComputo.TitleStyle.GradientAngle = 90
        '
        'PanelMite
        '
        Me.PanelMite.BackColor = System.Drawing.Color.Transparent
        Me.PanelMite.Controls.Add(Me.Label113)
        Me.PanelMite.Controls.Add(Me.Label116)
        Me.PanelMite.Controls.Add(Me.Label115)
        Me.PanelMite.Controls.Add(Me.txtCostoTotale)
        Me.PanelMite.Controls.Add(Me.Label112)
        Me.PanelMite.Controls.Add(Me.txtCostoIVA)
        Me.PanelMite.Controls.Add(Me.Label2)
        Me.PanelMite.Controls.Add(Me.Label38)
        Me.PanelMite.Controls.Add(Me.txtCostoNonMite)
        Me.PanelMite.Controls.Add(Me.Label31)
        Me.PanelMite.Controls.Add(Me.Label32)
        Me.PanelMite.Controls.Add(Me.txtCostoMite)
        Me.PanelMite.Controls.Add(Me.cmbMite)
        Me.PanelMite.Controls.Add(Me.txtMite)
        Me.PanelMite.Controls.Add(Me.lblMite)
        resources.ApplyResources(Me.PanelMite, "PanelMite")
        Me.PanelMite.Name = "PanelMite"
        '
        'Label113
        '
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label113.Name = "Label113"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label116.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label116.Name = "Label116"
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label115.Name = "Label115"
        '
        'txtCostoTotale
        '
        Me.txtCostoTotale.BackColor = System.Drawing.Color.Transparent
        Me.txtCostoTotale.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtCostoTotale, "txtCostoTotale")
        Me.txtCostoTotale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCostoTotale.Name = "txtCostoTotale"
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label112.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label112.Name = "Label112"
        '
        'txtCostoIVA
        '
        Me.txtCostoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoIVA, "txtCostoIVA")
        Me.txtCostoIVA.Name = "txtCostoIVA"
        Me.txtCostoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCostoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtCostoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoIVA.ValoreMaxValidazione = 0
        Me.txtCostoIVA.ValoreMinValidazione = 0
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Name = "Label2"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Name = "Label38"
        '
        'txtCostoNonMite
        '
        Me.txtCostoNonMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoNonMite, "txtCostoNonMite")
        Me.txtCostoNonMite.Name = "txtCostoNonMite"
        Me.txtCostoNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCostoNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtCostoNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoNonMite.ValoreMaxValidazione = 0
        Me.txtCostoNonMite.ValoreMinValidazione = 0
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Name = "Label32"
        '
        'txtCostoMite
        '
        Me.txtCostoMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoMite, "txtCostoMite")
        Me.txtCostoMite.Name = "txtCostoMite"
        Me.txtCostoMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCostoMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtCostoMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoMite.ValoreMaxValidazione = 0
        Me.txtCostoMite.ValoreMinValidazione = 0
        '
        'cmbMite
        '
        Me.cmbMite.DisplayMember = "Text"
        Me.cmbMite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMite.ForeColor = System.Drawing.Color.Black
        Me.cmbMite.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMite, "cmbMite")
        Me.cmbMite.Name = "cmbMite"
        Me.cmbMite.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtMite
        '
        resources.ApplyResources(Me.txtMite, "txtMite")
        Me.txtMite.BackColor = System.Drawing.Color.Transparent
        Me.txtMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMite.Name = "txtMite"
        '
        'lblMite
        '
        resources.ApplyResources(Me.lblMite, "lblMite")
        Me.lblMite.BackColor = System.Drawing.Color.Transparent
        Me.lblMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMite.Name = "lblMite"
        '
        'ExpandablePanelTrasmittanza
        '
        resources.ApplyResources(Me.ExpandablePanelTrasmittanza, "ExpandablePanelTrasmittanza")
        Me.ExpandablePanelTrasmittanza.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelTrasmittanza.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.PanelCip)
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.PanelIntervento)
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.Panel_ChkVerifiche)
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.Panel_RelX)
        Me.ExpandablePanelTrasmittanza.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTrasmittanza.HideControlsWhenCollapsed = True
        Me.ExpandablePanelTrasmittanza.Name = "ExpandablePanelTrasmittanza"
        '
        '
        '
        Me.ExpandablePanelTrasmittanza.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTrasmittanza.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTrasmittanza.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTrasmittanza.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelTrasmittanza.Style.GradientAngle = 90
        Me.ExpandablePanelTrasmittanza.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTrasmittanza.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTrasmittanza.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelTrasmittanza.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelTrasmittanza.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelTrasmittanza.TitleStyle.GradientAngle = 90
        '
        'PanelCip
        '
        resources.ApplyResources(Me.PanelCip, "PanelCip")
        Me.PanelCip.BackColor = System.Drawing.Color.White
        Me.PanelCip.Controls.Add(Me.txtCip)
        Me.PanelCip.Controls.Add(Me.lblCip)
        Me.PanelCip.Controls.Add(Me.chkCip)
        Me.PanelCip.Name = "PanelCip"
        '
        'txtCip
        '
        Me.txtCip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCip, "txtCip")
        Me.txtCip.Name = "txtCip"
        Me.txtCip.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCip.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtCip.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCip.ValoreMaxValidazione = 0
        Me.txtCip.ValoreMinValidazione = 0
        '
        'lblCip
        '
        resources.ApplyResources(Me.lblCip, "lblCip")
        Me.lblCip.BackColor = System.Drawing.Color.White
        Me.lblCip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCip.Name = "lblCip"
        '
        'chkCip
        '
        resources.ApplyResources(Me.chkCip, "chkCip")
        Me.chkCip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCip.Name = "chkCip"
        Me.chkCip.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelIntervento
        '
        resources.ApplyResources(Me.PanelIntervento, "PanelIntervento")
        Me.PanelIntervento.BackColor = System.Drawing.Color.White
        Me.PanelIntervento.Controls.Add(Me.CmbIsolamento)
        Me.PanelIntervento.Controls.Add(Me.tipIntervento)
        Me.PanelIntervento.Controls.Add(Me.lblisolamento)
        Me.PanelIntervento.Controls.Add(Me.chkIntervento)
        Me.PanelIntervento.Name = "PanelIntervento"
        '
        'CmbIsolamento
        '
        Me.CmbIsolamento.DisplayMember = "Text"
        Me.CmbIsolamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CmbIsolamento.ForeColor = System.Drawing.Color.Black
        Me.CmbIsolamento.FormattingEnabled = True
        resources.ApplyResources(Me.CmbIsolamento, "CmbIsolamento")
        Me.CmbIsolamento.Name = "CmbIsolamento"
        Me.CmbIsolamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'tipIntervento
        '
        Me.tipIntervento.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIntervento, "tipIntervento")
        Me.tipIntervento.Name = "tipIntervento"
        Me.tipIntervento.TabStop = False
        '
        'lblisolamento
        '
        resources.ApplyResources(Me.lblisolamento, "lblisolamento")
        Me.lblisolamento.BackColor = System.Drawing.Color.White
        Me.lblisolamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblisolamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblisolamento.Name = "lblisolamento"
        '
        'chkIntervento
        '
        resources.ApplyResources(Me.chkIntervento, "chkIntervento")
        Me.chkIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIntervento.Name = "chkIntervento"
        Me.chkIntervento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Panel_ChkVerifiche
        '
        resources.ApplyResources(Me.Panel_ChkVerifiche, "Panel_ChkVerifiche")
        Me.Panel_ChkVerifiche.BackColor = System.Drawing.Color.White
        Me.Panel_ChkVerifiche.Controls.Add(Me.tipVerificheAuto)
        Me.Panel_ChkVerifiche.Controls.Add(Me.txtboxUprima)
        Me.Panel_ChkVerifiche.Controls.Add(Me.PanelOrientamento)
        Me.Panel_ChkVerifiche.Controls.Add(Me.LabelUprima)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkVerificheAutomatiche)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkTrasmittanza)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkSfasa)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkIgro)
        Me.Panel_ChkVerifiche.Controls.Add(Me.LinkLabel7)
        Me.Panel_ChkVerifiche.Name = "Panel_ChkVerifiche"
        '
        'tipVerificheAuto
        '
        Me.tipVerificheAuto.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipVerificheAuto, "tipVerificheAuto")
        Me.tipVerificheAuto.Name = "tipVerificheAuto"
        Me.tipVerificheAuto.TabStop = False
        '
        'txtboxUprima
        '
        Me.txtboxUprima.BackColor = System.Drawing.SystemColors.Window
        Me.txtboxUprima.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtboxUprima, "txtboxUprima")
        Me.txtboxUprima.ForeColor = System.Drawing.Color.Black
        Me.txtboxUprima.Name = "txtboxUprima"
        Me.ToolTip1.SetToolTip(Me.txtboxUprima, resources.GetString("txtboxUprima.ToolTip"))
        '
        'PanelOrientamento
        '
        Me.PanelOrientamento.Controls.Add(Me.chkGlaserAuto)
        Me.PanelOrientamento.Controls.Add(Me.cmbOrientamento)
        Me.PanelOrientamento.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.PanelOrientamento, "PanelOrientamento")
        Me.PanelOrientamento.Name = "PanelOrientamento"
        '
        'chkGlaserAuto
        '
        resources.ApplyResources(Me.chkGlaserAuto, "chkGlaserAuto")
        Me.chkGlaserAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGlaserAuto.Name = "chkGlaserAuto"
        Me.chkGlaserAuto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbOrientamento
        '
        Me.cmbOrientamento.DisplayMember = "Text"
        Me.cmbOrientamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrientamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrientamento.ForeColor = System.Drawing.Color.Black
        Me.cmbOrientamento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOrientamento, "cmbOrientamento")
        Me.cmbOrientamento.Name = "cmbOrientamento"
        Me.cmbOrientamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'LabelUprima
        '
        resources.ApplyResources(Me.LabelUprima, "LabelUprima")
        Me.LabelUprima.BackColor = System.Drawing.Color.White
        Me.LabelUprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprima.Name = "LabelUprima"
        '
        'chkVerificheAutomatiche
        '
        resources.ApplyResources(Me.chkVerificheAutomatiche, "chkVerificheAutomatiche")
        Me.chkVerificheAutomatiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVerificheAutomatiche.Name = "chkVerificheAutomatiche"
        Me.chkVerificheAutomatiche.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ExpandablePanelDatiGenerali
        '
        resources.ApplyResources(Me.ExpandablePanelDatiGenerali, "ExpandablePanelDatiGenerali")
        Me.ExpandablePanelDatiGenerali.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDatiGenerali.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.txtCodice)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.PanelDatiGenerali)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.lblNome)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.txtNome)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.btnColore)
        Me.ExpandablePanelDatiGenerali.Controls.Add(Me.CheckPreferita)
        Me.ExpandablePanelDatiGenerali.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDatiGenerali.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDatiGenerali.Name = "ExpandablePanelDatiGenerali"
        '
        '
        '
        Me.ExpandablePanelDatiGenerali.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiGenerali.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiGenerali.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDatiGenerali.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDatiGenerali.Style.GradientAngle = 90
        Me.ExpandablePanelDatiGenerali.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDatiGenerali.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDatiGenerali.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDatiGenerali.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelDatiGenerali.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelDatiGenerali.TitleStyle.GradientAngle = 90
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        '
        'PanelDatiGenerali
        '
        resources.ApplyResources(Me.PanelDatiGenerali, "PanelDatiGenerali")
        Me.PanelDatiGenerali.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenerali.Controls.Add(Me.PanelCC, 0, 8)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelTerreno, 0, 3)
        Me.PanelDatiGenerali.Controls.Add(Me.Panelnote, 0, 7)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelPavimento_btrg, 0, 4)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelVetro, 0, 1)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelMuroTrombe, 0, 6)
        Me.PanelDatiGenerali.Controls.Add(Me.Panel_NonVetro, 0, 2)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelArea, 0, 5)
        Me.PanelDatiGenerali.Controls.Add(Me.PanelTipo, 0, 0)
        Me.PanelDatiGenerali.Name = "PanelDatiGenerali"
        '
        'PanelCC
        '
        resources.ApplyResources(Me.PanelCC, "PanelCC")
        Me.PanelCC.Controls.Add(Me.LinkLabelCC)
        Me.PanelCC.Name = "PanelCC"
        '
        'LinkLabelCC
        '
        resources.ApplyResources(Me.LinkLabelCC, "LinkLabelCC")
        Me.LinkLabelCC.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelCC.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCC.Name = "LinkLabelCC"
        Me.LinkLabelCC.TabStop = True
        '
        'PanelTerreno
        '
        resources.ApplyResources(Me.PanelTerreno, "PanelTerreno")
        Me.PanelTerreno.Controls.Add(Me.cmbTerreno)
        Me.PanelTerreno.Controls.Add(Me.Label37)
        Me.PanelTerreno.Name = "PanelTerreno"
        '
        'cmbTerreno
        '
        Me.cmbTerreno.DisplayMember = "Text"
        Me.cmbTerreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTerreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerreno.ForeColor = System.Drawing.Color.Black
        Me.cmbTerreno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTerreno, "cmbTerreno")
        Me.cmbTerreno.Name = "cmbTerreno"
        Me.cmbTerreno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Panelnote
        '
        resources.ApplyResources(Me.Panelnote, "Panelnote")
        Me.Panelnote.Controls.Add(Me.Label13)
        Me.Panelnote.Controls.Add(Me.txtPercorso)
        Me.Panelnote.Controls.Add(Me.Label55)
        Me.Panelnote.Controls.Add(Me.TabInfo)
        Me.Panelnote.Name = "Panelnote"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtPercorso
        '
        resources.ApplyResources(Me.txtPercorso, "txtPercorso")
        Me.txtPercorso.DisplayMember = "Text"
        Me.txtPercorso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtPercorso.DropDownWidth = 250
        Me.txtPercorso.ForeColor = System.Drawing.Color.Black
        Me.txtPercorso.FormattingEnabled = True
        Me.txtPercorso.Name = "txtPercorso"
        Me.txtPercorso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.txtPercorso.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'PanelVetro
        '
        resources.ApplyResources(Me.PanelVetro, "PanelVetro")
        Me.PanelVetro.Controls.Add(Me.Label40)
        Me.PanelVetro.Controls.Add(Me.txtAngolo)
        Me.PanelVetro.Controls.Add(Me.Label1)
        Me.PanelVetro.Name = "PanelVetro"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'PanelMuroTrombe
        '
        Me.PanelMuroTrombe.Controls.Add(Me.Label48)
        Me.PanelMuroTrombe.Controls.Add(Me.Label50)
        Me.PanelMuroTrombe.Controls.Add(Me.Label51)
        Me.PanelMuroTrombe.Controls.Add(Me.txtAc)
        Me.PanelMuroTrombe.Controls.Add(Me.chkMuroTrombe)
        Me.PanelMuroTrombe.Controls.Add(Me.Label52)
        Me.PanelMuroTrombe.Controls.Add(Me.chkMuroTrombe_Opaca)
        Me.PanelMuroTrombe.Controls.Add(Me.Label47)
        Me.PanelMuroTrombe.Controls.Add(Me.Label78)
        Me.PanelMuroTrombe.Controls.Add(Me.Label46)
        Me.PanelMuroTrombe.Controls.Add(Me.txtTInt)
        Me.PanelMuroTrombe.Controls.Add(Me.Label49)
        Me.PanelMuroTrombe.Controls.Add(Me.Label45)
        Me.PanelMuroTrombe.Controls.Add(Me.Label44)
        Me.PanelMuroTrombe.Controls.Add(Me.Label42)
        Me.PanelMuroTrombe.Controls.Add(Me.txtVv_sw)
        Me.PanelMuroTrombe.Controls.Add(Me.Label43)
        resources.ApplyResources(Me.PanelMuroTrombe, "PanelMuroTrombe")
        Me.PanelMuroTrombe.Name = "PanelMuroTrombe"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.BackColor = System.Drawing.Color.White
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Name = "Label50"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'txtAc
        '
        resources.ApplyResources(Me.txtAc, "txtAc")
        Me.txtAc.Name = "txtAc"
        '
        'chkMuroTrombe
        '
        resources.ApplyResources(Me.chkMuroTrombe, "chkMuroTrombe")
        Me.chkMuroTrombe.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMuroTrombe.Name = "chkMuroTrombe"
        Me.chkMuroTrombe.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'chkMuroTrombe_Opaca
        '
        resources.ApplyResources(Me.chkMuroTrombe_Opaca, "chkMuroTrombe_Opaca")
        Me.chkMuroTrombe_Opaca.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMuroTrombe_Opaca.Name = "chkMuroTrombe_Opaca"
        Me.chkMuroTrombe_Opaca.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.BackColor = System.Drawing.Color.White
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label78.Name = "Label78"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'txtTInt
        '
        resources.ApplyResources(Me.txtTInt, "txtTInt")
        Me.txtTInt.Name = "txtTInt"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'txtVv_sw
        '
        resources.ApplyResources(Me.txtVv_sw, "txtVv_sw")
        Me.txtVv_sw.Name = "txtVv_sw"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'PanelArea
        '
        resources.ApplyResources(Me.PanelArea, "PanelArea")
        Me.PanelArea.Controls.Add(Me.txtArea)
        Me.PanelArea.Controls.Add(Me.Label5)
        Me.PanelArea.Controls.Add(Me.Label17)
        Me.PanelArea.Controls.Add(Me.Label18)
        Me.PanelArea.Controls.Add(Me.txtB)
        Me.PanelArea.Controls.Add(Me.Label19)
        Me.PanelArea.Controls.Add(Me.txtH)
        Me.PanelArea.Controls.Add(Me.Label6)
        Me.PanelArea.Name = "PanelArea"
        '
        'PanelTipo
        '
        resources.ApplyResources(Me.PanelTipo, "PanelTipo")
        Me.PanelTipo.Controls.Add(Me.lblTipo)
        Me.PanelTipo.Controls.Add(Me.lblDisposizione)
        Me.PanelTipo.Controls.Add(Me.cmbTipo)
        Me.PanelTipo.Controls.Add(Me.cmbDisposizione)
        Me.PanelTipo.Controls.Add(Me.chkRiuso)
        Me.PanelTipo.Name = "PanelTipo"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbDisposizione
        '
        Me.cmbDisposizione.DisplayMember = "Text"
        Me.cmbDisposizione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisposizione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisposizione.ForeColor = System.Drawing.Color.Black
        Me.cmbDisposizione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDisposizione, "cmbDisposizione")
        Me.cmbDisposizione.Name = "cmbDisposizione"
        Me.cmbDisposizione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkRiuso
        '
        resources.ApplyResources(Me.chkRiuso, "chkRiuso")
        Me.chkRiuso.BackColor = System.Drawing.Color.White
        Me.chkRiuso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRiuso.Name = "chkRiuso"
        Me.chkRiuso.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.chkRiuso, resources.GetString("chkRiuso.ToolTip"))
        '
        'CheckPreferita
        '
        Me.CheckPreferita.BackColor = System.Drawing.Color.White
        Me.CheckPreferita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckPreferita.CheckBoxImageChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.CheckPreferita.CheckBoxImageUnChecked = My.Resources.Resources.NOFavoriteStar_16x16
        Me.CheckPreferita.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.CheckPreferita, "CheckPreferita")
        Me.CheckPreferita.Name = "CheckPreferita"
        Me.CheckPreferita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.CheckPreferita, resources.GetString("CheckPreferita.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.lblYIE1, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblC21, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblC11, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label28, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label27, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label26, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label61, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblS1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label57, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblU1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblR1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label66, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label59, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label65, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label67, 2, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'lblYIE1
        '
        resources.ApplyResources(Me.lblYIE1, "lblYIE1")
        Me.lblYIE1.Name = "lblYIE1"
        '
        'lblC21
        '
        resources.ApplyResources(Me.lblC21, "lblC21")
        Me.lblC21.Name = "lblC21"
        '
        'lblC11
        '
        resources.ApplyResources(Me.lblC11, "lblC11")
        Me.lblC11.Name = "lblC11"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'lblS1
        '
        resources.ApplyResources(Me.lblS1, "lblS1")
        Me.lblS1.Name = "lblS1"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'lblU1
        '
        resources.ApplyResources(Me.lblU1, "lblU1")
        Me.lblU1.Name = "lblU1"
        '
        'lblR1
        '
        resources.ApplyResources(Me.lblR1, "lblR1")
        Me.lblR1.Name = "lblR1"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'TabPageAdvGeometria
        '
        Me.TabPageAdvGeometria.Controls.Add(Me.SplitContainerRight)
        Me.TabPageAdvGeometria.Image = Nothing
        Me.TabPageAdvGeometria.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvGeometria, "TabPageAdvGeometria")
        Me.TabPageAdvGeometria.Name = "TabPageAdvGeometria"
        Me.TabPageAdvGeometria.ShowCloseButton = True
        Me.TabPageAdvGeometria.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvGeometria.ThemesEnabled = False
        '
        'TabPageAdvSfasa
        '
        Me.TabPageAdvSfasa.Controls.Add(Me.SplitContainerSfasamento)
        Me.TabPageAdvSfasa.Image = Nothing
        Me.TabPageAdvSfasa.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvSfasa, "TabPageAdvSfasa")
        Me.TabPageAdvSfasa.Name = "TabPageAdvSfasa"
        Me.TabPageAdvSfasa.ShowCloseButton = True
        Me.TabPageAdvSfasa.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvSfasa.ThemesEnabled = False
        '
        'TabPageAdvRC
        '
        Me.TabPageAdvRC.Controls.Add(Me.ExpandableDinamicoNaevlarix)
        Me.TabPageAdvRC.Controls.Add(Me.ExpandableDinamico)
        Me.TabPageAdvRC.Image = Nothing
        Me.TabPageAdvRC.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvRC, "TabPageAdvRC")
        Me.TabPageAdvRC.Name = "TabPageAdvRC"
        Me.TabPageAdvRC.ShowCloseButton = True
        Me.TabPageAdvRC.ThemesEnabled = False
        '
        'ExpandableDinamicoNaevlarix
        '
        Me.ExpandableDinamicoNaevlarix.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandableDinamicoNaevlarix.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandableDinamicoNaevlarix.Controls.Add(Me.Panel2)
        Me.ExpandableDinamicoNaevlarix.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandableDinamicoNaevlarix, "ExpandableDinamicoNaevlarix")
        Me.ExpandableDinamicoNaevlarix.HideControlsWhenCollapsed = True
        Me.ExpandableDinamicoNaevlarix.Name = "ExpandableDinamicoNaevlarix"
        '
        '
        '
        Me.ExpandableDinamicoNaevlarix.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandableDinamicoNaevlarix.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableDinamicoNaevlarix.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandableDinamicoNaevlarix.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableDinamicoNaevlarix.Style.GradientAngle = 90
        Me.ExpandableDinamicoNaevlarix.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandableDinamicoNaevlarix.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableDinamicoNaevlarix.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandableDinamicoNaevlarix.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableDinamicoNaevlarix.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandableDinamicoNaevlarix.TitleStyle.GradientAngle = 90
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.GridControlNodi)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'GridControlNodi
        '
        Me.GridControlNodi.AllowDrop = True
        StandardStyle5.Name = "Standard"
        StandardStyle5.StyleInfo.Font.Facename = "Tahoma"
        StandardStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        HeaderStyle16.Name = "Header"
        HeaderStyle16.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle16.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle16.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle16.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle16.StyleInfo.CellType = "Header"
        HeaderStyle16.StyleInfo.Font.Bold = True
        HeaderStyle16.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle16.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        HeaderStyle17.Name = "Row Header"
        HeaderStyle17.StyleInfo.BaseStyle = "Header"
        HeaderStyle17.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        HeaderStyle17.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle18.Name = "Column Header"
        HeaderStyle18.StyleInfo.BaseStyle = "Header"
        HeaderStyle18.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlNodi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {StandardStyle5, HeaderStyle16, HeaderStyle17, HeaderStyle18})
        Me.GridControlNodi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControlNodi.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        resources.ApplyResources(Me.GridControlNodi, "GridControlNodi")
        Me.GridControlNodi.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridControlNodi.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo2.Col = 7
        GridCellInfo2.Row = 8
        GridCellInfo2.StyleInfo.Text = ""
        Me.GridControlNodi.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo2})
        Me.GridControlNodi.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.GridControlNodi.Name = "GridControlNodi"
        Me.GridControlNodi.Properties.Buttons3D = False
        Me.GridControlNodi.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.GridControlNodi.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.GridControlNodi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControlNodi.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridControlNodi.SmartSizeBox = False
        Me.GridControlNodi.ThemeName = "Office2007Silver"
        Me.GridControlNodi.ThemesEnabled = True
        '
        'ExpandableDinamico
        '
        resources.ApplyResources(Me.ExpandableDinamico, "ExpandableDinamico")
        Me.ExpandableDinamico.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandableDinamico.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandableDinamico.Controls.Add(Me.PanelMotoreOrario)
        Me.ExpandableDinamico.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandableDinamico.Expanded = False
        Me.ExpandableDinamico.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 1019, 465)
        Me.ExpandableDinamico.HideControlsWhenCollapsed = True
        Me.ExpandableDinamico.Name = "ExpandableDinamico"
        '
        '
        '
        Me.ExpandableDinamico.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandableDinamico.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableDinamico.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandableDinamico.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableDinamico.Style.GradientAngle = 90
        Me.ExpandableDinamico.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandableDinamico.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableDinamico.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandableDinamico.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableDinamico.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandableDinamico.TitleStyle.GradientAngle = 90
        '
        'PanelMotoreOrario
        '
        resources.ApplyResources(Me.PanelMotoreOrario, "PanelMotoreOrario")
        Me.PanelMotoreOrario.BackColor = System.Drawing.Color.White
        Me.PanelMotoreOrario.Controls.Add(Me.chkAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.lblAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.txtAlfaSol)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli5)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli4)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli3)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli2)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_KEli1)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli4)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli3)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli2)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_Heli1)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hri)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hci)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hce)
        Me.PanelMotoreOrario.Controls.Add(Me.sfondo_hre)
        Me.PanelMotoreOrario.Controls.Add(Me.PicSchemaRC)
        Me.PanelMotoreOrario.Controls.Add(Me.btnCalcolaRC)
        Me.PanelMotoreOrario.Controls.Add(Me.Label91)
        Me.PanelMotoreOrario.Controls.Add(Me.Label92)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli1)
        Me.PanelMotoreOrario.Controls.Add(Me.Label83)
        Me.PanelMotoreOrario.Controls.Add(Me.Label84)
        Me.PanelMotoreOrario.Controls.Add(Me.Label85)
        Me.PanelMotoreOrario.Controls.Add(Me.Label86)
        Me.PanelMotoreOrario.Controls.Add(Me.Label87)
        Me.PanelMotoreOrario.Controls.Add(Me.Label88)
        Me.PanelMotoreOrario.Controls.Add(Me.Label89)
        Me.PanelMotoreOrario.Controls.Add(Me.Label90)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli2)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli3)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli4)
        Me.PanelMotoreOrario.Controls.Add(Me.txtKEli5)
        Me.PanelMotoreOrario.Controls.Add(Me.Label74)
        Me.PanelMotoreOrario.Controls.Add(Me.Label75)
        Me.PanelMotoreOrario.Controls.Add(Me.Label76)
        Me.PanelMotoreOrario.Controls.Add(Me.Label77)
        Me.PanelMotoreOrario.Controls.Add(Me.Label79)
        Me.PanelMotoreOrario.Controls.Add(Me.Label80)
        Me.PanelMotoreOrario.Controls.Add(Me.Label81)
        Me.PanelMotoreOrario.Controls.Add(Me.Label82)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli1)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli2)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli3)
        Me.PanelMotoreOrario.Controls.Add(Me.txtHeli4)
        Me.PanelMotoreOrario.Controls.Add(Me.chkOrario_SchemaUtente)
        Me.PanelMotoreOrario.Controls.Add(Me.Label53)
        Me.PanelMotoreOrario.Controls.Add(Me.Label24)
        Me.PanelMotoreOrario.Controls.Add(Me.Label23)
        Me.PanelMotoreOrario.Controls.Add(Me.Label73)
        Me.PanelMotoreOrario.Controls.Add(Me.Label72)
        Me.PanelMotoreOrario.Controls.Add(Me.Label71)
        Me.PanelMotoreOrario.Controls.Add(Me.Label54)
        Me.PanelMotoreOrario.Controls.Add(Me.Label22)
        Me.PanelMotoreOrario.Controls.Add(Me.txthci)
        Me.PanelMotoreOrario.Controls.Add(Me.txthri)
        Me.PanelMotoreOrario.Controls.Add(Me.txthce)
        Me.PanelMotoreOrario.Controls.Add(Me.txthre)
        Me.PanelMotoreOrario.Name = "PanelMotoreOrario"
        '
        'chkAlfaSol
        '
        resources.ApplyResources(Me.chkAlfaSol, "chkAlfaSol")
        Me.chkAlfaSol.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAlfaSol.Name = "chkAlfaSol"
        Me.chkAlfaSol.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblAlfaSol
        '
        resources.ApplyResources(Me.lblAlfaSol, "lblAlfaSol")
        Me.lblAlfaSol.Name = "lblAlfaSol"
        '
        'txtAlfaSol
        '
        resources.ApplyResources(Me.txtAlfaSol, "txtAlfaSol")
        Me.txtAlfaSol.Name = "txtAlfaSol"
        '
        'sfondo_KEli5
        '
        Me.sfondo_KEli5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_KEli5, "sfondo_KEli5")
        Me.sfondo_KEli5.Name = "sfondo_KEli5"
        '
        'sfondo_KEli4
        '
        Me.sfondo_KEli4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_KEli4, "sfondo_KEli4")
        Me.sfondo_KEli4.Name = "sfondo_KEli4"
        '
        'sfondo_KEli3
        '
        Me.sfondo_KEli3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_KEli3, "sfondo_KEli3")
        Me.sfondo_KEli3.Name = "sfondo_KEli3"
        '
        'sfondo_KEli2
        '
        Me.sfondo_KEli2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_KEli2, "sfondo_KEli2")
        Me.sfondo_KEli2.Name = "sfondo_KEli2"
        '
        'sfondo_KEli1
        '
        Me.sfondo_KEli1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_KEli1, "sfondo_KEli1")
        Me.sfondo_KEli1.Name = "sfondo_KEli1"
        '
        'sfondo_Heli4
        '
        Me.sfondo_Heli4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_Heli4, "sfondo_Heli4")
        Me.sfondo_Heli4.Name = "sfondo_Heli4"
        '
        'sfondo_Heli3
        '
        Me.sfondo_Heli3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_Heli3, "sfondo_Heli3")
        Me.sfondo_Heli3.Name = "sfondo_Heli3"
        '
        'sfondo_Heli2
        '
        Me.sfondo_Heli2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_Heli2, "sfondo_Heli2")
        Me.sfondo_Heli2.Name = "sfondo_Heli2"
        '
        'sfondo_Heli1
        '
        Me.sfondo_Heli1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_Heli1, "sfondo_Heli1")
        Me.sfondo_Heli1.Name = "sfondo_Heli1"
        '
        'sfondo_hri
        '
        Me.sfondo_hri.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_hri, "sfondo_hri")
        Me.sfondo_hri.Name = "sfondo_hri"
        '
        'sfondo_hci
        '
        Me.sfondo_hci.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_hci, "sfondo_hci")
        Me.sfondo_hci.Name = "sfondo_hci"
        '
        'sfondo_hce
        '
        Me.sfondo_hce.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_hce, "sfondo_hce")
        Me.sfondo_hce.Name = "sfondo_hce"
        '
        'sfondo_hre
        '
        Me.sfondo_hre.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sfondo_hre, "sfondo_hre")
        Me.sfondo_hre.Name = "sfondo_hre"
        '
        'PicSchemaRC
        '
        Me.PicSchemaRC.Image = My.Resources.Resources.schemaRC
        resources.ApplyResources(Me.PicSchemaRC, "PicSchemaRC")
        Me.PicSchemaRC.Name = "PicSchemaRC"
        Me.PicSchemaRC.TabStop = False
        '
        'btnCalcolaRC
        '
        Me.btnCalcolaRC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcolaRC.AutoExpandOnClick = True
        Me.btnCalcolaRC.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        resources.ApplyResources(Me.btnCalcolaRC, "btnCalcolaRC")
        Me.btnCalcolaRC.Name = "btnCalcolaRC"
        Me.btnCalcolaRC.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCalcolaRC.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolaRC_Interna, Me.btnCalcolaRC_esterna, Me.btnCalcolaRC_distribuita, Me.btnCalcolaRC_centrale, Me.btnCalcolaRC_ie})
        '
        'btnCalcolaRC_Interna
        '
        Me.btnCalcolaRC_Interna.GlobalItem = False
        Me.btnCalcolaRC_Interna.Name = "btnCalcolaRC_Interna"
        resources.ApplyResources(Me.btnCalcolaRC_Interna, "btnCalcolaRC_Interna")
        '
        'btnCalcolaRC_esterna
        '
        Me.btnCalcolaRC_esterna.GlobalItem = False
        Me.btnCalcolaRC_esterna.Name = "btnCalcolaRC_esterna"
        resources.ApplyResources(Me.btnCalcolaRC_esterna, "btnCalcolaRC_esterna")
        '
        'btnCalcolaRC_distribuita
        '
        Me.btnCalcolaRC_distribuita.GlobalItem = False
        Me.btnCalcolaRC_distribuita.Name = "btnCalcolaRC_distribuita"
        resources.ApplyResources(Me.btnCalcolaRC_distribuita, "btnCalcolaRC_distribuita")
        '
        'btnCalcolaRC_centrale
        '
        Me.btnCalcolaRC_centrale.GlobalItem = False
        Me.btnCalcolaRC_centrale.Name = "btnCalcolaRC_centrale"
        resources.ApplyResources(Me.btnCalcolaRC_centrale, "btnCalcolaRC_centrale")
        '
        'btnCalcolaRC_ie
        '
        Me.btnCalcolaRC_ie.GlobalItem = False
        Me.btnCalcolaRC_ie.Name = "btnCalcolaRC_ie"
        resources.ApplyResources(Me.btnCalcolaRC_ie, "btnCalcolaRC_ie")
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'txtKEli1
        '
        resources.ApplyResources(Me.txtKEli1, "txtKEli1")
        Me.txtKEli1.Name = "txtKEli1"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.Name = "Label86"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        '
        'txtKEli2
        '
        resources.ApplyResources(Me.txtKEli2, "txtKEli2")
        Me.txtKEli2.Name = "txtKEli2"
        '
        'txtKEli3
        '
        resources.ApplyResources(Me.txtKEli3, "txtKEli3")
        Me.txtKEli3.Name = "txtKEli3"
        '
        'txtKEli4
        '
        resources.ApplyResources(Me.txtKEli4, "txtKEli4")
        Me.txtKEli4.Name = "txtKEli4"
        '
        'txtKEli5
        '
        resources.ApplyResources(Me.txtKEli5, "txtKEli5")
        Me.txtKEli5.Name = "txtKEli5"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        '
        'txtHeli1
        '
        resources.ApplyResources(Me.txtHeli1, "txtHeli1")
        Me.txtHeli1.Name = "txtHeli1"
        '
        'txtHeli2
        '
        resources.ApplyResources(Me.txtHeli2, "txtHeli2")
        Me.txtHeli2.Name = "txtHeli2"
        '
        'txtHeli3
        '
        resources.ApplyResources(Me.txtHeli3, "txtHeli3")
        Me.txtHeli3.Name = "txtHeli3"
        '
        'txtHeli4
        '
        resources.ApplyResources(Me.txtHeli4, "txtHeli4")
        Me.txtHeli4.Name = "txtHeli4"
        '
        'chkOrario_SchemaUtente
        '
        resources.ApplyResources(Me.chkOrario_SchemaUtente, "chkOrario_SchemaUtente")
        Me.chkOrario_SchemaUtente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOrario_SchemaUtente.Name = "chkOrario_SchemaUtente"
        Me.chkOrario_SchemaUtente.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txthci
        '
        resources.ApplyResources(Me.txthci, "txthci")
        Me.txthci.Name = "txthci"
        '
        'txthri
        '
        resources.ApplyResources(Me.txthri, "txthri")
        Me.txthri.Name = "txthri"
        '
        'txthce
        '
        resources.ApplyResources(Me.txthce, "txthce")
        Me.txthce.Name = "txthce"
        '
        'txthre
        '
        resources.ApplyResources(Me.txthre, "txthre")
        Me.txthre.Name = "txthre"
        '
        'TabPageAdvCAM
        '
        Me.TabPageAdvCAM.Controls.Add(Me.foglioCAM)
        Me.TabPageAdvCAM.Controls.Add(Me.chkDisCAM)
        Me.TabPageAdvCAM.Image = Nothing
        Me.TabPageAdvCAM.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvCAM, "TabPageAdvCAM")
        Me.TabPageAdvCAM.Name = "TabPageAdvCAM"
        Me.TabPageAdvCAM.ShowCloseButton = True
        Me.TabPageAdvCAM.ThemesEnabled = False
        '
        'foglioCAM
        '
        Me.foglioCAM.AllowDrop = True
        resources.ApplyResources(Me.foglioCAM, "foglioCAM")
        StandardStyle6.Name = "Standard"
        StandardStyle6.StyleInfo.Font.Facename = "Tahoma"
        StandardStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        HeaderStyle19.Name = "Header"
        HeaderStyle19.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle19.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle19.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle19.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        HeaderStyle19.StyleInfo.CellType = "Header"
        HeaderStyle19.StyleInfo.Font.Bold = True
        HeaderStyle19.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle19.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        HeaderStyle20.Name = "Row Header"
        HeaderStyle20.StyleInfo.BaseStyle = "Header"
        HeaderStyle20.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        HeaderStyle20.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle21.Name = "Column Header"
        HeaderStyle21.StyleInfo.BaseStyle = "Header"
        HeaderStyle21.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.foglioCAM.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {StandardStyle6, HeaderStyle19, HeaderStyle20, HeaderStyle21})
        Me.foglioCAM.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglioCAM.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.foglioCAM.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.foglioCAM.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = 7
        GridCellInfo1.Row = 8
        GridCellInfo1.StyleInfo.Text = ""
        Me.foglioCAM.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.foglioCAM.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.foglioCAM.Name = "foglioCAM"
        Me.foglioCAM.Properties.Buttons3D = False
        Me.foglioCAM.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.foglioCAM.ResizeRowsBehavior = Syncfusion.Windows.Forms.Grid.GridResizeCellsBehavior.None
        Me.foglioCAM.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.foglioCAM.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.foglioCAM.SmartSizeBox = False
        Me.foglioCAM.ThemeName = "Office2007Silver"
        Me.foglioCAM.ThemesEnabled = True
        '
        'chkDisCAM
        '
        resources.ApplyResources(Me.chkDisCAM, "chkDisCAM")
        Me.chkDisCAM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDisCAM.Name = "chkDisCAM"
        Me.chkDisCAM.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'TabPageAdvDisegno
        '
        Me.TabPageAdvDisegno.Controls.Add(Me.ItemPanel1)
        Me.TabPageAdvDisegno.Controls.Add(Me.PanelStrumentiDisegno)
        Me.TabPageAdvDisegno.Image = Nothing
        Me.TabPageAdvDisegno.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvDisegno, "TabPageAdvDisegno")
        Me.TabPageAdvDisegno.Name = "TabPageAdvDisegno"
        Me.TabPageAdvDisegno.ShowCloseButton = True
        Me.TabPageAdvDisegno.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdvDisegno.ThemesEnabled = False
        '
        'ItemPanel1
        '
        '
        '
        '
        Me.ItemPanel1.BackgroundStyle.Class = "ItemPanel"
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.ItemPanel1, "ItemPanel1")
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.HorizontalItemAlignment = CType(1, DevComponents.DotNetBar.eHorizontalItemsAlignment)
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2})
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.ResizeItemsToFit = False
        '
        'ButtonItem1
        '
        Me.ButtonItem1.AutoCheckOnClick = True
        Me.ButtonItem1.Checked = True
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.AutoCheckOnClick = True
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'PanelStrumentiDisegno
        '
        Me.PanelStrumentiDisegno.Controls.Add(Me.PanelRetini)
        Me.PanelStrumentiDisegno.Controls.Add(Me.PanelRetiniColore)
        resources.ApplyResources(Me.PanelStrumentiDisegno, "PanelStrumentiDisegno")
        Me.PanelStrumentiDisegno.Name = "PanelStrumentiDisegno"
        '
        'PanelRetini
        '
        resources.ApplyResources(Me.PanelRetini, "PanelRetini")
        Me.PanelRetini.Controls.Add(Me.PictureBox1)
        Me.PanelRetini.Name = "PanelRetini"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'PanelRetiniColore
        '
        Me.PanelRetiniColore.Controls.Add(Me.ColorPickerButton2)
        Me.PanelRetiniColore.Controls.Add(Me.ColorPickerButton1)
        resources.ApplyResources(Me.PanelRetiniColore, "PanelRetiniColore")
        Me.PanelRetiniColore.Name = "PanelRetiniColore"
        '
        'ColorPickerButton2
        '
        Me.ColorPickerButton2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ColorPickerButton2.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ColorPickerButton2.Image = CType(resources.GetObject("ColorPickerButton2.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ColorPickerButton2, "ColorPickerButton2")
        Me.ColorPickerButton2.Name = "ColorPickerButton2"
        Me.ColorPickerButton2.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.ColorPickerButton2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ColorPickerButton2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.ColorPickerButton2, resources.GetString("ColorPickerButton2.ToolTip"))
        '
        'ColorPickerButton1
        '
        Me.ColorPickerButton1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ColorPickerButton1.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.ColorPickerButton1.Image = CType(resources.GetObject("ColorPickerButton1.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.ColorPickerButton1, "ColorPickerButton1")
        Me.ColorPickerButton1.Name = "ColorPickerButton1"
        Me.ColorPickerButton1.SelectedColorImageRectangle = New System.Drawing.Rectangle(2, 2, 12, 12)
        Me.ColorPickerButton1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ColorPickerButton1.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.ToolTip1.SetToolTip(Me.ColorPickerButton1, resources.GetString("ColorPickerButton1.ToolTip"))
        '
        'TabPageAdvDocumenti
        '
        Me.TabPageAdvDocumenti.Image = Nothing
        Me.TabPageAdvDocumenti.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvDocumenti, "TabPageAdvDocumenti")
        Me.TabPageAdvDocumenti.Name = "TabPageAdvDocumenti"
        Me.TabPageAdvDocumenti.ShowCloseButton = True
        Me.TabPageAdvDocumenti.ThemesEnabled = False
        '
        'TabPageAdvAcustica
        '
        Me.TabPageAdvAcustica.Image = Nothing
        Me.TabPageAdvAcustica.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdvAcustica, "TabPageAdvAcustica")
        Me.TabPageAdvAcustica.Name = "TabPageAdvAcustica"
        Me.TabPageAdvAcustica.ShowCloseButton = True
        Me.TabPageAdvAcustica.ThemesEnabled = False
        '
        'RibbonBarVerifiche
        '
        Me.RibbonBarVerifiche.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarVerifiche.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarVerifiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarVerifiche, "RibbonBarVerifiche")
        Me.RibbonBarVerifiche.DragDropSupport = True
        Me.RibbonBarVerifiche.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.btnRisultatiTrombe, Me.btnRELAZIONE, Me.btnDocumenti})
        Me.RibbonBarVerifiche.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarVerifiche.Name = "RibbonBarVerifiche"
        Me.RibbonBarVerifiche.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        '
        '
        Me.RibbonBarVerifiche.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarVerifiche.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche.TitleVisible = False
        '
        'ItemContainer2
        '
        '
        '
        '
        Me.ItemContainer2.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer2.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
        Me.ItemContainer2.BackgroundStyle.BorderRightWidth = 1
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnVERIFICA, Me.btnCENED2})
        '
        '
        '
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnVERIFICA
        '
        Me.btnVERIFICA.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVERIFICA.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVERIFICA.Name = "btnVERIFICA"
        resources.ApplyResources(Me.btnVERIFICA, "btnVERIFICA")
        Me.btnVERIFICA.SubItemsExpandWidth = 14
        '
        'btnCENED2
        '
        Me.btnCENED2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCENED2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCENED2.Name = "btnCENED2"
        resources.ApplyResources(Me.btnCENED2, "btnCENED2")
        Me.btnCENED2.SubItemsExpandWidth = 14
        '
        'btnRisultatiTrombe
        '
        Me.btnRisultatiTrombe.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRisultatiTrombe.Name = "btnRisultatiTrombe"
        resources.ApplyResources(Me.btnRisultatiTrombe, "btnRisultatiTrombe")
        Me.btnRisultatiTrombe.SubItemsExpandWidth = 14
        Me.btnRisultatiTrombe.Visible = False
        '
        'btnRELAZIONE
        '
        Me.btnRELAZIONE.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnRELAZIONE.Name = "btnRELAZIONE"
        Me.btnRELAZIONE.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRelazione2D, Me.btnRelazione3D})
        Me.btnRELAZIONE.SubItemsExpandWidth = 14
        '
        'btnRelazione2D
        '
        Me.btnRelazione2D.Name = "btnRelazione2D"
        resources.ApplyResources(Me.btnRelazione2D, "btnRelazione2D")
        '
        'btnRelazione3D
        '
        Me.btnRelazione3D.Name = "btnRelazione3D"
        resources.ApplyResources(Me.btnRelazione3D, "btnRelazione3D")
        '
        'btnDocumenti
        '
        Me.btnDocumenti.AutoCheckOnClick = True
        Me.btnDocumenti.BeginGroup = True
        Me.btnDocumenti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDocumenti.Name = "btnDocumenti"
        Me.btnDocumenti.SubItemsExpandWidth = 14
        '
        'RibbonBarGeometria
        '
        Me.RibbonBarGeometria.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarGeometria.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarGeometria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarGeometria.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarGeometria, "RibbonBarGeometria")
        Me.RibbonBarGeometria.DragDropSupport = True
        Me.RibbonBarGeometria.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovoMateriale, Me.btnModifica, Me.butToolAggiungi, Me.butToolElimina, Me.butToolDuplica, Me.butToolDopo, Me.butToolPrima, Me.btnInverti, Me.btnEqv, Me.btnFind, Me.btnSostiuisci, Me.ItemContainer1})
        Me.RibbonBarGeometria.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarGeometria.Name = "RibbonBarGeometria"
        Me.RibbonBarGeometria.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        '
        '
        Me.RibbonBarGeometria.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarGeometria.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarGeometria.TitleVisible = False
        '
        'btnNuovoMateriale
        '
        Me.btnNuovoMateriale.Name = "btnNuovoMateriale"
        Me.btnNuovoMateriale.SubItemsExpandWidth = 14
        '
        'btnModifica
        '
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.SubItemsExpandWidth = 14
        '
        'butToolAggiungi
        '
        Me.butToolAggiungi.Name = "butToolAggiungi"
        Me.butToolAggiungi.SubItemsExpandWidth = 14
        '
        'butToolElimina
        '
        Me.butToolElimina.Name = "butToolElimina"
        Me.butToolElimina.SubItemsExpandWidth = 14
        '
        'butToolDuplica
        '
        Me.butToolDuplica.Name = "butToolDuplica"
        Me.butToolDuplica.SubItemsExpandWidth = 14
        '
        'butToolDopo
        '
        Me.butToolDopo.Name = "butToolDopo"
        Me.butToolDopo.SubItemsExpandWidth = 14
        '
        'butToolPrima
        '
        Me.butToolPrima.Name = "butToolPrima"
        Me.butToolPrima.SubItemsExpandWidth = 14
        '
        'btnInverti
        '
        Me.btnInverti.Name = "btnInverti"
        Me.btnInverti.SubItemsExpandWidth = 14
        '
        'btnEqv
        '
        Me.btnEqv.Name = "btnEqv"
        Me.btnEqv.SubItemsExpandWidth = 14
        '
        'btnFind
        '
        Me.btnFind.Name = "btnFind"
        Me.btnFind.SubItemsExpandWidth = 14
        '
        'btnSostiuisci
        '
        Me.btnSostiuisci.Name = "btnSostiuisci"
        Me.btnSostiuisci.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSost_Sost})
        Me.btnSostiuisci.SubItemsExpandWidth = 14
        '
        'btnSost_Sost
        '
        Me.btnSost_Sost.AutoCheckOnClick = True
        Me.btnSost_Sost.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSost_Sost.Name = "btnSost_Sost"
        Me.btnSost_Sost.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSost_Sost, "btnSost_Sost")
        '
        'ItemContainer1
        '
        '
        '
        '
        Me.ItemContainer1.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer1.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
        Me.ItemContainer1.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcResSup})
        '
        '
        '
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcResSup
        '
        Me.btnCalcResSup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcResSup.Name = "btnCalcResSup"
        Me.btnCalcResSup.SubItemsExpandWidth = 14
        '
        'RibbonBarFile
        '
        Me.RibbonBarFile.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBarFile.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarFile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarFile, "RibbonBarFile")
        Me.RibbonBarFile.DragDropSupport = True
        Me.RibbonBarFile.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.btnSalva, Me.btnDuplica, Me.btnCondividi, Me.ButtonItem3, Me.ButtonItem4})
        Me.RibbonBarFile.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarFile.Name = "RibbonBarFile"
        Me.RibbonBarFile.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        '
        '
        Me.RibbonBarFile.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBarFile.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarFile.TitleVisible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.Image = CType(resources.GetObject("btnNuovo.Image"), System.Drawing.Image)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCTI})
        Me.btnNuovo.SubItemsExpandWidth = 14
        '
        'btnCTI
        '
        Me.btnCTI.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCTI.Name = "btnCTI"
        resources.ApplyResources(Me.btnCTI, "btnCTI")
        Me.btnCTI.SubItemsExpandWidth = 14
        '
        'btnSalva
        '
        Me.btnSalva.Image = CType(resources.GetObject("btnSalva.Image"), System.Drawing.Image)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.SubItemsExpandWidth = 14
        '
        'btnDuplica
        '
        Me.btnDuplica.Image = CType(resources.GetObject("btnDuplica.Image"), System.Drawing.Image)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.SubItemsExpandWidth = 14
        '
        'btnCondividi
        '
        Me.btnCondividi.Image = CType(resources.GetObject("btnCondividi.Image"), System.Drawing.Image)
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondividi, "btnCondividi")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.SubItemsExpandWidth = 14
        Me.ButtonItem3.Symbol = "58132"
        Me.ButtonItem3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.SubItemsExpandWidth = 14
        Me.ButtonItem4.Symbol = "58133"
        Me.ButtonItem4.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'PanelRibbons
        '
        Me.PanelRibbons.Controls.Add(Me.RibbonBarVerifiche)
        Me.PanelRibbons.Controls.Add(Me.RibbonBarGeometria)
        Me.PanelRibbons.Controls.Add(Me.RibbonBarFile)
        resources.ApplyResources(Me.PanelRibbons, "PanelRibbons")
        Me.PanelRibbons.Name = "PanelRibbons"
        '
        'tblBottoni
        '
        resources.ApplyResources(Me.tblBottoni, "tblBottoni")
        Me.tblBottoni.Controls.Add(Me.OK_Button, 0, 0)
        Me.tblBottoni.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.tblBottoni.Name = "tblBottoni"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'frm_Progetta
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblBottoni)
        Me.Controls.Add(Me.TabControlAdvMain)
        Me.Controls.Add(Me.PanelRibbons)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frm_Progetta"
        Me.SplitContainerRight.Panel1.ResumeLayout(False)
        Me.SplitContainerRight.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRight.ResumeLayout(False)
        Me.SplitContainerLeft.Panel1.ResumeLayout(False)
        Me.SplitContainerLeft.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLeft.ResumeLayout(False)
        Me.PanelMateriali.ResumeLayout(False)
        Me.PanelMateriali.PerformLayout()
        CType(Me.TWElencoMateriali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMateriali_Cerca.ResumeLayout(False)
        Me.PanelMateriali_Aggiorna.ResumeLayout(False)
        Me.PanelMateriali_Strati.ResumeLayout(False)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMateriali_LabelEsterno.ResumeLayout(False)
        Me.PanelMateriali_LabelEsterno.PerformLayout()
        Me.PanelMateriali_Risultati.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelMateriali_LabelInterno.ResumeLayout(False)
        Me.PanelMateriali_LabelInterno.PerformLayout()
        Me.SplitContainerGlaser.Panel1.ResumeLayout(False)
        Me.SplitContainerGlaser.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerGlaser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerGlaser.ResumeLayout(False)
        Me.PanelIgro.ResumeLayout(False)
        CType(Me.PicGlaser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.TabControlAdvGlaser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdvGlaser.ResumeLayout(False)
        Me.PanelVerifica.ResumeLayout(False)
        CType(Me.PicTrasmittanza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSfasamento.Panel1.ResumeLayout(False)
        Me.SplitContainerSfasamento.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerSfasamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSfasamento.ResumeLayout(False)
        Me.ExpandablePanelSfasamentoTabella.ResumeLayout(False)
        CType(Me.foglioTabellaT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelSfasamentoRisultati.ResumeLayout(False)
        CType(Me.foglioSfasamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_NonVetro.ResumeLayout(False)
        Me.Panel_NonVetro.PerformLayout()
        Me.PanelPavimento_btrg.ResumeLayout(False)
        Me.PanelPavimento_btrg.PerformLayout()
        Me.Panel_RelX.ResumeLayout(False)
        Me.Panel_RelX.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.floatOrdinaMateriale.ResumeLayout(False)
        CType(Me.TabControlAdvMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdvMain.ResumeLayout(False)
        Me.TabPageAdvDatiGenerali.ResumeLayout(False)
        Me.TabPageAdvDatiGenerali.PerformLayout()
        Me.PanelImmagine.ResumeLayout(False)
        Me.PanelImmagine.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.ExpandablePanelComputo.ResumeLayout(False)
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.ExpandablePanelTrasmittanza.ResumeLayout(False)
        Me.ExpandablePanelTrasmittanza.PerformLayout()
        Me.PanelCip.ResumeLayout(False)
        Me.PanelCip.PerformLayout()
        Me.PanelIntervento.ResumeLayout(False)
        Me.PanelIntervento.PerformLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_ChkVerifiche.ResumeLayout(False)
        Me.Panel_ChkVerifiche.PerformLayout()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOrientamento.ResumeLayout(False)
        Me.PanelOrientamento.PerformLayout()
        Me.ExpandablePanelDatiGenerali.ResumeLayout(False)
        Me.ExpandablePanelDatiGenerali.PerformLayout()
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        Me.PanelCC.ResumeLayout(False)
        Me.PanelCC.PerformLayout()
        Me.PanelTerreno.ResumeLayout(False)
        Me.PanelTerreno.PerformLayout()
        Me.Panelnote.ResumeLayout(False)
        Me.Panelnote.PerformLayout()
        Me.PanelVetro.ResumeLayout(False)
        Me.PanelVetro.PerformLayout()
        Me.PanelMuroTrombe.ResumeLayout(False)
        Me.PanelMuroTrombe.PerformLayout()
        Me.PanelArea.ResumeLayout(False)
        Me.PanelArea.PerformLayout()
        Me.PanelTipo.ResumeLayout(False)
        Me.PanelTipo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPageAdvGeometria.ResumeLayout(False)
        Me.TabPageAdvSfasa.ResumeLayout(False)
        Me.TabPageAdvRC.ResumeLayout(False)
        Me.TabPageAdvRC.PerformLayout()
        Me.ExpandableDinamicoNaevlarix.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.GridControlNodi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandableDinamico.ResumeLayout(False)
        Me.ExpandableDinamico.PerformLayout()
        Me.PanelMotoreOrario.ResumeLayout(False)
        Me.PanelMotoreOrario.PerformLayout()
        CType(Me.PicSchemaRC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdvCAM.ResumeLayout(False)
        Me.TabPageAdvCAM.PerformLayout()
        CType(Me.foglioCAM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdvDisegno.ResumeLayout(False)
        Me.PanelStrumentiDisegno.ResumeLayout(False)
        Me.PanelRetini.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRetiniColore.ResumeLayout(False)
        Me.PanelRibbons.ResumeLayout(False)
        Me.tblBottoni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
