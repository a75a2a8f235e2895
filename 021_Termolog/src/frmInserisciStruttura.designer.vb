Imports RensaTra
Imports RensaTra.Controlli
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class frmInserisciStruttura
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInserisciStruttura))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.trvAlbero = New System.Windows.Forms.TreeView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovoAggetto = New System.Windows.Forms.ToolStripButton()
        Me.btnModificaAggetto = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminaAggetto = New System.Windows.Forms.ToolStripButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.PanelApportiSolari = New System.Windows.Forms.Panel()
        Me.PanelApportiSolari_Griglia = New System.Windows.Forms.Panel()
        Me.GridApporti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnAggiungiAggettoSuStruttura = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminaAggettoSuStruttura = New System.Windows.Forms.ToolStripButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelApportiSolari_IncludiEscludi = New System.Windows.Forms.Panel()
        Me.PicSole = New System.Windows.Forms.PictureBox()
        Me.cmbSchermo_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblSchermo = New System.Windows.Forms.Label()
        Me.RadioEscludi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioIncludi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CtrOstruzioneAggetto1 = New ctrOstruzioneAggetto()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblNomeAggetto = New System.Windows.Forms.Label()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblUMBase = New System.Windows.Forms.Label()
        Me.txtAltezza1 = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblUM1 = New System.Windows.Forms.Label()
        Me.lblAltezza1 = New System.Windows.Forms.Label()
        Me.txtAreaSingola = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblUMArea = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.chkAssociaPonte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.GroupBoxPonte = New System.Windows.Forms.GroupBox()
        Me.cmbStrutturaOpaca = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.optDimensioni = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.optArea = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.GroupBox_Geometria = New System.Windows.Forms.GroupBox()
        Me.tblGeometria = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblLorda = New System.Windows.Forms.Label()
        Me.lblNetta = New System.Windows.Forms.Label()
        Me.PanelDimensioni = New System.Windows.Forms.Panel()
        Me.txtAltezza1Netta = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtAltezza2Netta = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtBaseNetta = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtAltezza2 = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblUM2 = New System.Windows.Forms.Label()
        Me.lblAltezza2 = New System.Windows.Forms.Label()
        Me.txtBase = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelArea = New System.Windows.Forms.Panel()
        Me.txtAreaNetta = New RensaTra.Controlli.LogicalHighlighted()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbNo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUMAreaTotale = New System.Windows.Forms.Label()
        Me.lblDetraiDa = New System.Windows.Forms.Label()
        Me.lblAreaTotale = New System.Windows.Forms.Label()
        Me.chkDetrazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtAreaTotale = New RensaTra.Controlli.LogicalTextBox()
        Me.txtAreaTotaleNetta = New RensaTra.Controlli.LogicalTextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabGeometria = New System.Windows.Forms.TabPage()
        Me.GroupBox_Dispersione = New System.Windows.Forms.GroupBox()
        Me.cmbGruppo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkNonSostituibile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblVerso = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbTetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelBeta = New System.Windows.Forms.Panel()
        Me.PictureBoxBeta = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblBetaPost = New System.Windows.Forms.Label()
        Me.lblInclinazione = New System.Windows.Forms.Label()
        Me.txtbeta = New System.Windows.Forms.TextBox()
        Me.PanelDir = New System.Windows.Forms.Panel()
        Me.lblGammaPre = New System.Windows.Forms.Label()
        Me.PictureBoxGamma = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkSpecificaGamma = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblGammaPost = New System.Windows.Forms.Label()
        Me.txtgamma = New System.Windows.Forms.TextBox()
        Me.cmbDir = New RensaTra.Controlli.LogicalHighlighted()
        Me.lblOrientamento = New System.Windows.Forms.Label()
        Me.Panele = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFattoreEsposizione = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBoxPavimento_btrg = New System.Windows.Forms.GroupBox()
        Me.cmbAmbienteConfinante_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtBtrg_11300 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBoxMaggiorazionePT = New System.Windows.Forms.GroupBox()
        Me.cmbMaggPonteTermico_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtMaggPonteTermico_11300 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TabApportiSolari = New System.Windows.Forms.TabPage()
        Me.TabPageAssociazioni = New System.Windows.Forms.TabPage()
        Me.gridAssociazioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.TabPageIntervento = New System.Windows.Forms.TabPage()
        Me.lblInfoSTRUTTURA = New System.Windows.Forms.Label()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(Me)
        Me.PanelInfo = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.cmbZona = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelLocali = New System.Windows.Forms.Panel()
        Me.cmbLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblLocale = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCodice = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSonda = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.PanelApportiSolari.SuspendLayout()
        Me.PanelApportiSolari_Griglia.SuspendLayout()
        CType(Me.GridApporti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelApportiSolari_IncludiEscludi.SuspendLayout()
        CType(Me.PicSole, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBoxPonte.SuspendLayout()
        Me.GroupBox_Geometria.SuspendLayout()
        Me.tblGeometria.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.PanelDimensioni.SuspendLayout()
        Me.PanelArea.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabGeometria.SuspendLayout()
        Me.GroupBox_Dispersione.SuspendLayout()
        Me.PanelBeta.SuspendLayout()
        CType(Me.PictureBoxBeta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDir.SuspendLayout()
        CType(Me.PictureBoxGamma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panele.SuspendLayout()
        Me.GroupBoxPavimento_btrg.SuspendLayout()
        Me.GroupBoxMaggiorazionePT.SuspendLayout()
        Me.TabApportiSolari.SuspendLayout()
        Me.TabPageAssociazioni.SuspendLayout()
        CType(Me.gridAssociazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInfo.SuspendLayout()
        Me.PanelLocali.SuspendLayout()
        Me.tbl.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        '
        'trvAlbero
        '
        resources.ApplyResources(Me.trvAlbero, "trvAlbero")
        Me.trvAlbero.Name = "trvAlbero"
        Me.ToolTip1.SetToolTip(Me.trvAlbero, resources.GetString("trvAlbero.ToolTip"))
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
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label16)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Name = "Label16"
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.PanelApportiSolari)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.CtrOstruzioneAggetto1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Panel2Collapsed = True
        '
        'PanelApportiSolari
        '
        Me.PanelApportiSolari.Controls.Add(Me.PanelApportiSolari_Griglia)
        Me.PanelApportiSolari.Controls.Add(Me.PanelApportiSolari_IncludiEscludi)
        resources.ApplyResources(Me.PanelApportiSolari, "PanelApportiSolari")
        Me.PanelApportiSolari.Name = "PanelApportiSolari"
        '
        'PanelApportiSolari_Griglia
        '
        Me.PanelApportiSolari_Griglia.Controls.Add(Me.GridApporti)
        Me.PanelApportiSolari_Griglia.Controls.Add(Me.ToolStrip2)
        Me.PanelApportiSolari_Griglia.Controls.Add(Me.Panel4)
        resources.ApplyResources(Me.PanelApportiSolari_Griglia, "PanelApportiSolari_Griglia")
        Me.PanelApportiSolari_Griglia.Name = "PanelApportiSolari_Griglia"
        '
        'GridApporti
        '
        Me.GridApporti.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.None
        Me.GridApporti.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle12.Name = "Row Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle12.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridApporti.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle12})
        Me.GridApporti.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridApporti.DefaultColWidth = 42
        resources.ApplyResources(Me.GridApporti, "GridApporti")
        Me.GridApporti.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridApporti.Name = "GridApporti"
        Me.GridApporti.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridApporti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridApporti.SmartSizeBox = False
        Me.ToolTip1.SetToolTip(Me.GridApporti, resources.GetString("GridApporti.ToolTip"))
        Me.GridApporti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAggiungiAggettoSuStruttura, Me.btnEliminaAggettoSuStruttura})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnAggiungiAggettoSuStruttura
        '
        resources.ApplyResources(Me.btnAggiungiAggettoSuStruttura, "btnAggiungiAggettoSuStruttura")
        Me.btnAggiungiAggettoSuStruttura.Name = "btnAggiungiAggettoSuStruttura"
        '
        'btnEliminaAggettoSuStruttura
        '
        resources.ApplyResources(Me.btnEliminaAggettoSuStruttura, "btnEliminaAggettoSuStruttura")
        Me.btnEliminaAggettoSuStruttura.Name = "btnEliminaAggettoSuStruttura"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Name = "Label4"
        '
        'PanelApportiSolari_IncludiEscludi
        '
        Me.PanelApportiSolari_IncludiEscludi.Controls.Add(Me.PicSole)
        Me.PanelApportiSolari_IncludiEscludi.Controls.Add(Me.cmbSchermo_11300)
        Me.PanelApportiSolari_IncludiEscludi.Controls.Add(Me.lblSchermo)
        Me.PanelApportiSolari_IncludiEscludi.Controls.Add(Me.RadioEscludi)
        Me.PanelApportiSolari_IncludiEscludi.Controls.Add(Me.RadioIncludi)
        resources.ApplyResources(Me.PanelApportiSolari_IncludiEscludi, "PanelApportiSolari_IncludiEscludi")
        Me.PanelApportiSolari_IncludiEscludi.Name = "PanelApportiSolari_IncludiEscludi"
        '
        'PicSole
        '
        Me.PicSole.Image = Global.Termolog.My.Resources.Resources.sole
        resources.ApplyResources(Me.PicSole, "PicSole")
        Me.PicSole.Name = "PicSole"
        Me.PicSole.TabStop = False
        '
        'cmbSchermo_11300
        '
        Me.cmbSchermo_11300.DisplayMember = "Text"
        Me.cmbSchermo_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchermo_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchermo_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbSchermo_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSchermo_11300, "cmbSchermo_11300")
        Me.cmbSchermo_11300.Name = "cmbSchermo_11300"
        Me.cmbSchermo_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblSchermo
        '
        resources.ApplyResources(Me.lblSchermo, "lblSchermo")
        Me.lblSchermo.Name = "lblSchermo"
        '
        'RadioEscludi
        '
        resources.ApplyResources(Me.RadioEscludi, "RadioEscludi")
        '
        '
        '
        Me.RadioEscludi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioEscludi.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioEscludi.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioEscludi.FocusCuesEnabled = False
        Me.RadioEscludi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioEscludi.Name = "RadioEscludi"
        Me.RadioEscludi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioIncludi
        '
        resources.ApplyResources(Me.RadioIncludi, "RadioIncludi")
        '
        '
        '
        Me.RadioIncludi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioIncludi.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioIncludi.Checked = True
        Me.RadioIncludi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioIncludi.CheckValue = "Y"
        Me.RadioIncludi.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioIncludi.FocusCuesEnabled = False
        Me.RadioIncludi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioIncludi.Name = "RadioIncludi"
        Me.RadioIncludi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblNomeAggetto)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblNomeAggetto
        '
        resources.ApplyResources(Me.lblNomeAggetto, "lblNomeAggetto")
        Me.lblNomeAggetto.ForeColor = System.Drawing.Color.Gray
        Me.lblNomeAggetto.Name = "lblNomeAggetto"
        '
        'lblBase
        '
        resources.ApplyResources(Me.lblBase, "lblBase")
        Me.lblBase.Name = "lblBase"
        '
        'lblUMBase
        '
        resources.ApplyResources(Me.lblUMBase, "lblUMBase")
        Me.lblUMBase.Name = "lblUMBase"
        '
        'txtAltezza1
        '
        Me.txtAltezza1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAltezza1, "txtAltezza1")
        Me.txtAltezza1.Name = "txtAltezza1"
        Me.txtAltezza1.TipVisibile = False
        '
        'lblUM1
        '
        resources.ApplyResources(Me.lblUM1, "lblUM1")
        Me.lblUM1.Name = "lblUM1"
        '
        'lblAltezza1
        '
        resources.ApplyResources(Me.lblAltezza1, "lblAltezza1")
        Me.lblAltezza1.Name = "lblAltezza1"
        '
        'txtAreaSingola
        '
        Me.txtAreaSingola.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAreaSingola, "txtAreaSingola")
        Me.txtAreaSingola.Name = "txtAreaSingola"
        Me.txtAreaSingola.TipVisibile = False
        '
        'lblUMArea
        '
        resources.ApplyResources(Me.lblUMArea, "lblUMArea")
        Me.lblUMArea.Name = "lblUMArea"
        '
        'lblArea
        '
        resources.ApplyResources(Me.lblArea, "lblArea")
        Me.lblArea.Name = "lblArea"
        '
        'chkAssociaPonte
        '
        resources.ApplyResources(Me.chkAssociaPonte, "chkAssociaPonte")
        '
        '
        '
        Me.chkAssociaPonte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAssociaPonte.ForeColor = System.Drawing.Color.Black
        Me.chkAssociaPonte.Name = "chkAssociaPonte"
        Me.chkAssociaPonte.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'GroupBoxPonte
        '
        resources.ApplyResources(Me.GroupBoxPonte, "GroupBoxPonte")
        Me.GroupBoxPonte.Controls.Add(Me.cmbStrutturaOpaca)
        Me.GroupBoxPonte.Controls.Add(Me.chkAssociaPonte)
        Me.GroupBoxPonte.Name = "GroupBoxPonte"
        Me.GroupBoxPonte.TabStop = False
        '
        'cmbStrutturaOpaca
        '
        Me.cmbStrutturaOpaca.DisplayMember = "Text"
        Me.cmbStrutturaOpaca.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStrutturaOpaca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStrutturaOpaca.ForeColor = System.Drawing.Color.Black
        Me.cmbStrutturaOpaca.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStrutturaOpaca, "cmbStrutturaOpaca")
        Me.cmbStrutturaOpaca.Name = "cmbStrutturaOpaca"
        Me.cmbStrutturaOpaca.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'optDimensioni
        '
        resources.ApplyResources(Me.optDimensioni, "optDimensioni")
        '
        '
        '
        Me.optDimensioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optDimensioni.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optDimensioni.Checked = True
        Me.optDimensioni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optDimensioni.CheckValue = "Y"
        Me.optDimensioni.Name = "optDimensioni"
        Me.optDimensioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'optArea
        '
        resources.ApplyResources(Me.optArea, "optArea")
        '
        '
        '
        Me.optArea.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optArea.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optArea.Name = "optArea"
        Me.optArea.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'GroupBox_Geometria
        '
        resources.ApplyResources(Me.GroupBox_Geometria, "GroupBox_Geometria")
        Me.GroupBox_Geometria.Controls.Add(Me.tblGeometria)
        Me.GroupBox_Geometria.Name = "GroupBox_Geometria"
        Me.GroupBox_Geometria.TabStop = False
        '
        'tblGeometria
        '
        resources.ApplyResources(Me.tblGeometria, "tblGeometria")
        Me.tblGeometria.Controls.Add(Me.Panel5, 0, 1)
        Me.tblGeometria.Controls.Add(Me.optDimensioni, 0, 0)
        Me.tblGeometria.Controls.Add(Me.PanelDimensioni, 0, 2)
        Me.tblGeometria.Controls.Add(Me.optArea, 0, 3)
        Me.tblGeometria.Controls.Add(Me.PanelArea, 0, 4)
        Me.tblGeometria.Controls.Add(Me.Panel6, 0, 5)
        Me.tblGeometria.Name = "tblGeometria"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblLorda)
        Me.Panel5.Controls.Add(Me.lblNetta)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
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
        'PanelDimensioni
        '
        Me.PanelDimensioni.Controls.Add(Me.txtAltezza1Netta)
        Me.PanelDimensioni.Controls.Add(Me.txtAltezza2Netta)
        Me.PanelDimensioni.Controls.Add(Me.txtBaseNetta)
        Me.PanelDimensioni.Controls.Add(Me.txtAltezza1)
        Me.PanelDimensioni.Controls.Add(Me.txtAltezza2)
        Me.PanelDimensioni.Controls.Add(Me.lblAltezza1)
        Me.PanelDimensioni.Controls.Add(Me.lblUM2)
        Me.PanelDimensioni.Controls.Add(Me.lblUM1)
        Me.PanelDimensioni.Controls.Add(Me.lblAltezza2)
        Me.PanelDimensioni.Controls.Add(Me.lblUMBase)
        Me.PanelDimensioni.Controls.Add(Me.txtBase)
        Me.PanelDimensioni.Controls.Add(Me.lblBase)
        resources.ApplyResources(Me.PanelDimensioni, "PanelDimensioni")
        Me.PanelDimensioni.Name = "PanelDimensioni"
        '
        'txtAltezza1Netta
        '
        Me.txtAltezza1Netta.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAltezza1Netta, "txtAltezza1Netta")
        Me.txtAltezza1Netta.Name = "txtAltezza1Netta"
        Me.txtAltezza1Netta.TipVisibile = False
        '
        'txtAltezza2Netta
        '
        Me.txtAltezza2Netta.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAltezza2Netta, "txtAltezza2Netta")
        Me.txtAltezza2Netta.Name = "txtAltezza2Netta"
        Me.txtAltezza2Netta.TipVisibile = False
        '
        'txtBaseNetta
        '
        Me.txtBaseNetta.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtBaseNetta, "txtBaseNetta")
        Me.txtBaseNetta.Name = "txtBaseNetta"
        Me.txtBaseNetta.TipVisibile = False
        '
        'txtAltezza2
        '
        Me.txtAltezza2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAltezza2, "txtAltezza2")
        Me.txtAltezza2.Name = "txtAltezza2"
        Me.txtAltezza2.TipVisibile = False
        '
        'lblUM2
        '
        resources.ApplyResources(Me.lblUM2, "lblUM2")
        Me.lblUM2.Name = "lblUM2"
        '
        'lblAltezza2
        '
        resources.ApplyResources(Me.lblAltezza2, "lblAltezza2")
        Me.lblAltezza2.Name = "lblAltezza2"
        '
        'txtBase
        '
        Me.txtBase.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtBase, "txtBase")
        Me.txtBase.Name = "txtBase"
        Me.txtBase.TipVisibile = False
        '
        'PanelArea
        '
        Me.PanelArea.Controls.Add(Me.txtAreaNetta)
        Me.PanelArea.Controls.Add(Me.txtAreaSingola)
        Me.PanelArea.Controls.Add(Me.lblArea)
        Me.PanelArea.Controls.Add(Me.lblUMArea)
        resources.ApplyResources(Me.PanelArea, "PanelArea")
        Me.PanelArea.Name = "PanelArea"
        '
        'txtAreaNetta
        '
        Me.txtAreaNetta.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAreaNetta, "txtAreaNetta")
        Me.txtAreaNetta.Name = "txtAreaNetta"
        Me.txtAreaNetta.TipVisibile = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.cmbNo)
        Me.Panel6.Controls.Add(Me.lblUMAreaTotale)
        Me.Panel6.Controls.Add(Me.lblDetraiDa)
        Me.Panel6.Controls.Add(Me.lblAreaTotale)
        Me.Panel6.Controls.Add(Me.chkDetrazione)
        Me.Panel6.Controls.Add(Me.txtAreaTotale)
        Me.Panel6.Controls.Add(Me.txtAreaTotaleNetta)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'cmbNo
        '
        Me.cmbNo.DisplayMember = "Text"
        Me.cmbNo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNo.ForeColor = System.Drawing.Color.Black
        Me.cmbNo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNo, "cmbNo")
        Me.cmbNo.Name = "cmbNo"
        Me.cmbNo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblUMAreaTotale
        '
        resources.ApplyResources(Me.lblUMAreaTotale, "lblUMAreaTotale")
        Me.lblUMAreaTotale.Name = "lblUMAreaTotale"
        '
        'lblDetraiDa
        '
        resources.ApplyResources(Me.lblDetraiDa, "lblDetraiDa")
        Me.lblDetraiDa.Name = "lblDetraiDa"
        '
        'lblAreaTotale
        '
        resources.ApplyResources(Me.lblAreaTotale, "lblAreaTotale")
        Me.lblAreaTotale.Name = "lblAreaTotale"
        '
        'chkDetrazione
        '
        resources.ApplyResources(Me.chkDetrazione, "chkDetrazione")
        '
        '
        '
        Me.chkDetrazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDetrazione.Name = "chkDetrazione"
        Me.chkDetrazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtAreaTotale
        '
        Me.txtAreaTotale.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtAreaTotale.IsReadonly = True
        resources.ApplyResources(Me.txtAreaTotale, "txtAreaTotale")
        Me.txtAreaTotale.Name = "txtAreaTotale"
        Me.txtAreaTotale.ReadOnly = True
        Me.txtAreaTotale.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAreaTotale.TabStop = False
        Me.txtAreaTotale.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaNella2Decimale
        Me.txtAreaTotale.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAreaTotale.ValoreMaxValidazione = 0R
        Me.txtAreaTotale.ValoreMinValidazione = 0R
        '
        'txtAreaTotaleNetta
        '
        Me.txtAreaTotaleNetta.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtAreaTotaleNetta.IsReadonly = True
        resources.ApplyResources(Me.txtAreaTotaleNetta, "txtAreaTotaleNetta")
        Me.txtAreaTotaleNetta.Name = "txtAreaTotaleNetta"
        Me.txtAreaTotaleNetta.ReadOnly = True
        Me.txtAreaTotaleNetta.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtAreaTotaleNetta.TabStop = False
        Me.txtAreaTotaleNetta.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ArrotondaNella2Decimale
        Me.txtAreaTotaleNetta.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAreaTotaleNetta.ValoreMaxValidazione = 0R
        Me.txtAreaTotaleNetta.ValoreMinValidazione = 0R
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabGeometria)
        Me.TabControl1.Controls.Add(Me.TabApportiSolari)
        Me.TabControl1.Controls.Add(Me.TabPageAssociazioni)
        Me.TabControl1.Controls.Add(Me.TabPageIntervento)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabGeometria
        '
        Me.TabGeometria.Controls.Add(Me.GroupBox_Dispersione)
        Me.TabGeometria.Controls.Add(Me.GroupBox_Geometria)
        Me.TabGeometria.Controls.Add(Me.GroupBoxPavimento_btrg)
        Me.TabGeometria.Controls.Add(Me.GroupBoxPonte)
        Me.TabGeometria.Controls.Add(Me.GroupBoxMaggiorazionePT)
        resources.ApplyResources(Me.TabGeometria, "TabGeometria")
        Me.TabGeometria.Name = "TabGeometria"
        Me.TabGeometria.UseVisualStyleBackColor = True
        '
        'GroupBox_Dispersione
        '
        resources.ApplyResources(Me.GroupBox_Dispersione, "GroupBox_Dispersione")
        Me.GroupBox_Dispersione.Controls.Add(Me.cmbGruppo)
        Me.GroupBox_Dispersione.Controls.Add(Me.cmbVerso)
        Me.GroupBox_Dispersione.Controls.Add(Me.chkNonSostituibile)
        Me.GroupBox_Dispersione.Controls.Add(Me.lblVerso)
        Me.GroupBox_Dispersione.Controls.Add(Me.Label11)
        Me.GroupBox_Dispersione.Controls.Add(Me.cmbTetto)
        Me.GroupBox_Dispersione.Controls.Add(Me.txtNote)
        Me.GroupBox_Dispersione.Controls.Add(Me.Label5)
        Me.GroupBox_Dispersione.Controls.Add(Me.Label6)
        Me.GroupBox_Dispersione.Controls.Add(Me.PanelBeta)
        Me.GroupBox_Dispersione.Controls.Add(Me.PanelDir)
        Me.GroupBox_Dispersione.Controls.Add(Me.Panele)
        Me.GroupBox_Dispersione.Name = "GroupBox_Dispersione"
        Me.GroupBox_Dispersione.TabStop = False
        '
        'cmbGruppo
        '
        resources.ApplyResources(Me.cmbGruppo, "cmbGruppo")
        Me.cmbGruppo.DisplayMember = "Text"
        Me.cmbGruppo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGruppo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruppo.ForeColor = System.Drawing.Color.Black
        Me.cmbGruppo.FormattingEnabled = True
        Me.cmbGruppo.Name = "cmbGruppo"
        Me.cmbGruppo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbVerso
        '
        resources.ApplyResources(Me.cmbVerso, "cmbVerso")
        Me.cmbVerso.DisplayMember = "Text"
        Me.cmbVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbVerso.FormattingEnabled = True
        Me.cmbVerso.Name = "cmbVerso"
        Me.cmbVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkNonSostituibile
        '
        resources.ApplyResources(Me.chkNonSostituibile, "chkNonSostituibile")
        '
        '
        '
        Me.chkNonSostituibile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNonSostituibile.Name = "chkNonSostituibile"
        Me.chkNonSostituibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblVerso
        '
        resources.ApplyResources(Me.lblVerso, "lblVerso")
        Me.lblVerso.Name = "lblVerso"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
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
        Me.cmbTetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'PanelBeta
        '
        resources.ApplyResources(Me.PanelBeta, "PanelBeta")
        Me.PanelBeta.Controls.Add(Me.PictureBoxBeta)
        Me.PanelBeta.Controls.Add(Me.Label7)
        Me.PanelBeta.Controls.Add(Me.lblBetaPost)
        Me.PanelBeta.Controls.Add(Me.lblInclinazione)
        Me.PanelBeta.Controls.Add(Me.txtbeta)
        Me.PanelBeta.Name = "PanelBeta"
        '
        'PictureBoxBeta
        '
        Me.PictureBoxBeta.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxBeta, "PictureBoxBeta")
        Me.PictureBoxBeta.Name = "PictureBoxBeta"
        Me.PictureBoxBeta.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblBetaPost
        '
        resources.ApplyResources(Me.lblBetaPost, "lblBetaPost")
        Me.lblBetaPost.Name = "lblBetaPost"
        '
        'lblInclinazione
        '
        resources.ApplyResources(Me.lblInclinazione, "lblInclinazione")
        Me.lblInclinazione.Name = "lblInclinazione"
        '
        'txtbeta
        '
        resources.ApplyResources(Me.txtbeta, "txtbeta")
        Me.txtbeta.Name = "txtbeta"
        '
        'PanelDir
        '
        Me.PanelDir.Controls.Add(Me.lblGammaPre)
        Me.PanelDir.Controls.Add(Me.PictureBoxGamma)
        Me.PanelDir.Controls.Add(Me.chkSpecificaGamma)
        Me.PanelDir.Controls.Add(Me.lblGammaPost)
        Me.PanelDir.Controls.Add(Me.txtgamma)
        Me.PanelDir.Controls.Add(Me.cmbDir)
        Me.PanelDir.Controls.Add(Me.lblOrientamento)
        resources.ApplyResources(Me.PanelDir, "PanelDir")
        Me.PanelDir.Name = "PanelDir"
        '
        'lblGammaPre
        '
        resources.ApplyResources(Me.lblGammaPre, "lblGammaPre")
        Me.lblGammaPre.Name = "lblGammaPre"
        '
        'PictureBoxGamma
        '
        Me.PictureBoxGamma.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxGamma, "PictureBoxGamma")
        Me.PictureBoxGamma.Name = "PictureBoxGamma"
        Me.PictureBoxGamma.TabStop = False
        '
        'chkSpecificaGamma
        '
        resources.ApplyResources(Me.chkSpecificaGamma, "chkSpecificaGamma")
        '
        '
        '
        Me.chkSpecificaGamma.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSpecificaGamma.Name = "chkSpecificaGamma"
        Me.chkSpecificaGamma.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblGammaPost
        '
        resources.ApplyResources(Me.lblGammaPost, "lblGammaPost")
        Me.lblGammaPost.Name = "lblGammaPost"
        '
        'txtgamma
        '
        resources.ApplyResources(Me.txtgamma, "txtgamma")
        Me.txtgamma.Name = "txtgamma"
        '
        'cmbDir
        '
        Me.cmbDir.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmbDir, "cmbDir")
        Me.cmbDir.ForeColor = System.Drawing.Color.Black
        Me.cmbDir.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Combo
        Me.cmbDir.Name = "cmbDir"
        Me.cmbDir.TipVisibile = False
        '
        'lblOrientamento
        '
        resources.ApplyResources(Me.lblOrientamento, "lblOrientamento")
        Me.lblOrientamento.Name = "lblOrientamento"
        '
        'Panele
        '
        resources.ApplyResources(Me.Panele, "Panele")
        Me.Panele.Controls.Add(Me.Label10)
        Me.Panele.Controls.Add(Me.txtFattoreEsposizione)
        Me.Panele.Controls.Add(Me.Label8)
        Me.Panele.Name = "Panele"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtFattoreEsposizione
        '
        resources.ApplyResources(Me.txtFattoreEsposizione, "txtFattoreEsposizione")
        Me.txtFattoreEsposizione.Name = "txtFattoreEsposizione"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'GroupBoxPavimento_btrg
        '
        resources.ApplyResources(Me.GroupBoxPavimento_btrg, "GroupBoxPavimento_btrg")
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.cmbAmbienteConfinante_11300)
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.Label28)
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.Label32)
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.txtBtrg_11300)
        Me.GroupBoxPavimento_btrg.Controls.Add(Me.Label33)
        Me.GroupBoxPavimento_btrg.Name = "GroupBoxPavimento_btrg"
        Me.GroupBoxPavimento_btrg.TabStop = False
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
        Me.cmbAmbienteConfinante_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'txtBtrg_11300
        '
        resources.ApplyResources(Me.txtBtrg_11300, "txtBtrg_11300")
        Me.txtBtrg_11300.Name = "txtBtrg_11300"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'GroupBoxMaggiorazionePT
        '
        resources.ApplyResources(Me.GroupBoxMaggiorazionePT, "GroupBoxMaggiorazionePT")
        Me.GroupBoxMaggiorazionePT.Controls.Add(Me.cmbMaggPonteTermico_11300)
        Me.GroupBoxMaggiorazionePT.Controls.Add(Me.Label25)
        Me.GroupBoxMaggiorazionePT.Controls.Add(Me.txtMaggPonteTermico_11300)
        Me.GroupBoxMaggiorazionePT.Controls.Add(Me.Label26)
        Me.GroupBoxMaggiorazionePT.Name = "GroupBoxMaggiorazionePT"
        Me.GroupBoxMaggiorazionePT.TabStop = False
        '
        'cmbMaggPonteTermico_11300
        '
        Me.cmbMaggPonteTermico_11300.DisplayMember = "Text"
        Me.cmbMaggPonteTermico_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaggPonteTermico_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaggPonteTermico_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbMaggPonteTermico_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMaggPonteTermico_11300, "cmbMaggPonteTermico_11300")
        Me.cmbMaggPonteTermico_11300.Name = "cmbMaggPonteTermico_11300"
        Me.cmbMaggPonteTermico_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'txtMaggPonteTermico_11300
        '
        Me.txtMaggPonteTermico_11300.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtMaggPonteTermico_11300, "txtMaggPonteTermico_11300")
        Me.txtMaggPonteTermico_11300.Name = "txtMaggPonteTermico_11300"
        Me.txtMaggPonteTermico_11300.ReadOnly = True
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'TabApportiSolari
        '
        Me.TabApportiSolari.Controls.Add(Me.SplitContainer1)
        resources.ApplyResources(Me.TabApportiSolari, "TabApportiSolari")
        Me.TabApportiSolari.Name = "TabApportiSolari"
        Me.TabApportiSolari.UseVisualStyleBackColor = True
        '
        'TabPageAssociazioni
        '
        Me.TabPageAssociazioni.Controls.Add(Me.gridAssociazioni)
        resources.ApplyResources(Me.TabPageAssociazioni, "TabPageAssociazioni")
        Me.TabPageAssociazioni.Name = "TabPageAssociazioni"
        Me.TabPageAssociazioni.UseVisualStyleBackColor = True
        '
        'gridAssociazioni
        '
        Me.gridAssociazioni.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.None
        Me.gridAssociazioni.AllowDrop = True
        GridBaseStyle4.Name = "Header"
        GridBaseStyle4.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle4.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle4.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle4.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle4.StyleInfo.CellType = "Header"
        GridBaseStyle4.StyleInfo.Font.Bold = True
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Column Header"
        GridBaseStyle6.StyleInfo.BaseStyle = "Header"
        GridBaseStyle6.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle13.Name = "Row Header"
        GridBaseStyle13.StyleInfo.BaseStyle = "Header"
        GridBaseStyle13.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridAssociazioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle4, GridBaseStyle5, GridBaseStyle6, GridBaseStyle13})
        Me.gridAssociazioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridAssociazioni.DefaultColWidth = 42
        resources.ApplyResources(Me.gridAssociazioni, "gridAssociazioni")
        Me.gridAssociazioni.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridAssociazioni.Name = "gridAssociazioni"
        Me.gridAssociazioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridAssociazioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridAssociazioni.SmartSizeBox = False
        Me.ToolTip1.SetToolTip(Me.gridAssociazioni, resources.GetString("gridAssociazioni.ToolTip"))
        Me.gridAssociazioni.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'TabPageIntervento
        '
        resources.ApplyResources(Me.TabPageIntervento, "TabPageIntervento")
        Me.TabPageIntervento.Name = "TabPageIntervento"
        Me.TabPageIntervento.UseVisualStyleBackColor = True
        '
        'lblInfoSTRUTTURA
        '
        resources.ApplyResources(Me.lblInfoSTRUTTURA, "lblInfoSTRUTTURA")
        Me.lblInfoSTRUTTURA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoSTRUTTURA.Name = "lblInfoSTRUTTURA"
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'PanelInfo
        '
        Me.PanelInfo.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.PanelInfo.Controls.Add(Me.cmbZona)
        Me.PanelInfo.Controls.Add(Me.PanelLocali)
        Me.PanelInfo.Controls.Add(Me.Label1)
        Me.PanelInfo.Controls.Add(Me.lblCodice)
        Me.PanelInfo.Controls.Add(Me.Label2)
        Me.PanelInfo.Controls.Add(Me.lblInfoSTRUTTURA)
        resources.ApplyResources(Me.PanelInfo, "PanelInfo")
        Me.PanelInfo.Name = "PanelInfo"
        '
        'cmbZona
        '
        Me.cmbZona.DisplayMember = "Text"
        Me.cmbZona.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZona.ForeColor = System.Drawing.Color.Black
        Me.cmbZona.FormattingEnabled = True
        resources.ApplyResources(Me.cmbZona, "cmbZona")
        Me.cmbZona.Name = "cmbZona"
        Me.cmbZona.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelLocali
        '
        Me.PanelLocali.Controls.Add(Me.cmbLocale)
        Me.PanelLocali.Controls.Add(Me.lblLocale)
        resources.ApplyResources(Me.PanelLocali, "PanelLocali")
        Me.PanelLocali.Name = "PanelLocali"
        '
        'cmbLocale
        '
        Me.cmbLocale.DisplayMember = "Text"
        Me.cmbLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocale.ForeColor = System.Drawing.Color.Black
        Me.cmbLocale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLocale, "cmbLocale")
        Me.cmbLocale.Name = "cmbLocale"
        Me.cmbLocale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblLocale
        '
        resources.ApplyResources(Me.lblLocale, "lblLocale")
        Me.lblLocale.Name = "lblLocale"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'lblCodice
        '
        resources.ApplyResources(Me.lblCodice, "lblCodice")
        Me.lblCodice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCodice.Name = "lblCodice"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'chkSonda
        '
        resources.ApplyResources(Me.chkSonda, "chkSonda")
        '
        '
        '
        Me.chkSonda.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSonda.Name = "chkSonda"
        Me.chkSonda.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.chkSonda, resources.GetString("chkSonda.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageList1, "ImageList1")
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.PanelInfo)
        Me.tbl.Controls.Add(Me.TabControl1, 0, 1)
        Me.tbl.Name = "tbl"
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
        'frmInserisciStruttura
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.tbl)
        Me.Controls.Add(Me.chkSonda)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInserisciStruttura"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.PanelApportiSolari.ResumeLayout(False)
        Me.PanelApportiSolari_Griglia.ResumeLayout(False)
        Me.PanelApportiSolari_Griglia.PerformLayout()
        CType(Me.GridApporti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.PanelApportiSolari_IncludiEscludi.ResumeLayout(False)
        Me.PanelApportiSolari_IncludiEscludi.PerformLayout()
        CType(Me.PicSole, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBoxPonte.ResumeLayout(False)
        Me.GroupBoxPonte.PerformLayout()
        Me.GroupBox_Geometria.ResumeLayout(False)
        Me.tblGeometria.ResumeLayout(False)
        Me.tblGeometria.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.PanelDimensioni.ResumeLayout(False)
        Me.PanelDimensioni.PerformLayout()
        Me.PanelArea.ResumeLayout(False)
        Me.PanelArea.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabGeometria.ResumeLayout(False)
        Me.GroupBox_Dispersione.ResumeLayout(False)
        Me.GroupBox_Dispersione.PerformLayout()
        Me.PanelBeta.ResumeLayout(False)
        Me.PanelBeta.PerformLayout()
        CType(Me.PictureBoxBeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDir.ResumeLayout(False)
        Me.PanelDir.PerformLayout()
        CType(Me.PictureBoxGamma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panele.ResumeLayout(False)
        Me.Panele.PerformLayout()
        Me.GroupBoxPavimento_btrg.ResumeLayout(False)
        Me.GroupBoxPavimento_btrg.PerformLayout()
        Me.GroupBoxMaggiorazionePT.ResumeLayout(False)
        Me.GroupBoxMaggiorazionePT.PerformLayout()
        Me.TabApportiSolari.ResumeLayout(False)
        Me.TabPageAssociazioni.ResumeLayout(False)
        CType(Me.gridAssociazioni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.PanelLocali.ResumeLayout(False)
        Me.PanelLocali.PerformLayout()
        Me.tbl.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
