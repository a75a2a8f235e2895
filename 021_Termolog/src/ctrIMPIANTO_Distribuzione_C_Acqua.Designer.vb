<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_Distribuzione_C_Acqua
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_Distribuzione_C_Acqua))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.PanelDistribuzioneTabellareRISC = New System.Windows.Forms.Panel
        Me.cmbNPiani = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbTipoDistribuzione = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtEtaD = New RensaTra.Controlli.LogicalTextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.GridTubazioni = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ExpandablePanelTabellare = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCopia_Distribuzione = New DevComponents.DotNetBar.ButtonX
        Me.ExpandablePanelAnalitico = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnCopia_distribuzioneAnalitico = New DevComponents.DotNetBar.ButtonX
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ExpandablePanelFabbisogniAusiliariElettrici = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnCopia_Aux = New DevComponents.DotNetBar.ButtonX
        Me.CtrIMPIANTO_Distribuzione_FabbEl1 = New ctrIMPIANTO_Distribuzione_FabbEl
        Me.PanelNav = New System.Windows.Forms.Panel
        Me.btnNext = New DevComponents.DotNetBar.ButtonX
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX
        Me.PanelDistribuzioneTabellareRISC.SuspendLayout()
        CType(Me.GridTubazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ExpandablePanelTabellare.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ExpandablePanelAnalitico.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ExpandablePanelFabbisogniAusiliariElettrici.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDistribuzioneTabellareRISC
        '
        resources.ApplyResources(Me.PanelDistribuzioneTabellareRISC, "PanelDistribuzioneTabellareRISC")
        Me.PanelDistribuzioneTabellareRISC.BackColor = System.Drawing.Color.White
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.cmbNPiani)
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.cmbTipoDistribuzione)
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.Label51)
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.Label52)
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.txtEtaD)
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.Label49)
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.Label47)
        Me.PanelDistribuzioneTabellareRISC.Name = "PanelDistribuzioneTabellareRISC"
        '
        'cmbNPiani
        '
        Me.cmbNPiani.DisplayMember = "Text"
        Me.cmbNPiani.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNPiani.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNPiani.ForeColor = System.Drawing.Color.Black
        Me.cmbNPiani.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNPiani, "cmbNPiani")
        Me.cmbNPiani.Name = "cmbNPiani"
        Me.cmbNPiani.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTipoDistribuzione
        '
        Me.cmbTipoDistribuzione.DisplayMember = "Text"
        Me.cmbTipoDistribuzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDistribuzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDistribuzione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDistribuzione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoDistribuzione, "cmbTipoDistribuzione")
        Me.cmbTipoDistribuzione.Name = "cmbTipoDistribuzione"
        Me.cmbTipoDistribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Name = "Label51"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Name = "Label52"
        '
        'txtEtaD
        '
        Me.txtEtaD.AcceptsReturn = True
        Me.txtEtaD.BackColor = System.Drawing.SystemColors.Window
        Me.txtEtaD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEtaD.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEtaD, "txtEtaD")
        Me.txtEtaD.Name = "txtEtaD"
        Me.txtEtaD.StileNumerico = RensaTra.Controlli.StileTestoNumerico.senzaSeparatore
        Me.txtEtaD.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtEtaD.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEtaD.ValoreMaxValidazione = 0
        Me.txtEtaD.ValoreMinValidazione = 0
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'GridTubazioni
        '
        Me.GridTubazioni.AllowDrop = True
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
        Me.GridTubazioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridTubazioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTubazioni.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.None
        resources.ApplyResources(Me.GridTubazioni, "GridTubazioni")
        Me.GridTubazioni.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.GridTubazioni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTubazioni.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridTubazioni.Name = "GridTubazioni"
        Me.GridTubazioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridTubazioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridTubazioni.SmartSizeBox = False
        Me.GridTubazioni.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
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
        'ExpandablePanelTabellare
        '
        resources.ApplyResources(Me.ExpandablePanelTabellare, "ExpandablePanelTabellare")
        Me.ExpandablePanelTabellare.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelTabellare.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelTabellare.Controls.Add(Me.Panel1)
        Me.ExpandablePanelTabellare.Controls.Add(Me.PanelDistribuzioneTabellareRISC)
        Me.ExpandablePanelTabellare.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTabellare.Name = "ExpandablePanelTabellare"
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
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btnCopia_Distribuzione)
        Me.Panel1.Name = "Panel1"
        '
        'btnCopia_Distribuzione
        '
        Me.btnCopia_Distribuzione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Distribuzione.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_Distribuzione, "btnCopia_Distribuzione")
        Me.btnCopia_Distribuzione.Name = "btnCopia_Distribuzione"
        Me.btnCopia_Distribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Distribuzione.Symbol = ChrW(&HF00C)
        Me.btnCopia_Distribuzione.SymbolColor = System.Drawing.Color.Gray
        '
        'ExpandablePanelAnalitico
        '
        resources.ApplyResources(Me.ExpandablePanelAnalitico, "ExpandablePanelAnalitico")
        Me.ExpandablePanelAnalitico.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAnalitico.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAnalitico.Controls.Add(Me.Panel3)
        Me.ExpandablePanelAnalitico.Controls.Add(Me.Panel5)
        Me.ExpandablePanelAnalitico.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAnalitico.Name = "ExpandablePanelAnalitico"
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
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.btnCopia_distribuzioneAnalitico)
        Me.Panel3.Name = "Panel3"
        '
        'btnCopia_distribuzioneAnalitico
        '
        Me.btnCopia_distribuzioneAnalitico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_distribuzioneAnalitico.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_distribuzioneAnalitico, "btnCopia_distribuzioneAnalitico")
        Me.btnCopia_distribuzioneAnalitico.Name = "btnCopia_distribuzioneAnalitico"
        Me.btnCopia_distribuzioneAnalitico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_distribuzioneAnalitico.Symbol = ChrW(&HF00C)
        Me.btnCopia_distribuzioneAnalitico.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.GridTubazioni)
        Me.Panel5.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ExpandablePanelFabbisogniAusiliariElettrici
        '
        resources.ApplyResources(Me.ExpandablePanelFabbisogniAusiliariElettrici, "ExpandablePanelFabbisogniAusiliariElettrici")
        Me.ExpandablePanelFabbisogniAusiliariElettrici.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelFabbisogniAusiliariElettrici.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Controls.Add(Me.Panel4)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Controls.Add(Me.CtrIMPIANTO_Distribuzione_FabbEl1)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Name = "ExpandablePanelFabbisogniAusiliariElettrici"
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.GradientAngle = 90
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.GradientAngle = 90
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.btnCopia_Aux)
        Me.Panel4.Name = "Panel4"
        '
        'btnCopia_Aux
        '
        Me.btnCopia_Aux.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Aux.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_Aux, "btnCopia_Aux")
        Me.btnCopia_Aux.Name = "btnCopia_Aux"
        Me.btnCopia_Aux.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Aux.Symbol = ChrW(&HF00C)
        Me.btnCopia_Aux.SymbolColor = System.Drawing.Color.Gray
        '
        'CtrIMPIANTO_Distribuzione_FabbEl1
        '
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Acqua = False
        resources.ApplyResources(Me.CtrIMPIANTO_Distribuzione_FabbEl1, "CtrIMPIANTO_Distribuzione_FabbEl1")
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.BackColor = System.Drawing.Color.White
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Eta = 0
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento = -1
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.FunzionamentoVisibile = True
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Name = "CtrIMPIANTO_Distribuzione_FabbEl1"
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Portata = 0
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Potenza = 0
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione = 0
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
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNext.Symbol = ChrW(&HF061)
        Me.btnNext.SymbolColor = System.Drawing.Color.Gray
        '
        'btnPrevious
        '
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPrevious.Symbol = ChrW(&HF060)
        Me.btnPrevious.SymbolColor = System.Drawing.Color.Gray
        '
        'ctrIMPIANTO_Distribuzione_C_Acqua
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelFabbisogniAusiliariElettrici)
        Me.Controls.Add(Me.ExpandablePanelAnalitico)
        Me.Controls.Add(Me.ExpandablePanelTabellare)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrIMPIANTO_Distribuzione_C_Acqua"
        Me.PanelDistribuzioneTabellareRISC.ResumeLayout(False)
        Me.PanelDistribuzioneTabellareRISC.PerformLayout()
        CType(Me.GridTubazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ExpandablePanelTabellare.ResumeLayout(False)
        Me.ExpandablePanelTabellare.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ExpandablePanelAnalitico.ResumeLayout(False)
        Me.ExpandablePanelAnalitico.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ExpandablePanelFabbisogniAusiliariElettrici.ResumeLayout(False)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridTubazioni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelDistribuzioneTabellareRISC As System.Windows.Forms.Panel
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents Label52 As System.Windows.Forms.Label
    Public WithEvents txtEtaD As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbTipoDistribuzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbNPiani As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ExpandablePanelTabellare As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelAnalitico As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelFabbisogniAusiliariElettrici As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CtrIMPIANTO_Distribuzione_FabbEl1 As ctrIMPIANTO_Distribuzione_FabbEl
    Friend WithEvents PanelNav As System.Windows.Forms.Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrevious As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Distribuzione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_distribuzioneAnalitico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Aux As DevComponents.DotNetBar.ButtonX
End Class
