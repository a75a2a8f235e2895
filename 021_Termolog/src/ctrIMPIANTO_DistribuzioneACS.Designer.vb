<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_DistribuzioneACS
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_DistribuzioneACS))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.PanelDistribuzioneTabellareACS = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.tipZR = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LinkDeseleziona = New System.Windows.Forms.LinkLabel()
        Me.LinkSeleziona = New System.Windows.Forms.LinkLabel()
        Me.ListViewZoneClimatizzate = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.LabelZoneClimatizzate = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tipTabellare = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbTipologiaSistemaACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtEtaDACS = New RensaTra.Controlli.LogicalTextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.PanelDistribuzioneDettagliatoACS = New System.Windows.Forms.Panel()
        Me.tipUtenza_RegolazioneClimatica = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipTeta_W_avg_W = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkUtenza_RegolazioneClimatica = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GridTubazioniACS = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTeta_W_avg_W = New RensaTra.Controlli.LogicalTextBox()
        Me.ExpandablePanelTabellare = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnCopia_Distribuzione = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanelAnalitico = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnCopia_distribuzioneAnalitico = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbTempoAttivazione_Ricircolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtWaux_d_Ricircolo = New RensaTra.Controlli.LogicalTextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnCopia_Aux = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanelAutoClave = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.btnCopia_Autoclave = New DevComponents.DotNetBar.ButtonX()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.chkAutoclave = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelAutoclave = New System.Windows.Forms.Panel()
        Me.txtVwpapunto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtWvapunto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelNav = New System.Windows.Forms.Panel()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX()
        Me.PanelDistribuzioneTabellareACS.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.tipZR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.tipTabellare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDistribuzioneDettagliatoACS.SuspendLayout()
        CType(Me.tipUtenza_RegolazioneClimatica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTeta_W_avg_W, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.GridTubazioniACS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ExpandablePanelTabellare.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ExpandablePanelAnalitico.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.ExpandablePanelAutoClave.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.PanelAutoclave.SuspendLayout()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDistribuzioneTabellareACS
        '
        resources.ApplyResources(Me.PanelDistribuzioneTabellareACS, "PanelDistribuzioneTabellareACS")
        Me.PanelDistribuzioneTabellareACS.BackColor = System.Drawing.Color.White
        Me.PanelDistribuzioneTabellareACS.Controls.Add(Me.Panel4)
        Me.PanelDistribuzioneTabellareACS.Controls.Add(Me.Panel3)
        Me.PanelDistribuzioneTabellareACS.Name = "PanelDistribuzioneTabellareACS"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.tipZR)
        Me.Panel4.Controls.Add(Me.LinkDeseleziona)
        Me.Panel4.Controls.Add(Me.LinkSeleziona)
        Me.Panel4.Controls.Add(Me.ListViewZoneClimatizzate)
        Me.Panel4.Controls.Add(Me.LabelZoneClimatizzate)
        Me.Panel4.Name = "Panel4"
        '
        'tipZR
        '
        Me.tipZR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipZR.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipZR, "tipZR")
        Me.tipZR.Name = "tipZR"
        Me.tipZR.TabStop = False
        '
        'LinkDeseleziona
        '
        resources.ApplyResources(Me.LinkDeseleziona, "LinkDeseleziona")
        Me.LinkDeseleziona.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkDeseleziona.LinkColor = System.Drawing.Color.Black
        Me.LinkDeseleziona.Name = "LinkDeseleziona"
        Me.LinkDeseleziona.TabStop = True
        '
        'LinkSeleziona
        '
        resources.ApplyResources(Me.LinkSeleziona, "LinkSeleziona")
        Me.LinkSeleziona.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkSeleziona.LinkColor = System.Drawing.Color.Black
        Me.LinkSeleziona.Name = "LinkSeleziona"
        Me.LinkSeleziona.TabStop = True
        '
        'ListViewZoneClimatizzate
        '
        Me.ListViewZoneClimatizzate.BackColor = System.Drawing.Color.White
        Me.ListViewZoneClimatizzate.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewZoneClimatizzate.CheckBoxes = True
        Me.ListViewZoneClimatizzate.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewZoneClimatizzate.ForeColor = System.Drawing.Color.Black
        Me.ListViewZoneClimatizzate.HideSelection = False
        resources.ApplyResources(Me.ListViewZoneClimatizzate, "ListViewZoneClimatizzate")
        Me.ListViewZoneClimatizzate.Name = "ListViewZoneClimatizzate"
        Me.ListViewZoneClimatizzate.UseCompatibleStateImageBehavior = False
        '
        'LabelZoneClimatizzate
        '
        resources.ApplyResources(Me.LabelZoneClimatizzate, "LabelZoneClimatizzate")
        Me.LabelZoneClimatizzate.BackColor = System.Drawing.Color.Transparent
        Me.LabelZoneClimatizzate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelZoneClimatizzate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelZoneClimatizzate.Name = "LabelZoneClimatizzate"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.tipTabellare)
        Me.Panel3.Controls.Add(Me.cmbTipologiaSistemaACS)
        Me.Panel3.Controls.Add(Me.Label68)
        Me.Panel3.Controls.Add(Me.Label69)
        Me.Panel3.Controls.Add(Me.txtEtaDACS)
        Me.Panel3.Controls.Add(Me.Label64)
        Me.Panel3.Name = "Panel3"
        '
        'tipTabellare
        '
        Me.tipTabellare.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTabellare, "tipTabellare")
        Me.tipTabellare.Name = "tipTabellare"
        Me.tipTabellare.TabStop = False
        '
        'cmbTipologiaSistemaACS
        '
        Me.cmbTipologiaSistemaACS.DisplayMember = "Text"
        Me.cmbTipologiaSistemaACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaSistemaACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaSistemaACS.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaSistemaACS.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaSistemaACS, "cmbTipologiaSistemaACS")
        Me.cmbTipologiaSistemaACS.Name = "cmbTipologiaSistemaACS"
        Me.cmbTipologiaSistemaACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Name = "Label68"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Name = "Label69"
        '
        'txtEtaDACS
        '
        resources.ApplyResources(Me.txtEtaDACS, "txtEtaDACS")
        Me.txtEtaDACS.Name = "txtEtaDACS"
        Me.txtEtaDACS.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtEtaDACS.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtEtaDACS.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEtaDACS.ValoreMaxValidazione = 0R
        Me.txtEtaDACS.ValoreMinValidazione = 0R
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'PanelDistribuzioneDettagliatoACS
        '
        resources.ApplyResources(Me.PanelDistribuzioneDettagliatoACS, "PanelDistribuzioneDettagliatoACS")
        Me.PanelDistribuzioneDettagliatoACS.BackColor = System.Drawing.Color.White
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.tipUtenza_RegolazioneClimatica)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.tipTeta_W_avg_W)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.Label17)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.Label23)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.chkUtenza_RegolazioneClimatica)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.Label19)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.Panel1)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.Label18)
        Me.PanelDistribuzioneDettagliatoACS.Controls.Add(Me.txtTeta_W_avg_W)
        Me.PanelDistribuzioneDettagliatoACS.Name = "PanelDistribuzioneDettagliatoACS"
        '
        'tipUtenza_RegolazioneClimatica
        '
        Me.tipUtenza_RegolazioneClimatica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipUtenza_RegolazioneClimatica.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipUtenza_RegolazioneClimatica, "tipUtenza_RegolazioneClimatica")
        Me.tipUtenza_RegolazioneClimatica.Name = "tipUtenza_RegolazioneClimatica"
        Me.tipUtenza_RegolazioneClimatica.TabStop = False
        '
        'tipTeta_W_avg_W
        '
        Me.tipTeta_W_avg_W.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTeta_W_avg_W.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipTeta_W_avg_W, "tipTeta_W_avg_W")
        Me.tipTeta_W_avg_W.Name = "tipTeta_W_avg_W"
        Me.tipTeta_W_avg_W.TabStop = False
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'chkUtenza_RegolazioneClimatica
        '
        resources.ApplyResources(Me.chkUtenza_RegolazioneClimatica, "chkUtenza_RegolazioneClimatica")
        '
        '
        '
        Me.chkUtenza_RegolazioneClimatica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtenza_RegolazioneClimatica.Name = "chkUtenza_RegolazioneClimatica"
        Me.chkUtenza_RegolazioneClimatica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GridTubazioniACS)
        Me.Panel1.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'GridTubazioniACS
        '
        Me.GridTubazioniACS.AllowDrop = True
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
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridTubazioniACS.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridTubazioniACS.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTubazioniACS.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        resources.ApplyResources(Me.GridTubazioniACS, "GridTubazioniACS")
        Me.GridTubazioniACS.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridTubazioniACS.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 8.25!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 8.25!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridTubazioniACS.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2, GridCellInfo3})
        Me.GridTubazioniACS.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridTubazioniACS.Name = "GridTubazioniACS"
        Me.GridTubazioniACS.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridTubazioniACS.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridTubazioniACS.SmartSizeBox = False
        Me.GridTubazioniACS.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton, "NewToolStripButton")
        Me.NewToolStripButton.Name = "NewToolStripButton"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CopyToolStripButton, "CopyToolStripButton")
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PasteToolStripButton, "PasteToolStripButton")
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtTeta_W_avg_W
        '
        Me.txtTeta_W_avg_W.AcceptsReturn = True
        Me.txtTeta_W_avg_W.BackColor = System.Drawing.SystemColors.Window
        Me.txtTeta_W_avg_W.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtTeta_W_avg_W, "txtTeta_W_avg_W")
        Me.txtTeta_W_avg_W.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTeta_W_avg_W.Name = "txtTeta_W_avg_W"
        Me.txtTeta_W_avg_W.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtTeta_W_avg_W.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtTeta_W_avg_W.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTeta_W_avg_W.ValoreMaxValidazione = 0R
        Me.txtTeta_W_avg_W.ValoreMinValidazione = 0R
        '
        'ExpandablePanelTabellare
        '
        resources.ApplyResources(Me.ExpandablePanelTabellare, "ExpandablePanelTabellare")
        '
        '
        '
        Me.ExpandablePanelTabellare.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelTabellare.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelTabellare.Controls.Add(Me.Panel6)
        Me.ExpandablePanelTabellare.Controls.Add(Me.PanelDistribuzioneTabellareACS)
        Me.ExpandablePanelTabellare.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTabellare.Name = "ExpandablePanelTabellare"
        '
        '
        '
        Me.ExpandablePanelTabellare.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTabellare.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTabellare.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTabellare.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelTabellare.Style.GradientAngle = 90
        Me.ExpandablePanelTabellare.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTabellare.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTabellare.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelTabellare.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelTabellare.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelTabellare.TitleStyle.GradientAngle = 90
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.btnCopia_Distribuzione)
        Me.Panel6.Name = "Panel6"
        '
        'btnCopia_Distribuzione
        '
        Me.btnCopia_Distribuzione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Distribuzione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_Distribuzione, "btnCopia_Distribuzione")
        Me.btnCopia_Distribuzione.Name = "btnCopia_Distribuzione"
        Me.btnCopia_Distribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Distribuzione.Symbol = ChrW(&HF00C)
        Me.btnCopia_Distribuzione.SymbolColor = System.Drawing.Color.Gray
        '
        'ExpandablePanelAnalitico
        '
        resources.ApplyResources(Me.ExpandablePanelAnalitico, "ExpandablePanelAnalitico")
        '
        '
        '
        Me.ExpandablePanelAnalitico.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAnalitico.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAnalitico.Controls.Add(Me.Panel7)
        Me.ExpandablePanelAnalitico.Controls.Add(Me.PanelDistribuzioneDettagliatoACS)
        Me.ExpandablePanelAnalitico.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAnalitico.Name = "ExpandablePanelAnalitico"
        '
        '
        '
        Me.ExpandablePanelAnalitico.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnalitico.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnalitico.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAnalitico.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAnalitico.Style.GradientAngle = 90
        Me.ExpandablePanelAnalitico.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnalitico.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnalitico.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAnalitico.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAnalitico.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAnalitico.TitleStyle.GradientAngle = 90
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.btnCopia_distribuzioneAnalitico)
        Me.Panel7.Name = "Panel7"
        '
        'btnCopia_distribuzioneAnalitico
        '
        Me.btnCopia_distribuzioneAnalitico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_distribuzioneAnalitico.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_distribuzioneAnalitico, "btnCopia_distribuzioneAnalitico")
        Me.btnCopia_distribuzioneAnalitico.Name = "btnCopia_distribuzioneAnalitico"
        Me.btnCopia_distribuzioneAnalitico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_distribuzioneAnalitico.Symbol = ChrW(&HF00C)
        Me.btnCopia_distribuzioneAnalitico.SymbolColor = System.Drawing.Color.Gray
        '
        'ExpandablePanelFabbisogniAusiliariElettrici_2014
        '
        resources.ApplyResources(Me.ExpandablePanelFabbisogniAusiliariElettrici_2014, "ExpandablePanelFabbisogniAusiliariElettrici_2014")
        '
        '
        '
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Controls.Add(Me.Panel8)
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Controls.Add(Me.Panel2)
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Expanded = False
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.ExpandedBounds = New System.Drawing.Rectangle(0, 52, 948, 100)
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Name = "ExpandablePanelFabbisogniAusiliariElettrici_2014"
        '
        '
        '
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.Style.GradientAngle = 90
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.TitleStyle.GradientAngle = 90
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.cmbTempoAttivazione_Ricircolo)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtWaux_d_Ricircolo)
        Me.Panel2.Name = "Panel2"
        '
        'cmbTempoAttivazione_Ricircolo
        '
        Me.cmbTempoAttivazione_Ricircolo.DisplayMember = "Text"
        Me.cmbTempoAttivazione_Ricircolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTempoAttivazione_Ricircolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTempoAttivazione_Ricircolo, "cmbTempoAttivazione_Ricircolo")
        Me.cmbTempoAttivazione_Ricircolo.ForeColor = System.Drawing.Color.Black
        Me.cmbTempoAttivazione_Ricircolo.FormattingEnabled = True
        Me.cmbTempoAttivazione_Ricircolo.Name = "cmbTempoAttivazione_Ricircolo"
        Me.cmbTempoAttivazione_Ricircolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'txtWaux_d_Ricircolo
        '
        Me.txtWaux_d_Ricircolo.AcceptsReturn = True
        Me.txtWaux_d_Ricircolo.BackColor = System.Drawing.SystemColors.Window
        Me.txtWaux_d_Ricircolo.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtWaux_d_Ricircolo, "txtWaux_d_Ricircolo")
        Me.txtWaux_d_Ricircolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWaux_d_Ricircolo.Name = "txtWaux_d_Ricircolo"
        Me.txtWaux_d_Ricircolo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtWaux_d_Ricircolo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtWaux_d_Ricircolo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWaux_d_Ricircolo.ValoreMaxValidazione = 0R
        Me.txtWaux_d_Ricircolo.ValoreMinValidazione = 0R
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Controls.Add(Me.btnCopia_Aux)
        Me.Panel8.Name = "Panel8"
        '
        'btnCopia_Aux
        '
        Me.btnCopia_Aux.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Aux.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_Aux, "btnCopia_Aux")
        Me.btnCopia_Aux.Name = "btnCopia_Aux"
        Me.btnCopia_Aux.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Aux.Symbol = ChrW(&HF00C)
        Me.btnCopia_Aux.SymbolColor = System.Drawing.Color.Gray
        '
        'ExpandablePanelAutoClave
        '
        resources.ApplyResources(Me.ExpandablePanelAutoClave, "ExpandablePanelAutoClave")
        '
        '
        '
        Me.ExpandablePanelAutoClave.CanvasColor = System.Drawing.Color.Transparent
        Me.ExpandablePanelAutoClave.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAutoClave.Controls.Add(Me.Panel10)
        Me.ExpandablePanelAutoClave.Controls.Add(Me.Panel9)
        Me.ExpandablePanelAutoClave.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAutoClave.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAutoClave.Name = "ExpandablePanelAutoClave"
        '
        '
        '
        Me.ExpandablePanelAutoClave.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAutoClave.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAutoClave.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAutoClave.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAutoClave.Style.GradientAngle = 90
        Me.ExpandablePanelAutoClave.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAutoClave.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAutoClave.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAutoClave.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAutoClave.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAutoClave.TitleStyle.GradientAngle = 90
        '
        'Panel10
        '
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.BackColor = System.Drawing.Color.White
        Me.Panel10.Controls.Add(Me.btnCopia_Autoclave)
        Me.Panel10.Name = "Panel10"
        '
        'btnCopia_Autoclave
        '
        Me.btnCopia_Autoclave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Autoclave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_Autoclave, "btnCopia_Autoclave")
        Me.btnCopia_Autoclave.Name = "btnCopia_Autoclave"
        Me.btnCopia_Autoclave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Autoclave.Symbol = ChrW(&HF00C)
        Me.btnCopia_Autoclave.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Controls.Add(Me.chkAutoclave)
        Me.Panel9.Controls.Add(Me.PanelAutoclave)
        Me.Panel9.Name = "Panel9"
        '
        'chkAutoclave
        '
        resources.ApplyResources(Me.chkAutoclave, "chkAutoclave")
        Me.chkAutoclave.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkAutoclave.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAutoclave.Name = "chkAutoclave"
        Me.chkAutoclave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelAutoclave
        '
        resources.ApplyResources(Me.PanelAutoclave, "PanelAutoclave")
        Me.PanelAutoclave.BackColor = System.Drawing.Color.Transparent
        Me.PanelAutoclave.Controls.Add(Me.txtVwpapunto)
        Me.PanelAutoclave.Controls.Add(Me.Label5)
        Me.PanelAutoclave.Controls.Add(Me.Label6)
        Me.PanelAutoclave.Controls.Add(Me.Label7)
        Me.PanelAutoclave.Controls.Add(Me.txtWvapunto)
        Me.PanelAutoclave.Controls.Add(Me.Label8)
        Me.PanelAutoclave.Name = "PanelAutoclave"
        '
        'txtVwpapunto
        '
        resources.ApplyResources(Me.txtVwpapunto, "txtVwpapunto")
        Me.txtVwpapunto.Name = "txtVwpapunto"
        Me.txtVwpapunto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtVwpapunto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtVwpapunto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVwpapunto.ValoreMaxValidazione = 0R
        Me.txtVwpapunto.ValoreMinValidazione = 0R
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
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtWvapunto
        '
        resources.ApplyResources(Me.txtWvapunto, "txtWvapunto")
        Me.txtWvapunto.Name = "txtWvapunto"
        Me.txtWvapunto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero
        Me.txtWvapunto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtWvapunto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWvapunto.ValoreMaxValidazione = 0R
        Me.txtWvapunto.ValoreMinValidazione = 0R
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'PanelNav
        '
        resources.ApplyResources(Me.PanelNav, "PanelNav")
        Me.PanelNav.Controls.Add(Me.btnNext)
        Me.PanelNav.Controls.Add(Me.btnPrevious)
        Me.PanelNav.Name = "PanelNav"
        '
        'btnNext
        '
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNext.Symbol = ChrW(&HF061)
        Me.btnNext.SymbolColor = System.Drawing.Color.Gray
        '
        'btnPrevious
        '
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPrevious.Symbol = ChrW(&HF060)
        Me.btnPrevious.SymbolColor = System.Drawing.Color.Gray
        '
        'ctrIMPIANTO_DistribuzioneACS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelAutoClave)
        Me.Controls.Add(Me.ExpandablePanelFabbisogniAusiliariElettrici_2014)
        Me.Controls.Add(Me.ExpandablePanelAnalitico)
        Me.Controls.Add(Me.ExpandablePanelTabellare)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrIMPIANTO_DistribuzioneACS"
        Me.PanelDistribuzioneTabellareACS.ResumeLayout(False)
        Me.PanelDistribuzioneTabellareACS.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.tipZR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.tipTabellare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDistribuzioneDettagliatoACS.ResumeLayout(False)
        Me.PanelDistribuzioneDettagliatoACS.PerformLayout()
        CType(Me.tipUtenza_RegolazioneClimatica, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTeta_W_avg_W, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.GridTubazioniACS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ExpandablePanelTabellare.ResumeLayout(False)
        Me.ExpandablePanelTabellare.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ExpandablePanelAnalitico.ResumeLayout(False)
        Me.ExpandablePanelAnalitico.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.ResumeLayout(False)
        Me.ExpandablePanelFabbisogniAusiliariElettrici_2014.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.ExpandablePanelAutoClave.ResumeLayout(False)
        Me.ExpandablePanelAutoClave.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.PanelAutoclave.ResumeLayout(False)
        Me.PanelAutoclave.PerformLayout()
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelDistribuzioneDettagliatoACS As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents txtTeta_W_avg_W As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents GridTubazioniACS As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelDistribuzioneTabellareACS As System.Windows.Forms.Panel
    Public WithEvents Label68 As System.Windows.Forms.Label
    Public WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtEtaDACS As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbTipologiaSistemaACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ExpandablePanelTabellare As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelAnalitico As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chkUtenza_RegolazioneClimatica As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ExpandablePanelFabbisogniAusiliariElettrici_2014 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbTempoAttivazione_Ricircolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtWaux_d_Ricircolo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents ListViewZoneClimatizzate As DevComponents.DotNetBar.Controls.ListViewEx
    Public WithEvents LabelZoneClimatizzate As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelAutoClave As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelAutoclave As System.Windows.Forms.Panel
    Friend WithEvents txtVwpapunto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtWvapunto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkAutoclave As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LinkDeseleziona As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSeleziona As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents tipTabellare As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipZR As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipUtenza_RegolazioneClimatica As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipTeta_W_avg_W As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelNav As System.Windows.Forms.Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrevious As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Distribuzione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_distribuzioneAnalitico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Aux As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Autoclave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
End Class
