Partial Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da
    'progettazione Windows Form
    'Può essere modificata in progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInserisciStrutturaIG))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.trvAlbero = New System.Windows.Forms.TreeView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovoAggetto = New System.Windows.Forms.ToolStripButton()
        Me.btnModificaAggetto = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminaAggetto = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelAggetti_Top = New System.Windows.Forms.Panel()
        Me.PanelAggetti_Griglia = New System.Windows.Forms.Panel()
        Me.GridApporti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnAggiungiAggettoSuStruttura = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminaAggettoSuStruttura = New System.Windows.Forms.ToolStripButton()
        Me.btnMostraNascondiAnteprima = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.chkOmbreggiamentiAutomatici = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.PanelAggetti_Titolo_Right = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CtrOstruzioneAggetto1 = New TERMOLOG.ctrOstruzioneAggetto()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblNomeAggetto = New System.Windows.Forms.Label()
        Me.btnChiudiPannello = New DevComponents.DotNetBar.ButtonX()
        Me.cmbAllineaSerramento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.txtDeltaFinestra = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbSchermo_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblSchermo = New System.Windows.Forms.Label()
        Me.RadioIncludi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmbbtrgAmbienteConfinante_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblbtrg2 = New System.Windows.Forms.Label()
        Me.txtBtrg_11300 = New System.Windows.Forms.TextBox()
        Me.lblbtrg = New System.Windows.Forms.Label()
        Me.txtFattoreEsposizione = New System.Windows.Forms.TextBox()
        Me.chkCopertura = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.gridPoligono = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.PanelTrasparente1 = New RensaTra.Controlli.PanelTrasparente(Me.components)
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.txtCercaPonte = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TokenEditor1 = New DevComponents.DotNetBar.Controls.TokenEditor()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.CtrColore1 = New TERMOLOG.Strumenti.ctrColore()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelPrincipale = New System.Windows.Forms.Panel()
        Me.PanelTetto_Estivo = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbTetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelTetto = New System.Windows.Forms.Label()
        Me.PanelBetaGamma = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.tipBeta = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipGamma = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblBetaPost = New System.Windows.Forms.Label()
        Me.lblGammaPost = New System.Windows.Forms.Label()
        Me.lblGammaPre = New System.Windows.Forms.Label()
        Me.txtgamma = New System.Windows.Forms.TextBox()
        Me.chkSpecificaBeta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSpecificaGamma = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtbeta = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panele = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.lble = New System.Windows.Forms.Label()
        Me.chkFattoreE = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelCopertura = New System.Windows.Forms.Panel()
        Me.CtrFalda1 = New TERMOLOG.IG.ctrFalda()
        Me.PanelPonti = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAltezzaPonte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtH1Ponte = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtH2Ponte = New System.Windows.Forms.TextBox()
        Me.cmbAngoloPonte = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LinkLabelAngoloPonte = New System.Windows.Forms.LinkLabel()
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkHSottoPonte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPonteSoffitto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtHPPonte = New System.Windows.Forms.TextBox()
        Me.LogicalTipBox2 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PanelFinestra = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSpessoreFinestra = New System.Windows.Forms.Label()
        Me.chkNonPorta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkInvertiAperturaY = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtFinPos = New System.Windows.Forms.TextBox()
        Me.chkInvertiAperturaX = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtRot = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.txtSpessoreFinestra = New System.Windows.Forms.TextBox()
        Me.cmbFinestra_Allineamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFinHDaTerra = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNonPorta = New System.Windows.Forms.Label()
        Me.PanelMuro = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAltezza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tipAltezzaHP = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtHSotto = New System.Windows.Forms.TextBox()
        Me.chkAltezzaPartenza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblLorda = New System.Windows.Forms.Label()
        Me.lblNetta = New System.Windows.Forms.Label()
        Me.cmbAngolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabelAngolo = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtH2Netto = New System.Windows.Forms.TextBox()
        Me.txtH1 = New System.Windows.Forms.TextBox()
        Me.txtH2 = New System.Windows.Forms.TextBox()
        Me.txtH1Netto = New System.Windows.Forms.TextBox()
        Me.tipAltezzaAuto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txthFau = New System.Windows.Forms.TextBox()
        Me.txtHSotto2 = New System.Windows.Forms.TextBox()
        Me.PanelL = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMisuraManuale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtValUtenteNetto = New System.Windows.Forms.TextBox()
        Me.lblNetta2 = New System.Windows.Forms.Label()
        Me.txtValUtente = New System.Windows.Forms.TextBox()
        Me.lblLorda2 = New System.Windows.Forms.Label()
        Me.pctGraficaMuro = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDisperdeVerso = New System.Windows.Forms.Label()
        Me.cmbAllinea = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbStruttura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblAllineamento = New System.Windows.Forms.Label()
        Me.lblSole = New System.Windows.Forms.Label()
        Me.lblColorazioneinterna = New System.Windows.Forms.Label()
        Me.cmbColorazioneInterna = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtRilfettanza = New System.Windows.Forms.TextBox()
        Me.lblColorazioneinterna_Rifl = New System.Windows.Forms.Label()
        Me.lblColorazioneinterna_info = New System.Windows.Forms.Label()
        Me.chkNonSostituibile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chkProtetta = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSonda = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.chkLocaleUtente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TabControlImpianti = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageStruttura = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageApportiSolari = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageGrafica = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbLocaleUtente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TabPageCopertura = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Designer2D1 = New Bralerex.XCAD2D.D2D.Designer.Designer2D()
        Me.TabPagePontiAssociati = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageIntervento = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.chkComplicato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.chkInvertih1h2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.PanelAggetti_Top.SuspendLayout()
        Me.PanelAggetti_Griglia.SuspendLayout()
        CType(Me.GridApporti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelAggetti_Titolo_Right.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.gridPoligono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.PanelTrasparente1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelPrincipale.SuspendLayout()
        Me.PanelTetto_Estivo.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.PanelBetaGamma.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.tipBeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipGamma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panele.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.PanelCopertura.SuspendLayout()
        Me.PanelPonti.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFinestra.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.PanelMuro.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.tipAltezzaHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipAltezzaAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelL.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.pctGraficaMuro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.TabControlImpianti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlImpianti.SuspendLayout()
        Me.TabPageStruttura.SuspendLayout()
        Me.TabPageApportiSolari.SuspendLayout()
        Me.TabPageGrafica.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPageCopertura.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPagePontiAssociati.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvAlbero)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnChiudiPannello)
        '
        'trvAlbero
        '
        resources.ApplyResources(Me.trvAlbero, "trvAlbero")
        Me.trvAlbero.Name = "trvAlbero"
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovoAggetto, Me.btnModificaAggetto, Me.btnEliminaAggetto})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNuovoAggetto
        '
        Me.btnNuovoAggetto.Image = My.Resources.Resources.aggiungi_16
        resources.ApplyResources(Me.btnNuovoAggetto, "btnNuovoAggetto")
        Me.btnNuovoAggetto.Name = "btnNuovoAggetto"
        '
        'btnModificaAggetto
        '
        resources.ApplyResources(Me.btnModificaAggetto, "btnModificaAggetto")
        Me.btnModificaAggetto.Name = "btnModificaAggetto"
        '
        'btnEliminaAggetto
        '
        resources.ApplyResources(Me.btnEliminaAggetto, "btnEliminaAggetto")
        Me.btnEliminaAggetto.Name = "btnEliminaAggetto"
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.PanelAggetti_Top)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.CtrOstruzioneAggetto1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel7)
        Me.SplitContainer2.Panel2Collapsed = True
        '
        'PanelAggetti_Top
        '
        Me.PanelAggetti_Top.BackColor = System.Drawing.Color.White
        Me.PanelAggetti_Top.Controls.Add(Me.PanelAggetti_Griglia)
        Me.PanelAggetti_Top.Controls.Add(Me.ToolStrip2)
        Me.PanelAggetti_Top.Controls.Add(Me.PanelAggetti_Titolo_Right)
        resources.ApplyResources(Me.PanelAggetti_Top, "PanelAggetti_Top")
        Me.PanelAggetti_Top.Name = "PanelAggetti_Top"
        '
        'PanelAggetti_Griglia
        '
        Me.PanelAggetti_Griglia.Controls.Add(Me.GridApporti)
        resources.ApplyResources(Me.PanelAggetti_Griglia, "PanelAggetti_Griglia")
        Me.PanelAggetti_Griglia.Name = "PanelAggetti_Griglia"
        '
        'GridApporti
        '
        Me.GridApporti.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.GridApporti.AllowDrop = True
        resources.ApplyResources(Me.GridApporti, "GridApporti")
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridApporti.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridApporti.ColCount = 9
        Me.GridApporti.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridApporti.Name = "GridApporti"
        Me.GridApporti.RowCount = 9
        Me.GridApporti.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridApporti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.GridApporti.SmartSizeBox = False
        Me.GridApporti.TransparentBackground = True
        '
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAggiungiAggettoSuStruttura, Me.btnEliminaAggettoSuStruttura, Me.btnMostraNascondiAnteprima, Me.ToolStripSeparator1, Me.chkOmbreggiamentiAutomatici})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnAggiungiAggettoSuStruttura
        '
        resources.ApplyResources(Me.btnAggiungiAggettoSuStruttura, "btnAggiungiAggettoSuStruttura")
        Me.btnAggiungiAggettoSuStruttura.Image = My.Resources.Resources.aggiungi_16
        Me.btnAggiungiAggettoSuStruttura.Name = "btnAggiungiAggettoSuStruttura"
        '
        'btnEliminaAggettoSuStruttura
        '
        resources.ApplyResources(Me.btnEliminaAggettoSuStruttura, "btnEliminaAggettoSuStruttura")
        Me.btnEliminaAggettoSuStruttura.Name = "btnEliminaAggettoSuStruttura"
        '
        'btnMostraNascondiAnteprima
        '
        Me.btnMostraNascondiAnteprima.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMostraNascondiAnteprima.Image = My.Resources.Resources.lampadina
        resources.ApplyResources(Me.btnMostraNascondiAnteprima, "btnMostraNascondiAnteprima")
        Me.btnMostraNascondiAnteprima.Name = "btnMostraNascondiAnteprima"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'chkOmbreggiamentiAutomatici
        '
        Me.chkOmbreggiamentiAutomatici.Name = "chkOmbreggiamentiAutomatici"
        resources.ApplyResources(Me.chkOmbreggiamentiAutomatici, "chkOmbreggiamentiAutomatici")
        '
        'PanelAggetti_Titolo_Right
        '
        resources.ApplyResources(Me.PanelAggetti_Titolo_Right, "PanelAggetti_Titolo_Right")
        Me.PanelAggetti_Titolo_Right.BackColor = System.Drawing.Color.White
        Me.PanelAggetti_Titolo_Right.Controls.Add(Me.Label17)
        Me.PanelAggetti_Titolo_Right.Name = "PanelAggetti_Titolo_Right"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'CtrOstruzioneAggetto1
        '
        Me.CtrOstruzioneAggetto1.Aggetto = Nothing
        Me.CtrOstruzioneAggetto1.Apporto = Nothing
        Me.CtrOstruzioneAggetto1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrOstruzioneAggetto1, "CtrOstruzioneAggetto1")
        Me.CtrOstruzioneAggetto1.Name = "CtrOstruzioneAggetto1"
        Me.CtrOstruzioneAggetto1.UM = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button1)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.lblNomeAggetto)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'lblNomeAggetto
        '
        resources.ApplyResources(Me.lblNomeAggetto, "lblNomeAggetto")
        Me.lblNomeAggetto.ForeColor = System.Drawing.Color.Gray
        Me.lblNomeAggetto.Name = "lblNomeAggetto"
        '
        'btnChiudiPannello
        '
        Me.btnChiudiPannello.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiudiPannello.BackColor = System.Drawing.Color.Silver
        Me.btnChiudiPannello.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnChiudiPannello, "btnChiudiPannello")
        Me.btnChiudiPannello.Image = My.Resources.Resources.APRIECHIUDI2
        Me.btnChiudiPannello.Name = "btnChiudiPannello"
        Me.btnChiudiPannello.PulseSpeed = 6
        Me.btnChiudiPannello.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'cmbAllineaSerramento
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbAllineaSerramento, 2)
        Me.cmbAllineaSerramento.DisplayMember = "text"
        Me.cmbAllineaSerramento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAllineaSerramento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllineaSerramento.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.cmbAllineaSerramento, "cmbAllineaSerramento")
        Me.cmbAllineaSerramento.Items.AddRange(New Object() {Me.ComboItem12, Me.ComboItem13, Me.ComboItem14, Me.ComboItem15})
        Me.cmbAllineaSerramento.Name = "cmbAllineaSerramento"
        '
        'ComboItem12
        '
        resources.ApplyResources(Me.ComboItem12, "ComboItem12")
        '
        'ComboItem13
        '
        resources.ApplyResources(Me.ComboItem13, "ComboItem13")
        '
        'ComboItem14
        '
        resources.ApplyResources(Me.ComboItem14, "ComboItem14")
        '
        'ComboItem15
        '
        resources.ApplyResources(Me.ComboItem15, "ComboItem15")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'ComboItem9
        '
        resources.ApplyResources(Me.ComboItem9, "ComboItem9")
        '
        'ComboItem10
        '
        resources.ApplyResources(Me.ComboItem10, "ComboItem10")
        '
        'ComboItem11
        '
        resources.ApplyResources(Me.ComboItem11, "ComboItem11")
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
        'txtDeltaFinestra
        '
        resources.ApplyResources(Me.txtDeltaFinestra, "txtDeltaFinestra")
        Me.txtDeltaFinestra.Name = "txtDeltaFinestra"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'cmbSchermo_11300
        '
        Me.cmbSchermo_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchermo_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchermo_11300.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.cmbSchermo_11300, "cmbSchermo_11300")
        Me.cmbSchermo_11300.Name = "cmbSchermo_11300"
        '
        'lblSchermo
        '
        resources.ApplyResources(Me.lblSchermo, "lblSchermo")
        Me.lblSchermo.Name = "lblSchermo"
        '
        'RadioIncludi
        '
        resources.ApplyResources(Me.RadioIncludi, "RadioIncludi")
        Me.RadioIncludi.BackColor = System.Drawing.Color.Transparent
        Me.RadioIncludi.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        Me.RadioIncludi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioIncludi.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioIncludi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioIncludi.Name = "RadioIncludi"
        Me.RadioIncludi.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        'cmbbtrgAmbienteConfinante_11300
        '
        Me.cmbbtrgAmbienteConfinante_11300.DisplayMember = "Text"
        Me.cmbbtrgAmbienteConfinante_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbbtrgAmbienteConfinante_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbbtrgAmbienteConfinante_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbbtrgAmbienteConfinante_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbbtrgAmbienteConfinante_11300, "cmbbtrgAmbienteConfinante_11300")
        Me.cmbbtrgAmbienteConfinante_11300.Name = "cmbbtrgAmbienteConfinante_11300"
        Me.cmbbtrgAmbienteConfinante_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblbtrg2
        '
        resources.ApplyResources(Me.lblbtrg2, "lblbtrg2")
        Me.lblbtrg2.Name = "lblbtrg2"
        '
        'txtBtrg_11300
        '
        resources.ApplyResources(Me.txtBtrg_11300, "txtBtrg_11300")
        Me.txtBtrg_11300.Name = "txtBtrg_11300"
        '
        'lblbtrg
        '
        resources.ApplyResources(Me.lblbtrg, "lblbtrg")
        Me.lblbtrg.Name = "lblbtrg"
        '
        'txtFattoreEsposizione
        '
        resources.ApplyResources(Me.txtFattoreEsposizione, "txtFattoreEsposizione")
        Me.txtFattoreEsposizione.Name = "txtFattoreEsposizione"
        '
        'chkCopertura
        '
        resources.ApplyResources(Me.chkCopertura, "chkCopertura")
        Me.chkCopertura.Name = "chkCopertura"
        Me.chkCopertura.UseVisualStyleBackColor = True
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'gridPoligono
        '
        Me.gridPoligono.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.gridPoligono.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridPoligono.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridPoligono.ColCount = 3
        Me.gridPoligono.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 25), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 50), New Syncfusion.Windows.Forms.Grid.GridColWidth(2, 50), New Syncfusion.Windows.Forms.Grid.GridColWidth(3, 49)})
        Me.gridPoligono.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridPoligono.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.gridPoligono, "gridPoligono")
        Me.gridPoligono.Name = "gridPoligono"
        Me.gridPoligono.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridPoligono.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.gridPoligono.SmartSizeBox = False
        Me.gridPoligono.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'GridControl1
        '
        Me.GridControl1.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.GridControl1.AllowDrop = True
        GridBaseStyle9.Name = "Standard"
        GridBaseStyle9.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle10.Name = "Header"
        GridBaseStyle10.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle10.StyleInfo.CellType = "Header"
        GridBaseStyle10.StyleInfo.Font.Bold = True
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle10.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle11.Name = "Row Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.Name = "Column Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.GridControl1.ColCount = 3
        Me.GridControl1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 25), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 50), New Syncfusion.Windows.Forms.Grid.GridColWidth(2, 50), New Syncfusion.Windows.Forms.Grid.GridColWidth(3, 49)})
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        Me.GridControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridControl1.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValues
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.LabelX1)
        Me.Panel2.Name = "Panel2"
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.WordWrap = True
        '
        'PanelTrasparente1
        '
        resources.ApplyResources(Me.PanelTrasparente1, "PanelTrasparente1")
        Me.PanelTrasparente1.BackColor = System.Drawing.Color.White
        Me.PanelTrasparente1.Controls.Add(Me.ButtonX1)
        Me.PanelTrasparente1.Controls.Add(Me.txtCercaPonte)
        Me.PanelTrasparente1.Name = "PanelTrasparente1"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoCheckOnClick = True
        Me.ButtonX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX1.Image = My.Resources.Resources.funnel
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtCercaPonte
        '
        Me.txtCercaPonte.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCercaPonte.Border.Class = "TextBoxBorder"
        Me.txtCercaPonte.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCercaPonte.DisabledBackColor = System.Drawing.Color.White
        Me.txtCercaPonte.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.txtCercaPonte, "txtCercaPonte")
        Me.txtCercaPonte.Name = "txtCercaPonte"
        Me.txtCercaPonte.PreventEnterBeep = True
        Me.txtCercaPonte.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCercaPonte.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'txtZona
        '
        resources.ApplyResources(Me.txtZona, "txtZona")
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'TokenEditor1
        '
        Me.TokenEditor1.BackColor = System.Drawing.Color.White
        Me.TokenEditor1.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.TokenEditor1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TokenEditor1.DropDownButtonVisible = True
        resources.ApplyResources(Me.TokenEditor1, "TokenEditor1")
        Me.TokenEditor1.Name = "TokenEditor1"
        Me.TokenEditor1.Separators.Add(resources.GetString("TokenEditor1.Separators"))
        Me.TokenEditor1.TextSeparator = ";"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        '
        'CtrColore1
        '
        resources.ApplyResources(Me.CtrColore1, "CtrColore1")
        Me.CtrColore1.BackColor = System.Drawing.Color.White
        Me.CtrColore1.ColoreBordo = System.Drawing.Color.White
        Me.CtrColore1.ColoreRiempiemento = System.Drawing.Color.White
        Me.CtrColore1.Name = "CtrColore1"
        Me.CtrColore1.NoSalva = True
        Me.CtrColore1.Solido = False
        Me.CtrColore1.Spessore = 0!
        Me.CtrColore1.Stile = -1
        Me.CtrColore1.TestoPulsante = "Salva combinazione"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelPrincipale)
        Me.PanelMain.Controls.Add(Me.pctGraficaMuro)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelPrincipale
        '
        resources.ApplyResources(Me.PanelPrincipale, "PanelPrincipale")
        Me.PanelPrincipale.BackColor = System.Drawing.Color.White
        Me.PanelPrincipale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPrincipale.Controls.Add(Me.PanelTetto_Estivo)
        Me.PanelPrincipale.Controls.Add(Me.PanelBetaGamma)
        Me.PanelPrincipale.Controls.Add(Me.Panele)
        Me.PanelPrincipale.Controls.Add(Me.Line2)
        Me.PanelPrincipale.Controls.Add(Me.PanelCopertura)
        Me.PanelPrincipale.Controls.Add(Me.PanelPonti)
        Me.PanelPrincipale.Controls.Add(Me.PanelFinestra)
        Me.PanelPrincipale.Controls.Add(Me.PanelMuro)
        Me.PanelPrincipale.Controls.Add(Me.PanelL)
        Me.PanelPrincipale.Name = "PanelPrincipale"
        '
        'PanelTetto_Estivo
        '
        resources.ApplyResources(Me.PanelTetto_Estivo, "PanelTetto_Estivo")
        Me.PanelTetto_Estivo.BackColor = System.Drawing.Color.White
        Me.PanelTetto_Estivo.Controls.Add(Me.TableLayoutPanel9)
        Me.PanelTetto_Estivo.Name = "PanelTetto_Estivo"
        '
        'TableLayoutPanel9
        '
        resources.ApplyResources(Me.TableLayoutPanel9, "TableLayoutPanel9")
        Me.TableLayoutPanel9.Controls.Add(Me.cmbTetto, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.LabelTetto, 0, 0)
        Me.TableLayoutPanel9.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        '
        'cmbTetto
        '
        resources.ApplyResources(Me.cmbTetto, "cmbTetto")
        Me.cmbTetto.DisplayMember = "Text"
        Me.cmbTetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTetto.ForeColor = System.Drawing.Color.Black
        Me.cmbTetto.FormattingEnabled = True
        Me.cmbTetto.Name = "cmbTetto"
        Me.cmbTetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'LabelTetto
        '
        resources.ApplyResources(Me.LabelTetto, "LabelTetto")
        Me.LabelTetto.Name = "LabelTetto"
        '
        'PanelBetaGamma
        '
        resources.ApplyResources(Me.PanelBetaGamma, "PanelBetaGamma")
        Me.PanelBetaGamma.BackColor = System.Drawing.Color.White
        Me.PanelBetaGamma.Controls.Add(Me.TableLayoutPanel8)
        Me.PanelBetaGamma.Name = "PanelBetaGamma"
        '
        'TableLayoutPanel8
        '
        resources.ApplyResources(Me.TableLayoutPanel8, "TableLayoutPanel8")
        Me.TableLayoutPanel8.Controls.Add(Me.tipBeta, 4, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.tipGamma, 4, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.lblBetaPost, 3, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.lblGammaPost, 3, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.lblGammaPre, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.txtgamma, 2, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.chkSpecificaBeta, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.chkSpecificaGamma, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.txtbeta, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label23, 1, 0)
        Me.TableLayoutPanel8.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        '
        'tipBeta
        '
        resources.ApplyResources(Me.tipBeta, "tipBeta")
        Me.tipBeta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipBeta.Name = "tipBeta"
        Me.tipBeta.TabStop = False
        '
        'tipGamma
        '
        resources.ApplyResources(Me.tipGamma, "tipGamma")
        Me.tipGamma.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipGamma.Name = "tipGamma"
        Me.tipGamma.TabStop = False
        '
        'lblBetaPost
        '
        resources.ApplyResources(Me.lblBetaPost, "lblBetaPost")
        Me.lblBetaPost.Name = "lblBetaPost"
        '
        'lblGammaPost
        '
        resources.ApplyResources(Me.lblGammaPost, "lblGammaPost")
        Me.lblGammaPost.Name = "lblGammaPost"
        '
        'lblGammaPre
        '
        resources.ApplyResources(Me.lblGammaPre, "lblGammaPre")
        Me.lblGammaPre.Name = "lblGammaPre"
        '
        'txtgamma
        '
        resources.ApplyResources(Me.txtgamma, "txtgamma")
        Me.txtgamma.Name = "txtgamma"
        '
        'chkSpecificaBeta
        '
        resources.ApplyResources(Me.chkSpecificaBeta, "chkSpecificaBeta")
        Me.chkSpecificaBeta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSpecificaBeta.Name = "chkSpecificaBeta"
        Me.chkSpecificaBeta.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'chkSpecificaGamma
        '
        resources.ApplyResources(Me.chkSpecificaGamma, "chkSpecificaGamma")
        Me.chkSpecificaGamma.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSpecificaGamma.Name = "chkSpecificaGamma"
        '
        'txtbeta
        '
        resources.ApplyResources(Me.txtbeta, "txtbeta")
        Me.txtbeta.Name = "txtbeta"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Panele
        '
        resources.ApplyResources(Me.Panele, "Panele")
        Me.Panele.BackColor = System.Drawing.Color.White
        Me.Panele.Controls.Add(Me.TableLayoutPanel7)
        Me.Panele.Name = "Panele"
        '
        'TableLayoutPanel7
        '
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
        Me.TableLayoutPanel7.Controls.Add(Me.lble, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.chkFattoreE, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtFattoreEsposizione, 2, 0)
        Me.TableLayoutPanel7.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        '
        'lble
        '
        resources.ApplyResources(Me.lble, "lble")
        Me.lble.Name = "lble"
        '
        'chkFattoreE
        '
        resources.ApplyResources(Me.chkFattoreE, "chkFattoreE")
        Me.chkFattoreE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFattoreE.Name = "chkFattoreE"
        Me.chkFattoreE.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Name = "Line2"
        '
        'PanelCopertura
        '
        Me.PanelCopertura.Controls.Add(Me.CtrFalda1)
        resources.ApplyResources(Me.PanelCopertura, "PanelCopertura")
        Me.PanelCopertura.Name = "PanelCopertura"
        '
        'CtrFalda1
        '
        Me.CtrFalda1.altezzaDefault = 0.0R
        Me.CtrFalda1.altezzaMinima = 0!
        resources.ApplyResources(Me.CtrFalda1, "CtrFalda1")
        Me.CtrFalda1.BackColor = System.Drawing.Color.White
        Me.CtrFalda1.coordinateUtente = False
        Me.CtrFalda1.gronda = False
        Me.CtrFalda1.Name = "CtrFalda1"
        Me.CtrFalda1.Pendenza = 0!
        '
        'PanelPonti
        '
        resources.ApplyResources(Me.PanelPonti, "PanelPonti")
        Me.PanelPonti.BackColor = System.Drawing.Color.White
        Me.PanelPonti.Controls.Add(Me.TableLayoutPanel3)
        Me.PanelPonti.Name = "PanelPonti"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.chkAltezzaPonte, -1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label21, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtH1Ponte, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label20, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtH2Ponte, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbAngoloPonte, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabelAngoloPonte, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LogicalTipBox1, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkHSottoPonte, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPonteSoffitto, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtHPPonte, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LogicalTipBox2, 2, 3)
        Me.TableLayoutPanel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'chkAltezzaPonte
        '
        resources.ApplyResources(Me.chkAltezzaPonte, "chkAltezzaPonte")
        Me.chkAltezzaPonte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltezzaPonte.Checked = True
        Me.chkAltezzaPonte.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAltezzaPonte.CheckValue = "Y"
        Me.TableLayoutPanel3.SetColumnSpan(Me.chkAltezzaPonte, 3)
        Me.chkAltezzaPonte.Name = "chkAltezzaPonte"
        Me.chkAltezzaPonte.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'txtH1Ponte
        '
        resources.ApplyResources(Me.txtH1Ponte, "txtH1Ponte")
        Me.txtH1Ponte.Name = "txtH1Ponte"
        Me.ToolTip1.SetToolTip(Me.txtH1Ponte, resources.GetString("txtH1Ponte.ToolTip"))
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtH2Ponte
        '
        resources.ApplyResources(Me.txtH2Ponte, "txtH2Ponte")
        Me.txtH2Ponte.Name = "txtH2Ponte"
        Me.ToolTip1.SetToolTip(Me.txtH2Ponte, resources.GetString("txtH2Ponte.ToolTip"))
        '
        'cmbAngoloPonte
        '
        resources.ApplyResources(Me.cmbAngoloPonte, "cmbAngoloPonte")
        Me.cmbAngoloPonte.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAngoloPonte.ForeColor = System.Drawing.Color.Black
        Me.cmbAngoloPonte.FormattingEnabled = True
        Me.cmbAngoloPonte.Items.AddRange(New Object() {resources.GetString("cmbAngoloPonte.Items"), resources.GetString("cmbAngoloPonte.Items1"), resources.GetString("cmbAngoloPonte.Items2"), resources.GetString("cmbAngoloPonte.Items3"), resources.GetString("cmbAngoloPonte.Items4"), resources.GetString("cmbAngoloPonte.Items5"), resources.GetString("cmbAngoloPonte.Items6")})
        Me.cmbAngoloPonte.Name = "cmbAngoloPonte"
        '
        'LinkLabelAngoloPonte
        '
        resources.ApplyResources(Me.LinkLabelAngoloPonte, "LinkLabelAngoloPonte")
        Me.LinkLabelAngoloPonte.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelAngoloPonte.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelAngoloPonte.Name = "LinkLabelAngoloPonte"
        Me.LinkLabelAngoloPonte.TabStop = True
        '
        'LogicalTipBox1
        '
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'chkHSottoPonte
        '
        resources.ApplyResources(Me.chkHSottoPonte, "chkHSottoPonte")
        Me.chkHSottoPonte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHSottoPonte.Name = "chkHSottoPonte"
        Me.chkHSottoPonte.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkHSottoPonte, resources.GetString("chkHSottoPonte.ToolTip"))
        '
        'chkPonteSoffitto
        '
        resources.ApplyResources(Me.chkPonteSoffitto, "chkPonteSoffitto")
        Me.chkPonteSoffitto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPonteSoffitto.Name = "chkPonteSoffitto"
        Me.chkPonteSoffitto.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtHPPonte
        '
        resources.ApplyResources(Me.txtHPPonte, "txtHPPonte")
        Me.txtHPPonte.Name = "txtHPPonte"
        Me.ToolTip1.SetToolTip(Me.txtHPPonte, resources.GetString("txtHPPonte.ToolTip"))
        '
        'LogicalTipBox2
        '
        resources.ApplyResources(Me.LogicalTipBox2, "LogicalTipBox2")
        Me.LogicalTipBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogicalTipBox2.Name = "LogicalTipBox2"
        Me.LogicalTipBox2.TabStop = False
        '
        'PanelFinestra
        '
        resources.ApplyResources(Me.PanelFinestra, "PanelFinestra")
        Me.PanelFinestra.BackColor = System.Drawing.Color.White
        Me.PanelFinestra.Controls.Add(Me.TableLayoutPanel6)
        Me.PanelFinestra.Name = "PanelFinestra"
        '
        'TableLayoutPanel6
        '
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.Controls.Add(Me.lblSpessoreFinestra, 0, 11)
        Me.TableLayoutPanel6.Controls.Add(Me.chkNonPorta, 0, 10)
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.chkInvertiAperturaY, 0, 9)
        Me.TableLayoutPanel6.Controls.Add(Me.txtFinPos, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.chkInvertiAperturaX, 0, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.txtRot, 2, 7)
        Me.TableLayoutPanel6.Controls.Add(Me.Label8, 0, 7)
        Me.TableLayoutPanel6.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.txtL, 2, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.Label9, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.txtH, 2, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.txtSpessoreFinestra, 2, 11)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbFinestra_Allineamento, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label29, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbAllineaSerramento, 2, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtFinHDaTerra, 2, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel1, 3, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtDeltaFinestra, 4, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.lblNonPorta, 2, 10)
        Me.TableLayoutPanel6.Controls.Add(Me.chkInvertih1h2, 0, 4)
        Me.TableLayoutPanel6.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        'lblSpessoreFinestra
        '
        resources.ApplyResources(Me.lblSpessoreFinestra, "lblSpessoreFinestra")
        Me.lblSpessoreFinestra.Name = "lblSpessoreFinestra"
        '
        'chkNonPorta
        '
        resources.ApplyResources(Me.chkNonPorta, "chkNonPorta")
        Me.chkNonPorta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNonPorta.Name = "chkNonPorta"
        Me.chkNonPorta.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'chkInvertiAperturaY
        '
        resources.ApplyResources(Me.chkInvertiAperturaY, "chkInvertiAperturaY")
        Me.chkInvertiAperturaY.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkInvertiAperturaY.Name = "chkInvertiAperturaY"
        Me.chkInvertiAperturaY.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtFinPos
        '
        resources.ApplyResources(Me.txtFinPos, "txtFinPos")
        Me.txtFinPos.Name = "txtFinPos"
        '
        'chkInvertiAperturaX
        '
        resources.ApplyResources(Me.chkInvertiAperturaX, "chkInvertiAperturaX")
        Me.chkInvertiAperturaX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkInvertiAperturaX.Name = "chkInvertiAperturaX"
        Me.chkInvertiAperturaX.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtRot
        '
        resources.ApplyResources(Me.txtRot, "txtRot")
        Me.txtRot.Name = "txtRot"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtL
        '
        resources.ApplyResources(Me.txtL, "txtL")
        Me.txtL.Name = "txtL"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtH
        '
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Name = "txtH"
        '
        'txtSpessoreFinestra
        '
        resources.ApplyResources(Me.txtSpessoreFinestra, "txtSpessoreFinestra")
        Me.txtSpessoreFinestra.Name = "txtSpessoreFinestra"
        '
        'cmbFinestra_Allineamento
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbFinestra_Allineamento, 2)
        Me.cmbFinestra_Allineamento.DisplayMember = "Text"
        Me.cmbFinestra_Allineamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFinestra_Allineamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFinestra_Allineamento.ForeColor = System.Drawing.Color.Black
        Me.cmbFinestra_Allineamento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbFinestra_Allineamento, "cmbFinestra_Allineamento")
        Me.cmbFinestra_Allineamento.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbFinestra_Allineamento.Name = "cmbFinestra_Allineamento"
        Me.cmbFinestra_Allineamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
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
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtFinHDaTerra
        '
        resources.ApplyResources(Me.txtFinHDaTerra, "txtFinHDaTerra")
        Me.txtFinHDaTerra.Name = "txtFinHDaTerra"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = My.Resources.Resources.help_16
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1.Name = "Panel1"
        '
        'lblNonPorta
        '
        resources.ApplyResources(Me.lblNonPorta, "lblNonPorta")
        Me.TableLayoutPanel6.SetColumnSpan(Me.lblNonPorta, 4)
        Me.lblNonPorta.Name = "lblNonPorta"
        '
        'PanelMuro
        '
        resources.ApplyResources(Me.PanelMuro, "PanelMuro")
        Me.PanelMuro.BackColor = System.Drawing.Color.White
        Me.PanelMuro.Controls.Add(Me.TableLayoutPanel5)
        Me.PanelMuro.Name = "PanelMuro"
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.chkAltezza, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tipAltezzaHP, 3, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.txtHSotto, 2, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.chkAltezzaPartenza, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.lblLorda, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lblNetta, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.cmbAngolo, 5, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LinkLabelAngolo, 4, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtH2Netto, 3, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtH1, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.txtH2, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtH1Netto, 3, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.tipAltezzaAuto, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txthFau, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtHSotto2, 2, 7)
        Me.TableLayoutPanel5.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'chkAltezza
        '
        resources.ApplyResources(Me.chkAltezza, "chkAltezza")
        Me.chkAltezza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltezza.Checked = True
        Me.chkAltezza.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAltezza.CheckValue = "Y"
        Me.chkAltezza.Name = "chkAltezza"
        Me.chkAltezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkAltezza, resources.GetString("chkAltezza.ToolTip"))
        '
        'tipAltezzaHP
        '
        resources.ApplyResources(Me.tipAltezzaHP, "tipAltezzaHP")
        Me.tipAltezzaHP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipAltezzaHP.Name = "tipAltezzaHP"
        Me.tipAltezzaHP.TabStop = False
        '
        'txtHSotto
        '
        resources.ApplyResources(Me.txtHSotto, "txtHSotto")
        Me.txtHSotto.Name = "txtHSotto"
        Me.ToolTip1.SetToolTip(Me.txtHSotto, resources.GetString("txtHSotto.ToolTip"))
        '
        'chkAltezzaPartenza
        '
        resources.ApplyResources(Me.chkAltezzaPartenza, "chkAltezzaPartenza")
        Me.chkAltezzaPartenza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltezzaPartenza.Name = "chkAltezzaPartenza"
        Me.chkAltezzaPartenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkAltezzaPartenza, resources.GetString("chkAltezzaPartenza.ToolTip"))
        '
        'lblLorda
        '
        resources.ApplyResources(Me.lblLorda, "lblLorda")
        Me.lblLorda.Name = "lblLorda"
        '
        'lblNetta
        '
        resources.ApplyResources(Me.lblNetta, "lblNetta")
        Me.lblNetta.Name = "lblNetta"
        '
        'cmbAngolo
        '
        resources.ApplyResources(Me.cmbAngolo, "cmbAngolo")
        Me.cmbAngolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAngolo.ForeColor = System.Drawing.Color.Black
        Me.cmbAngolo.FormattingEnabled = True
        Me.cmbAngolo.Items.AddRange(New Object() {resources.GetString("cmbAngolo.Items"), resources.GetString("cmbAngolo.Items1"), resources.GetString("cmbAngolo.Items2"), resources.GetString("cmbAngolo.Items3"), resources.GetString("cmbAngolo.Items4"), resources.GetString("cmbAngolo.Items5"), resources.GetString("cmbAngolo.Items6")})
        Me.cmbAngolo.Name = "cmbAngolo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'LinkLabelAngolo
        '
        resources.ApplyResources(Me.LinkLabelAngolo, "LinkLabelAngolo")
        Me.LinkLabelAngolo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelAngolo.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelAngolo.Name = "LinkLabelAngolo"
        Me.LinkLabelAngolo.TabStop = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtH2Netto
        '
        resources.ApplyResources(Me.txtH2Netto, "txtH2Netto")
        Me.txtH2Netto.Name = "txtH2Netto"
        '
        'txtH1
        '
        resources.ApplyResources(Me.txtH1, "txtH1")
        Me.txtH1.Name = "txtH1"
        Me.ToolTip1.SetToolTip(Me.txtH1, resources.GetString("txtH1.ToolTip"))
        '
        'txtH2
        '
        resources.ApplyResources(Me.txtH2, "txtH2")
        Me.txtH2.Name = "txtH2"
        Me.ToolTip1.SetToolTip(Me.txtH2, resources.GetString("txtH2.ToolTip"))
        '
        'txtH1Netto
        '
        resources.ApplyResources(Me.txtH1Netto, "txtH1Netto")
        Me.txtH1Netto.Name = "txtH1Netto"
        '
        'tipAltezzaAuto
        '
        resources.ApplyResources(Me.tipAltezzaAuto, "tipAltezzaAuto")
        Me.tipAltezzaAuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipAltezzaAuto.Name = "tipAltezzaAuto"
        Me.tipAltezzaAuto.TabStop = False
        '
        'txthFau
        '
        resources.ApplyResources(Me.txthFau, "txthFau")
        Me.txthFau.Name = "txthFau"
        Me.ToolTip1.SetToolTip(Me.txthFau, resources.GetString("txthFau.ToolTip"))
        '
        'txtHSotto2
        '
        resources.ApplyResources(Me.txtHSotto2, "txtHSotto2")
        Me.txtHSotto2.Name = "txtHSotto2"
        Me.ToolTip1.SetToolTip(Me.txtHSotto2, resources.GetString("txtHSotto2.ToolTip"))
        '
        'PanelL
        '
        resources.ApplyResources(Me.PanelL, "PanelL")
        Me.PanelL.BackColor = System.Drawing.Color.White
        Me.PanelL.Controls.Add(Me.TableLayoutPanel4)
        Me.PanelL.Name = "PanelL"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.chkMisuraManuale, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtValUtenteNetto, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblNetta2, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtValUtente, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblLorda2, 2, 0)
        Me.TableLayoutPanel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'chkMisuraManuale
        '
        resources.ApplyResources(Me.chkMisuraManuale, "chkMisuraManuale")
        Me.chkMisuraManuale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMisuraManuale.Name = "chkMisuraManuale"
        Me.chkMisuraManuale.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkMisuraManuale, resources.GetString("chkMisuraManuale.ToolTip"))
        '
        'txtValUtenteNetto
        '
        resources.ApplyResources(Me.txtValUtenteNetto, "txtValUtenteNetto")
        Me.txtValUtenteNetto.Name = "txtValUtenteNetto"
        '
        'lblNetta2
        '
        resources.ApplyResources(Me.lblNetta2, "lblNetta2")
        Me.lblNetta2.Name = "lblNetta2"
        '
        'txtValUtente
        '
        resources.ApplyResources(Me.txtValUtente, "txtValUtente")
        Me.txtValUtente.Name = "txtValUtente"
        '
        'lblLorda2
        '
        resources.ApplyResources(Me.lblLorda2, "lblLorda2")
        Me.lblLorda2.Name = "lblLorda2"
        '
        'pctGraficaMuro
        '
        Me.pctGraficaMuro.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pctGraficaMuro, "pctGraficaMuro")
        Me.pctGraficaMuro.Name = "pctGraficaMuro"
        Me.pctGraficaMuro.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.Controls.Add(Me.cmbbtrgAmbienteConfinante_11300, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblbtrg2, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtBtrg_11300, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDisperdeVerso, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblbtrg, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAllinea, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbStruttura, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbDisperdeVerso, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioIncludi, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSchermo, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAllineamento, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSole, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblColorazioneinterna, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbColorazioneInterna, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRilfettanza, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.lblColorazioneinterna_Rifl, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.lblColorazioneinterna_info, 4, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbSchermo_11300, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.chkNonSostituibile, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Line1, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel1, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel5, 0, 1)
        Me.TableLayoutPanel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'lblDisperdeVerso
        '
        resources.ApplyResources(Me.lblDisperdeVerso, "lblDisperdeVerso")
        Me.lblDisperdeVerso.Name = "lblDisperdeVerso"
        '
        'cmbAllinea
        '
        Me.cmbAllinea.AutoItemHeight = False
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbAllinea, 4)
        Me.cmbAllinea.DisplayMember = "Text"
        Me.cmbAllinea.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAllinea.DropDownHeight = 150
        Me.cmbAllinea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllinea.EnablePopupResize = False
        Me.cmbAllinea.ForeColor = System.Drawing.Color.Black
        Me.cmbAllinea.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAllinea, "cmbAllinea")
        Me.cmbAllinea.Name = "cmbAllinea"
        Me.cmbAllinea.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'cmbStruttura
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbStruttura, 5)
        Me.cmbStruttura.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbStruttura, "cmbStruttura")
        Me.cmbStruttura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStruttura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStruttura.ForeColor = System.Drawing.Color.Black
        Me.cmbStruttura.FormattingEnabled = True
        Me.cmbStruttura.Name = "cmbStruttura"
        Me.cmbStruttura.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'cmbDisperdeVerso
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbDisperdeVerso, 4)
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDisperdeVerso, "cmbDisperdeVerso")
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblAllineamento
        '
        resources.ApplyResources(Me.lblAllineamento, "lblAllineamento")
        Me.lblAllineamento.Name = "lblAllineamento"
        '
        'lblSole
        '
        resources.ApplyResources(Me.lblSole, "lblSole")
        Me.lblSole.Image = My.Resources.Resources.sole
        Me.lblSole.Name = "lblSole"
        '
        'lblColorazioneinterna
        '
        resources.ApplyResources(Me.lblColorazioneinterna, "lblColorazioneinterna")
        Me.lblColorazioneinterna.Name = "lblColorazioneinterna"
        '
        'cmbColorazioneInterna
        '
        Me.cmbColorazioneInterna.AutoItemHeight = False
        Me.cmbColorazioneInterna.DisplayMember = "Text"
        Me.cmbColorazioneInterna.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbColorazioneInterna.DropDownHeight = 150
        Me.cmbColorazioneInterna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColorazioneInterna.EnablePopupResize = False
        Me.cmbColorazioneInterna.ForeColor = System.Drawing.Color.Black
        Me.cmbColorazioneInterna.FormattingEnabled = True
        resources.ApplyResources(Me.cmbColorazioneInterna, "cmbColorazioneInterna")
        Me.cmbColorazioneInterna.Name = "cmbColorazioneInterna"
        Me.cmbColorazioneInterna.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'txtRilfettanza
        '
        resources.ApplyResources(Me.txtRilfettanza, "txtRilfettanza")
        Me.txtRilfettanza.Name = "txtRilfettanza"
        '
        'lblColorazioneinterna_Rifl
        '
        resources.ApplyResources(Me.lblColorazioneinterna_Rifl, "lblColorazioneinterna_Rifl")
        Me.lblColorazioneinterna_Rifl.Name = "lblColorazioneinterna_Rifl"
        '
        'lblColorazioneinterna_info
        '
        resources.ApplyResources(Me.lblColorazioneinterna_info, "lblColorazioneinterna_info")
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblColorazioneinterna_info, 2)
        Me.lblColorazioneinterna_info.Name = "lblColorazioneinterna_info"
        '
        'chkNonSostituibile
        '
        resources.ApplyResources(Me.chkNonSostituibile, "chkNonSostituibile")
        Me.chkNonSostituibile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNonSostituibile.CheckBoxImageChecked = My.Resources.Resources.lock_16
        Me.chkNonSostituibile.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        Me.chkNonSostituibile.FocusCuesEnabled = False
        Me.chkNonSostituibile.Name = "chkNonSostituibile"
        Me.chkNonSostituibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkNonSostituibile.TextVisible = False
        Me.ToolTip1.SetToolTip(Me.chkNonSostituibile, resources.GetString("chkNonSostituibile.ToolTip"))
        '
        'Line1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Line1, 6)
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'Panel5
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel5, 4)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'chkProtetta
        '
        resources.ApplyResources(Me.chkProtetta, "chkProtetta")
        Me.chkProtetta.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkProtetta.CheckBoxImageChecked = My.Resources.Resources.lock_16
        Me.chkProtetta.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        Me.chkProtetta.FocusCuesEnabled = False
        Me.chkProtetta.Name = "chkProtetta"
        Me.chkProtetta.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkProtetta.TextVisible = False
        Me.ToolTip1.SetToolTip(Me.chkProtetta, resources.GetString("chkProtetta.ToolTip"))
        '
        'chkSonda
        '
        resources.ApplyResources(Me.chkSonda, "chkSonda")
        Me.chkSonda.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSonda.FocusCuesEnabled = False
        Me.chkSonda.Name = "chkSonda"
        Me.chkSonda.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ToolTip1.SetToolTip(Me.chkSonda, resources.GetString("chkSonda.ToolTip"))
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.TextBox1, resources.GetString("TextBox1.ToolTip"))
        '
        'chkLocaleUtente
        '
        resources.ApplyResources(Me.chkLocaleUtente, "chkLocaleUtente")
        Me.chkLocaleUtente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLocaleUtente.CheckBoxImageChecked = My.Resources.Resources.lock_16
        Me.chkLocaleUtente.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        Me.chkLocaleUtente.Checked = True
        Me.chkLocaleUtente.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLocaleUtente.CheckValue = "Y"
        Me.chkLocaleUtente.FocusCuesEnabled = False
        Me.chkLocaleUtente.Name = "chkLocaleUtente"
        Me.chkLocaleUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chkLocaleUtente.TextVisible = False
        Me.ToolTip1.SetToolTip(Me.chkLocaleUtente, resources.GetString("chkLocaleUtente.ToolTip"))
        '
        'CheckBoxX1
        '
        resources.ApplyResources(Me.CheckBoxX1, "CheckBoxX1")
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX1.CheckBoxImageChecked = My.Resources.Resources.lock_16
        Me.CheckBoxX1.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        Me.CheckBoxX1.Checked = True
        Me.CheckBoxX1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxX1.CheckValue = "Y"
        Me.CheckBoxX1.FocusCuesEnabled = False
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.CheckBoxX1.TextVisible = False
        Me.ToolTip1.SetToolTip(Me.CheckBoxX1, resources.GetString("CheckBoxX1.ToolTip"))
        '
        'TabControlImpianti
        '
        Me.TabControlImpianti.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.TabControlImpianti, "TabControlImpianti")
        Me.TabControlImpianti.ActiveTabForeColor = System.Drawing.Color.White
        Me.TabControlImpianti.AdjustTopGap = 5
        Me.TabControlImpianti.BeforeTouchSize = New System.Drawing.Size(1027, 528)
        Me.TabControlImpianti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabControlImpianti.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.CloseTabOnMiddleClick = False
        Me.TabControlImpianti.Controls.Add(Me.TabPageStruttura)
        Me.TabControlImpianti.Controls.Add(Me.TabPageApportiSolari)
        Me.TabControlImpianti.Controls.Add(Me.TabPageGrafica)
        Me.TabControlImpianti.Controls.Add(Me.TabPageCopertura)
        Me.TabControlImpianti.Controls.Add(Me.TabPagePontiAssociati)
        Me.TabControlImpianti.Controls.Add(Me.TabPageIntervento)
        Me.TabControlImpianti.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabControlImpianti.FocusOnTabClick = False
        Me.TabControlImpianti.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlImpianti.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlImpianti.Name = "TabControlImpianti"
        Me.TabControlImpianti.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlImpianti.ShowSeparator = True
        Me.TabControlImpianti.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlImpianti.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlImpianti.ThemeName = "TabRendererMetro"
        Me.TabControlImpianti.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        Me.TabControlImpianti.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TabControlImpianti.ThemeStyle.TabStyle.InactiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'TabPageStruttura
        '
        Me.TabPageStruttura.BackColor = System.Drawing.Color.White
        Me.TabPageStruttura.Controls.Add(Me.PanelMain)
        Me.TabPageStruttura.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPageStruttura.ForeColor = System.Drawing.Color.Black
        Me.TabPageStruttura.Image = My.Resources.Resources.schema_H
        Me.TabPageStruttura.ImageSize = New System.Drawing.Size(28, 36)
        resources.ApplyResources(Me.TabPageStruttura, "TabPageStruttura")
        Me.TabPageStruttura.Name = "TabPageStruttura"
        Me.TabPageStruttura.ShowCloseButton = True
        Me.TabPageStruttura.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPageStruttura.ThemesEnabled = False
        '
        'TabPageApportiSolari
        '
        Me.TabPageApportiSolari.BackColor = System.Drawing.Color.White
        Me.TabPageApportiSolari.Controls.Add(Me.SplitContainer1)
        Me.TabPageApportiSolari.Image = My.Resources.Resources.schema_C
        Me.TabPageApportiSolari.ImageSize = New System.Drawing.Size(36, 36)
        resources.ApplyResources(Me.TabPageApportiSolari, "TabPageApportiSolari")
        Me.TabPageApportiSolari.Name = "TabPageApportiSolari"
        Me.TabPageApportiSolari.ShowCloseButton = True
        Me.TabPageApportiSolari.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPageApportiSolari.ThemesEnabled = False
        '
        'TabPageGrafica
        '
        Me.TabPageGrafica.BackColor = System.Drawing.Color.White
        Me.TabPageGrafica.Controls.Add(Me.Panel3)
        Me.TabPageGrafica.Image = Nothing
        Me.TabPageGrafica.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageGrafica, "TabPageGrafica")
        Me.TabPageGrafica.Name = "TabPageGrafica"
        Me.TabPageGrafica.ShowCloseButton = True
        Me.TabPageGrafica.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPageGrafica.ThemesEnabled = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.chkLocaleUtente)
        Me.Panel3.Controls.Add(Me.txtZona)
        Me.Panel3.Controls.Add(Me.txtCodice)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.TokenEditor1)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtNote)
        Me.Panel3.Controls.Add(Me.CtrColore1)
        Me.Panel3.Controls.Add(Me.cmbLocaleUtente)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'cmbLocaleUtente
        '
        Me.cmbLocaleUtente.DisplayMember = "Text"
        Me.cmbLocaleUtente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocaleUtente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLocaleUtente, "cmbLocaleUtente")
        Me.cmbLocaleUtente.ForeColor = System.Drawing.Color.Black
        Me.cmbLocaleUtente.FormattingEnabled = True
        Me.cmbLocaleUtente.Name = "cmbLocaleUtente"
        Me.cmbLocaleUtente.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'TabPageCopertura
        '
        Me.TabPageCopertura.BackColor = System.Drawing.Color.White
        Me.TabPageCopertura.Controls.Add(Me.Panel4)
        Me.TabPageCopertura.Image = Nothing
        Me.TabPageCopertura.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageCopertura, "TabPageCopertura")
        Me.TabPageCopertura.Name = "TabPageCopertura"
        Me.TabPageCopertura.ShowCloseButton = True
        Me.TabPageCopertura.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPageCopertura.ThemesEnabled = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Designer2D1)
        Me.Panel4.Controls.Add(Me.chkCopertura)
        Me.Panel4.Controls.Add(Me.Label31)
        Me.Panel4.Controls.Add(Me.gridPoligono)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Designer2D1
        '
        Me.Designer2D1.AbilitaStoreClick = True
        Me.Designer2D1.AllowMouseWheel = True
        Me.Designer2D1.AllowSelection = True
        Me.Designer2D1.AngoloCompass = 0!
        Me.Designer2D1.AntiAlias = False
        Me.Designer2D1.AttivaSnapSuDeforming = False
        Me.Designer2D1.AttivaSnapSuMouseMove = False
        Me.Designer2D1.AttivaSnapSuStoreClick = False
        Me.Designer2D1.ClipPaper = True
        Me.Designer2D1.ColoriDXF = CType(resources.GetObject("Designer2D1.ColoriDXF"), System.Collections.Generic.Dictionary(Of String, System.Drawing.Color))
        Me.Designer2D1.CrossHairColor = System.Drawing.Color.Blue
        Me.Designer2D1.CursoreArrow = System.Windows.Forms.Cursors.Arrow
        Me.Designer2D1.CursoreCorrente = System.Windows.Forms.Cursors.Arrow
        Me.Designer2D1.CursoreCross = System.Windows.Forms.Cursors.Cross
        Me.Designer2D1.CursoreDefault = System.Windows.Forms.Cursors.Default
        Me.Designer2D1.CursoreHand = System.Windows.Forms.Cursors.Hand
        Me.Designer2D1.CursoreNoMove = System.Windows.Forms.Cursors.NoMove2D
        Me.Designer2D1.CursorePanDown = System.Windows.Forms.Cursors.PanSE
        Me.Designer2D1.CursorePanSE = System.Windows.Forms.Cursors.PanSE
        Me.Designer2D1.CursorePanUp = System.Windows.Forms.Cursors.PanSE
        Me.Designer2D1.CursoreSizeAll = System.Windows.Forms.Cursors.SizeAll
        Me.Designer2D1.CursoreSizeNESW = System.Windows.Forms.Cursors.SizeNESW
        Me.Designer2D1.CursoreSizeNS = System.Windows.Forms.Cursors.SizeNS
        Me.Designer2D1.CursoreSizeNWSE = System.Windows.Forms.Cursors.SizeNWSE
        Me.Designer2D1.CursoreSizeWE = System.Windows.Forms.Cursors.SizeWE
        Me.Designer2D1.DeformingFree = True
        Me.Designer2D1.DesignerId = "9114d775-fbf0-4513-8f82-ce852ab2c051"
        Me.Designer2D1.DistanzadiCatturaPerSnap = 5
        Me.Designer2D1.DrawDebugLine = False
        Me.Designer2D1.Esci = False
        Me.Designer2D1.FillWithGradient = False
        Me.Designer2D1.FillWithGrid = False
        Me.Designer2D1.FillWithMillimetrata = False
        Me.Designer2D1.FormatoGriglia = "0"
        Me.Designer2D1.goFAST = False
        Me.Designer2D1.goSuperFAST = False
        Me.Designer2D1.GridON = False
        Me.Designer2D1.GridStartX = 0
        Me.Designer2D1.GridStartY = 0
        Me.Designer2D1.GridUtenteX = 0!
        Me.Designer2D1.GridUtenteY = 0!
        Me.Designer2D1.GridX = 0!
        Me.Designer2D1.GridY = 0!
        Me.Designer2D1.griglia_angolo = 0!
        Me.Designer2D1.griglia_ox = 0!
        Me.Designer2D1.griglia_oy = 0!
        Me.Designer2D1.Griglie_PassoHigh = Nothing
        Me.Designer2D1.Griglie_x = CType(resources.GetObject("Designer2D1.Griglie_x"), System.Collections.Generic.List(Of Single))
        Me.Designer2D1.Griglie_y = CType(resources.GetObject("Designer2D1.Griglie_y"), System.Collections.Generic.List(Of Single))
        Me.Designer2D1.HiLiteLato = False
        Me.Designer2D1.HorizontalSnap = CType(-1, Long)
        Me.Designer2D1.LargePanStep = 15
        Me.Designer2D1.LastSfondo = ""
        Me.Designer2D1.LFinestra = 0!
        Me.Designer2D1.Linea1 = CType(resources.GetObject("Designer2D1.Linea1"), System.Drawing.PointF)
        Me.Designer2D1.Linea2 = CType(resources.GetObject("Designer2D1.Linea2"), System.Drawing.PointF)
        Me.Designer2D1.LineaCostruzione_Stringa = Nothing
        Me.Designer2D1.LineaCostruzione2_Stringa = Nothing
        Me.Designer2D1.LineaCostruzioneAllineamento = Bralerex.XCAD2D.D2D.Designer.Designer2D.E_ALLINEA.E_FILOLIBERO
        Me.Designer2D1.LineaCostruzioneSpessore = 0!
        Me.Designer2D1.ListaPunti = CType(resources.GetObject("Designer2D1.ListaPunti"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2D1.ListaPuntiCollegati = CType(resources.GetObject("Designer2D1.ListaPuntiCollegati"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2D1.ListaPuntiCollegati2 = CType(resources.GetObject("Designer2D1.ListaPuntiCollegati2"), System.Collections.Generic.List(Of System.Drawing.PointF))
        Me.Designer2D1.ListaPuntiCollegatiArea = Nothing
        Me.Designer2D1.ListaPuntiH = CType(resources.GetObject("Designer2D1.ListaPuntiH"), System.Collections.Generic.List(Of Single))
        Me.Designer2D1.ListenCTRL = False
        Me.Designer2D1.ListenKeyboard = False
        Me.Designer2D1.ListenSHIFT = False
        resources.ApplyResources(Me.Designer2D1, "Designer2D1")
        Me.Designer2D1.MagneticZone = 5
        Me.Designer2D1.MostraCerchio = False
        Me.Designer2D1.MostraDXDYCostruzione = False
        Me.Designer2D1.MostraLineaCostruzione = False
        Me.Designer2D1.MostraLineaCostruzione2 = False
        Me.Designer2D1.MostraTestoAttaccoParete = False
        Me.Designer2D1.MostraTestoCopia = False
        Me.Designer2D1.MostraTestoGENERICO = False
        Me.Designer2D1.MostraTestoGeotermia = False
        Me.Designer2D1.MostraTestoGronda = False
        Me.Designer2D1.MostraTestoGrondaSolare = False
        Me.Designer2D1.MostraTestoGuida = False
        Me.Designer2D1.MostraTestoRuota = False
        Me.Designer2D1.MostraTestoSpecchia = False
        Me.Designer2D1.MostraTestoSpostaDXF = False
        Me.Designer2D1.MostraTestoSpostaDXFPrimo = False
        Me.Designer2D1.MostraTestoVelux = False
        Me.Designer2D1.Name = "Designer2D1"
        Me.Designer2D1.NomeLayerDXFPerQuoteFerriEsplosi = ""
        Me.Designer2D1.NomiLayersPerDXF = CType(resources.GetObject("Designer2D1.NomiLayersPerDXF"), System.Collections.Generic.Dictionary(Of String, String))
        Me.Designer2D1.NonDeformareShapes = False
        Me.Designer2D1.NonRaggruppareShapeByClick = False
        Me.Designer2D1.NonRaggruppareShapeByRectangle = False
        Me.Designer2D1.NonRuotareShapes = False
        Me.Designer2D1.NonSpostareShapeClonate = False
        Me.Designer2D1.NonSpostareShapeNonClonate = False
        Me.Designer2D1.NonSpostareShapes = False
        Me.Designer2D1.Origine_LCroce = 0
        Me.Designer2D1.Origine_Mostra = False
        Me.Designer2D1.Origine_Stringa = Nothing
        Me.Designer2D1.Origine_X = 0!
        Me.Designer2D1.Origine_Y = 0!
        Me.Designer2D1.P1Lato = CType(resources.GetObject("Designer2D1.P1Lato"), System.Drawing.PointF)
        Me.Designer2D1.P2Lato = CType(resources.GetObject("Designer2D1.P2Lato"), System.Drawing.PointF)
        Me.Designer2D1.Pivot = False
        Me.Designer2D1.Pivot_Allinea = 0
        Me.Designer2D1.Pivot_PuntoInserimento = 0
        Me.Designer2D1.pNomeFileBMP = Nothing
        Me.Designer2D1.PosizioneMouse_Grigliato_x = 0!
        Me.Designer2D1.PosizioneMouse_Grigliato_y = 0!
        Me.Designer2D1.PosizioneMouse_LCroce = 0!
        Me.Designer2D1.PosizioneMouse_Mostra = False
        Me.Designer2D1.PosizioneMouse_Snappato_Mostra = False
        Me.Designer2D1.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.PUNTO
        Me.Designer2D1.PosizioneMouse_Snappato_x = 0!
        Me.Designer2D1.PosizioneMouse_Snappato_y = 0!
        Me.Designer2D1.PosizioneMouse_Testo = Nothing
        Me.Designer2D1.PosizioneMousePivot1_X = 0!
        Me.Designer2D1.PosizioneMousePivot1_y = 0!
        Me.Designer2D1.PosizioneMousePivot2_X = 0!
        Me.Designer2D1.PosizioneMousePivot2_y = 0!
        Me.Designer2D1.PuntiCollegatiPoligono = False
        Me.Designer2D1.RighelloHPStart = 0!
        Me.Designer2D1.ScaleFactor = 1!
        Me.Designer2D1.ScaleUnit = Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit.mt
        Me.Designer2D1.ScrollBarStatus = System.Windows.Forms.ScrollBars.None
        Me.Designer2D1.ScrollFactor = 0.1!
        Me.Designer2D1.ScrollMode = Bralerex.XCAD2D.D2D.Entities.Common.nmScrollMode.Pan
        Me.Designer2D1.SetStatusPan = Bralerex.XCAD2D.D2D.Entities.Common.nmDesigner2DStatus.NORMAL
        Me.Designer2D1.ShowCrossHair = False
        Me.Designer2D1.ShowFps = False
        Me.Designer2D1.ShowGrid = False
        Me.Designer2D1.ShowRuleLine = True
        Me.Designer2D1.ShowRuler = False
        Me.Designer2D1.ShowSelectionCross = True
        Me.Designer2D1.ShowSourceShape = True
        Me.Designer2D1.SmallPanStep = 5
        Me.Designer2D1.SnapAngle = CType(-1, Long)
        Me.Designer2D1.StopDeforming = False
        Me.Designer2D1.TestoGenerico = Nothing
        Me.Designer2D1.TraslaSoloInR = False
        Me.Designer2D1.TraslaSoloInR_Raggio = False
        Me.Designer2D1.TraslaSoloInX = False
        Me.Designer2D1.TraslaSoloInY = False
        Me.Designer2D1.VerticalSnap = CType(-1, Long)
        Me.Designer2D1.ViewScrollBar = False
        Me.Designer2D1.VisualizzaCompass = False
        Me.Designer2D1.VisualizzaDimensioniRettangoloDiSelezione = False
        Me.Designer2D1.VisualizzaRettangoloDiSelezione = True
        Me.Designer2D1.ZoomRatio = 1.2!
        '
        'TabPagePontiAssociati
        '
        Me.TabPagePontiAssociati.BackColor = System.Drawing.Color.White
        Me.TabPagePontiAssociati.Controls.Add(Me.GridControl1)
        Me.TabPagePontiAssociati.Controls.Add(Me.Panel2)
        Me.TabPagePontiAssociati.Controls.Add(Me.PanelTrasparente1)
        Me.TabPagePontiAssociati.Image = Nothing
        Me.TabPagePontiAssociati.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPagePontiAssociati, "TabPagePontiAssociati")
        Me.TabPagePontiAssociati.Name = "TabPagePontiAssociati"
        Me.TabPagePontiAssociati.ShowCloseButton = True
        Me.TabPagePontiAssociati.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPagePontiAssociati.ThemesEnabled = False
        '
        'TabPageIntervento
        '
        Me.TabPageIntervento.BackColor = System.Drawing.Color.White
        Me.TabPageIntervento.Image = Nothing
        Me.TabPageIntervento.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageIntervento, "TabPageIntervento")
        Me.TabPageIntervento.Name = "TabPageIntervento"
        Me.TabPageIntervento.ShowCloseButton = True
        Me.TabPageIntervento.ThemesEnabled = False
        '
        'chkComplicato
        '
        Me.chkComplicato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkComplicato.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkComplicato, "chkComplicato")
        Me.chkComplicato.Name = "chkComplicato"
        Me.chkComplicato.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'SuperTooltip1
        '
        resources.ApplyResources(Me.SuperTooltip1, "SuperTooltip1")
        '
        'chkInvertih1h2
        '
        resources.ApplyResources(Me.chkInvertih1h2, "chkInvertih1h2")
        Me.chkInvertih1h2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkInvertih1h2.Name = "chkInvertih1h2"
        Me.chkInvertih1h2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'frmInserisciStrutturaIG
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.chkComplicato)
        Me.Controls.Add(Me.TabControlImpianti)
        Me.Controls.Add(Me.chkSonda)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkProtetta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInserisciStrutturaIG"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.PanelAggetti_Top.ResumeLayout(False)
        Me.PanelAggetti_Top.PerformLayout()
        Me.PanelAggetti_Griglia.ResumeLayout(False)
        CType(Me.GridApporti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelAggetti_Titolo_Right.ResumeLayout(False)
        Me.PanelAggetti_Titolo_Right.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.gridPoligono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.PanelTrasparente1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelPrincipale.ResumeLayout(False)
        Me.PanelPrincipale.PerformLayout()
        Me.PanelTetto_Estivo.ResumeLayout(False)
        Me.PanelTetto_Estivo.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.PanelBetaGamma.ResumeLayout(False)
        Me.PanelBetaGamma.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.tipBeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipGamma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panele.ResumeLayout(False)
        Me.Panele.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.PanelCopertura.ResumeLayout(False)
        Me.PanelCopertura.PerformLayout()
        Me.PanelPonti.ResumeLayout(False)
        Me.PanelPonti.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFinestra.ResumeLayout(False)
        Me.PanelFinestra.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.PanelMuro.ResumeLayout(False)
        Me.PanelMuro.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.tipAltezzaHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipAltezzaAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelL.ResumeLayout(False)
        Me.PanelL.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.pctGraficaMuro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.TabControlImpianti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlImpianti.ResumeLayout(False)
        Me.TabPageStruttura.ResumeLayout(False)
        Me.TabPageStruttura.PerformLayout()
        Me.TabPageApportiSolari.ResumeLayout(False)
        Me.TabPageGrafica.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPageCopertura.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPagePontiAssociati.ResumeLayout(False)
        Me.TabPagePontiAssociati.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
