<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_Distribuzione_H_Acqua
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_Distribuzione_H_Acqua))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.PanelFabbisogniElettrici = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.chkPompaInAmbienteRiscaldato_RISC = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CtrIMPIANTO_Distribuzione_FabbEl1 = New Termolog.ctrIMPIANTO_Distribuzione_FabbEl()
        Me.PanelDistribuzioneTabellareRISC = New System.Windows.Forms.Panel()
        Me.Panel2012 = New System.Windows.Forms.Panel()
        Me.cmbFattoreCorrezioneEtaD = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.txtEtaDCorretto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cmbAltezzaEdificio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIsolamentoDistribuzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoDistribuzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbImpianto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtEtaD = New RensaTra.Controlli.LogicalTextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.GridTubazioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PanelPrimario_2014 = New System.Windows.Forms.Panel()
        Me.tipRegolazioneDiAmbiente = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSistemaGenerazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbRegolazioneRetePrimaria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtT_f_des_sc = New RensaTra.Controlli.LogicalTextBox()
        Me.chkUtenza_RegolazioneDiAmbiente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelSecondario_2014 = New System.Windows.Forms.Panel()
        Me.chkPresenteValvola = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ExpandablePanelTabellare = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCopia_Distribuzione = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanelAnalitico = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnCopia_distribuzioneAnalitico = New DevComponents.DotNetBar.ButtonX()
        Me.PanelGridTubazioni = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ExpandablePanelFabbisogniAusiliariElettrici = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnCopia_Aux = New DevComponents.DotNetBar.ButtonX()
        Me.PanelNav = New System.Windows.Forms.Panel()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX()
        Me.cmbSistemaGenerazioneTabellare = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelFabbisogniElettrici.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.PanelDistribuzioneTabellareRISC.SuspendLayout()
        Me.Panel2012.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.GridTubazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelPrimario_2014.SuspendLayout()
        CType(Me.tipRegolazioneDiAmbiente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSecondario_2014.SuspendLayout()
        Me.ExpandablePanelTabellare.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ExpandablePanelAnalitico.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelGridTubazioni.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ExpandablePanelFabbisogniAusiliariElettrici.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFabbisogniElettrici
        '
        resources.ApplyResources(Me.PanelFabbisogniElettrici, "PanelFabbisogniElettrici")
        Me.PanelFabbisogniElettrici.BackColor = System.Drawing.Color.White
        Me.PanelFabbisogniElettrici.Controls.Add(Me.Panel8)
        Me.PanelFabbisogniElettrici.Name = "PanelFabbisogniElettrici"
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Controls.Add(Me.chkPompaInAmbienteRiscaldato_RISC)
        Me.Panel8.Controls.Add(Me.CtrIMPIANTO_Distribuzione_FabbEl1)
        Me.Panel8.Name = "Panel8"
        '
        'chkPompaInAmbienteRiscaldato_RISC
        '
        resources.ApplyResources(Me.chkPompaInAmbienteRiscaldato_RISC, "chkPompaInAmbienteRiscaldato_RISC")
        '
        '
        '
        Me.chkPompaInAmbienteRiscaldato_RISC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPompaInAmbienteRiscaldato_RISC.Name = "chkPompaInAmbienteRiscaldato_RISC"
        Me.chkPompaInAmbienteRiscaldato_RISC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'CtrIMPIANTO_Distribuzione_FabbEl1
        '
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Acqua = False
        resources.ApplyResources(Me.CtrIMPIANTO_Distribuzione_FabbEl1, "CtrIMPIANTO_Distribuzione_FabbEl1")
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.BackColor = System.Drawing.Color.White
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Eta = 0.0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento = -1
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.FunzionamentoVisibile = True
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Name = "CtrIMPIANTO_Distribuzione_FabbEl1"
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Portata = 0.0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Potenza = 0.0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione = 0.0R
        '
        'PanelDistribuzioneTabellareRISC
        '
        resources.ApplyResources(Me.PanelDistribuzioneTabellareRISC, "PanelDistribuzioneTabellareRISC")
        Me.PanelDistribuzioneTabellareRISC.BackColor = System.Drawing.Color.White
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.Panel2012)
        Me.PanelDistribuzioneTabellareRISC.Controls.Add(Me.Panel7)
        Me.PanelDistribuzioneTabellareRISC.Name = "PanelDistribuzioneTabellareRISC"
        '
        'Panel2012
        '
        resources.ApplyResources(Me.Panel2012, "Panel2012")
        Me.Panel2012.Controls.Add(Me.cmbFattoreCorrezioneEtaD)
        Me.Panel2012.Controls.Add(Me.Label87)
        Me.Panel2012.Controls.Add(Me.Label88)
        Me.Panel2012.Controls.Add(Me.txtEtaDCorretto)
        Me.Panel2012.Controls.Add(Me.Label85)
        Me.Panel2012.Name = "Panel2012"
        '
        'cmbFattoreCorrezioneEtaD
        '
        Me.cmbFattoreCorrezioneEtaD.DisplayMember = "Text"
        Me.cmbFattoreCorrezioneEtaD.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFattoreCorrezioneEtaD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFattoreCorrezioneEtaD.ForeColor = System.Drawing.Color.Black
        Me.cmbFattoreCorrezioneEtaD.FormattingEnabled = True
        resources.ApplyResources(Me.cmbFattoreCorrezioneEtaD, "cmbFattoreCorrezioneEtaD")
        Me.cmbFattoreCorrezioneEtaD.Name = "cmbFattoreCorrezioneEtaD"
        Me.cmbFattoreCorrezioneEtaD.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Name = "Label87"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Name = "Label88"
        '
        'txtEtaDCorretto
        '
        Me.txtEtaDCorretto.AcceptsReturn = True
        Me.txtEtaDCorretto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEtaDCorretto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEtaDCorretto.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEtaDCorretto, "txtEtaDCorretto")
        Me.txtEtaDCorretto.Name = "txtEtaDCorretto"
        Me.txtEtaDCorretto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtEtaDCorretto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.TroncaDecimali
        Me.txtEtaDCorretto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtEtaDCorretto.ValoreMaxValidazione = 0.0R
        Me.txtEtaDCorretto.ValoreMinValidazione = 0.0R
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.cmbSistemaGenerazioneTabellare)
        Me.Panel7.Controls.Add(Me.cmbAltezzaEdificio)
        Me.Panel7.Controls.Add(Me.cmbIsolamentoDistribuzione)
        Me.Panel7.Controls.Add(Me.cmbTipoDistribuzione)
        Me.Panel7.Controls.Add(Me.cmbImpianto)
        Me.Panel7.Controls.Add(Me.Label51)
        Me.Panel7.Controls.Add(Me.Label52)
        Me.Panel7.Controls.Add(Me.txtEtaD)
        Me.Panel7.Controls.Add(Me.Label50)
        Me.Panel7.Controls.Add(Me.Label49)
        Me.Panel7.Controls.Add(Me.Label48)
        Me.Panel7.Controls.Add(Me.Label47)
        Me.Panel7.Name = "Panel7"
        '
        'cmbAltezzaEdificio
        '
        Me.cmbAltezzaEdificio.DisplayMember = "Text"
        Me.cmbAltezzaEdificio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAltezzaEdificio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAltezzaEdificio.ForeColor = System.Drawing.Color.Black
        Me.cmbAltezzaEdificio.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAltezzaEdificio, "cmbAltezzaEdificio")
        Me.cmbAltezzaEdificio.Name = "cmbAltezzaEdificio"
        Me.cmbAltezzaEdificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbIsolamentoDistribuzione
        '
        Me.cmbIsolamentoDistribuzione.DisplayMember = "Text"
        Me.cmbIsolamentoDistribuzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolamentoDistribuzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsolamentoDistribuzione.DropDownWidth = 750
        Me.cmbIsolamentoDistribuzione.ForeColor = System.Drawing.Color.Black
        Me.cmbIsolamentoDistribuzione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbIsolamentoDistribuzione, "cmbIsolamentoDistribuzione")
        Me.cmbIsolamentoDistribuzione.Name = "cmbIsolamentoDistribuzione"
        Me.cmbIsolamentoDistribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbTipoDistribuzione
        '
        Me.cmbTipoDistribuzione.DisplayMember = "Text"
        Me.cmbTipoDistribuzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoDistribuzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDistribuzione.DropDownWidth = 650
        Me.cmbTipoDistribuzione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDistribuzione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoDistribuzione, "cmbTipoDistribuzione")
        Me.cmbTipoDistribuzione.Name = "cmbTipoDistribuzione"
        Me.cmbTipoDistribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbImpianto
        '
        Me.cmbImpianto.DisplayMember = "Text"
        Me.cmbImpianto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbImpianto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImpianto.ForeColor = System.Drawing.Color.Black
        Me.cmbImpianto.FormattingEnabled = True
        resources.ApplyResources(Me.cmbImpianto, "cmbImpianto")
        Me.cmbImpianto.Name = "cmbImpianto"
        Me.cmbImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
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
        Me.txtEtaD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEtaD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEtaD.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEtaD, "txtEtaD")
        Me.txtEtaD.Name = "txtEtaD"
        Me.txtEtaD.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtEtaD.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.TroncaDecimali
        Me.txtEtaD.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtEtaD.ValoreMaxValidazione = 0.0R
        Me.txtEtaD.ValoreMinValidazione = 0.0R
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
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
        GridBaseStyle1.StyleInfo.Font.Facename = "segoe ui"
        GridBaseStyle1.StyleInfo.Font.Size = 9.0!
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Font.Size = 9.0!
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Size = 9.0!
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Size = 9.0!
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridTubazioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridTubazioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTubazioni.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatTrack
        Me.GridTubazioni.DefaultRowHeight = 20
        resources.ApplyResources(Me.GridTubazioni, "GridTubazioni")
        Me.GridTubazioni.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.GridTubazioni.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 9.0!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 9.0!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 9.0!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridTubazioni.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2, GridCellInfo3})
        Me.GridTubazioni.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridTubazioni.Name = "GridTubazioni"
        Me.GridTubazioni.Properties.BackgroundColor = System.Drawing.Color.White
        Me.GridTubazioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridTubazioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridTubazioni.SmartSizeBox = False
        Me.GridTubazioni.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton, "NewToolStripButton")
        Me.NewToolStripButton.Image = My.Resources.Resources.aggiungi_16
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
        'PanelPrimario_2014
        '
        resources.ApplyResources(Me.PanelPrimario_2014, "PanelPrimario_2014")
        Me.PanelPrimario_2014.BackColor = System.Drawing.Color.White
        Me.PanelPrimario_2014.Controls.Add(Me.tipRegolazioneDiAmbiente)
        Me.PanelPrimario_2014.Controls.Add(Me.Label3)
        Me.PanelPrimario_2014.Controls.Add(Me.cmbSistemaGenerazione)
        Me.PanelPrimario_2014.Controls.Add(Me.Label8)
        Me.PanelPrimario_2014.Controls.Add(Me.cmbRegolazioneRetePrimaria)
        Me.PanelPrimario_2014.Controls.Add(Me.Label13)
        Me.PanelPrimario_2014.Controls.Add(Me.txtT_f_des_sc)
        Me.PanelPrimario_2014.Controls.Add(Me.chkUtenza_RegolazioneDiAmbiente)
        Me.PanelPrimario_2014.Controls.Add(Me.Label2)
        Me.PanelPrimario_2014.Controls.Add(Me.Label1)
        Me.PanelPrimario_2014.Name = "PanelPrimario_2014"
        '
        'tipRegolazioneDiAmbiente
        '
        Me.tipRegolazioneDiAmbiente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipRegolazioneDiAmbiente.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipRegolazioneDiAmbiente, "tipRegolazioneDiAmbiente")
        Me.tipRegolazioneDiAmbiente.Name = "tipRegolazioneDiAmbiente"
        Me.tipRegolazioneDiAmbiente.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbSistemaGenerazione
        '
        Me.cmbSistemaGenerazione.DisplayMember = "Text"
        Me.cmbSistemaGenerazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSistemaGenerazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSistemaGenerazione.ForeColor = System.Drawing.Color.Black
        Me.cmbSistemaGenerazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSistemaGenerazione, "cmbSistemaGenerazione")
        Me.cmbSistemaGenerazione.Name = "cmbSistemaGenerazione"
        Me.cmbSistemaGenerazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'cmbRegolazioneRetePrimaria
        '
        Me.cmbRegolazioneRetePrimaria.DisplayMember = "Text"
        Me.cmbRegolazioneRetePrimaria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRegolazioneRetePrimaria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegolazioneRetePrimaria.ForeColor = System.Drawing.Color.Black
        Me.cmbRegolazioneRetePrimaria.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRegolazioneRetePrimaria, "cmbRegolazioneRetePrimaria")
        Me.cmbRegolazioneRetePrimaria.Name = "cmbRegolazioneRetePrimaria"
        Me.cmbRegolazioneRetePrimaria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label13.Name = "Label13"
        '
        'txtT_f_des_sc
        '
        Me.txtT_f_des_sc.AcceptsReturn = True
        Me.txtT_f_des_sc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtT_f_des_sc.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtT_f_des_sc, "txtT_f_des_sc")
        Me.txtT_f_des_sc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtT_f_des_sc.Name = "txtT_f_des_sc"
        Me.txtT_f_des_sc.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtT_f_des_sc.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.TroncaDecimali
        Me.txtT_f_des_sc.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Qualsiasi
        Me.txtT_f_des_sc.ValoreMaxValidazione = 0.0R
        Me.txtT_f_des_sc.ValoreMinValidazione = 0.0R
        '
        'chkUtenza_RegolazioneDiAmbiente
        '
        resources.ApplyResources(Me.chkUtenza_RegolazioneDiAmbiente, "chkUtenza_RegolazioneDiAmbiente")
        '
        '
        '
        Me.chkUtenza_RegolazioneDiAmbiente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUtenza_RegolazioneDiAmbiente.Name = "chkUtenza_RegolazioneDiAmbiente"
        Me.chkUtenza_RegolazioneDiAmbiente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PanelSecondario_2014
        '
        resources.ApplyResources(Me.PanelSecondario_2014, "PanelSecondario_2014")
        Me.PanelSecondario_2014.BackColor = System.Drawing.Color.White
        Me.PanelSecondario_2014.Controls.Add(Me.chkPresenteValvola)
        Me.PanelSecondario_2014.Name = "PanelSecondario_2014"
        '
        'chkPresenteValvola
        '
        resources.ApplyResources(Me.chkPresenteValvola, "chkPresenteValvola")
        '
        '
        '
        Me.chkPresenteValvola.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPresenteValvola.Name = "chkPresenteValvola"
        Me.chkPresenteValvola.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ExpandablePanelTabellare
        '
        resources.ApplyResources(Me.ExpandablePanelTabellare, "ExpandablePanelTabellare")
        '
        '
        '
        Me.ExpandablePanelTabellare.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelTabellare.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelTabellare.Controls.Add(Me.Panel1)
        Me.ExpandablePanelTabellare.Controls.Add(Me.PanelDistribuzioneTabellareRISC)
        '
        '
        '
        Me.ExpandablePanelTabellare.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelTabellare.Name = "ExpandablePanelTabellare"
        Me.ExpandablePanelTabellare.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTabellare.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTabellare.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelTabellare.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelTabellare.Style.GradientAngle = 90
        Me.ExpandablePanelTabellare.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelTabellare.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelTabellare.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelTabellare.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelTabellare.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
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
        Me.btnCopia_Distribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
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
        Me.ExpandablePanelAnalitico.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelAnalitico.Controls.Add(Me.Panel2)
        Me.ExpandablePanelAnalitico.Controls.Add(Me.PanelGridTubazioni)
        Me.ExpandablePanelAnalitico.Controls.Add(Me.PanelPrimario_2014)
        Me.ExpandablePanelAnalitico.Controls.Add(Me.PanelSecondario_2014)
        '
        '
        '
        Me.ExpandablePanelAnalitico.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAnalitico.Name = "ExpandablePanelAnalitico"
        Me.ExpandablePanelAnalitico.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnalitico.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnalitico.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAnalitico.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAnalitico.Style.GradientAngle = 90
        Me.ExpandablePanelAnalitico.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAnalitico.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAnalitico.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAnalitico.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelAnalitico.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.ExpandablePanelAnalitico.TitleStyle.GradientAngle = 90
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.btnCopia_distribuzioneAnalitico)
        Me.Panel2.Name = "Panel2"
        '
        'btnCopia_distribuzioneAnalitico
        '
        Me.btnCopia_distribuzioneAnalitico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_distribuzioneAnalitico.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_distribuzioneAnalitico, "btnCopia_distribuzioneAnalitico")
        Me.btnCopia_distribuzioneAnalitico.Name = "btnCopia_distribuzioneAnalitico"
        Me.btnCopia_distribuzioneAnalitico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnCopia_distribuzioneAnalitico.Symbol = ChrW(&HF00C)
        Me.btnCopia_distribuzioneAnalitico.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelGridTubazioni
        '
        Me.PanelGridTubazioni.BackColor = System.Drawing.Color.White
        Me.PanelGridTubazioni.Controls.Add(Me.GridTubazioni)
        Me.PanelGridTubazioni.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.PanelGridTubazioni, "PanelGridTubazioni")
        Me.PanelGridTubazioni.Name = "PanelGridTubazioni"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'ExpandablePanelFabbisogniAusiliariElettrici
        '
        resources.ApplyResources(Me.ExpandablePanelFabbisogniAusiliariElettrici, "ExpandablePanelFabbisogniAusiliariElettrici")
        '
        '
        '
        Me.ExpandablePanelFabbisogniAusiliariElettrici.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelFabbisogniAusiliariElettrici.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Controls.Add(Me.Panel3)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Controls.Add(Me.PanelFabbisogniElettrici)
        '
        '
        '
        Me.ExpandablePanelFabbisogniAusiliariElettrici.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Name = "ExpandablePanelFabbisogniAusiliariElettrici"
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.GradientAngle = 90
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.GradientAngle = 90
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.btnCopia_Aux)
        Me.Panel3.Name = "Panel3"
        '
        'btnCopia_Aux
        '
        Me.btnCopia_Aux.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Aux.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_Aux, "btnCopia_Aux")
        Me.btnCopia_Aux.Name = "btnCopia_Aux"
        Me.btnCopia_Aux.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnCopia_Aux.Symbol = ChrW(&HF00C)
        Me.btnCopia_Aux.SymbolColor = System.Drawing.Color.Gray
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
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnNext.Symbol = ChrW(&HF061)
        Me.btnNext.SymbolColor = System.Drawing.Color.Gray
        '
        'btnPrevious
        '
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPrevious.Symbol = ChrW(&HF060)
        Me.btnPrevious.SymbolColor = System.Drawing.Color.Gray
        '
        'cmbSistemaGenerazioneTabellare
        '
        Me.cmbSistemaGenerazioneTabellare.DisplayMember = "Text"
        Me.cmbSistemaGenerazioneTabellare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSistemaGenerazioneTabellare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSistemaGenerazioneTabellare.ForeColor = System.Drawing.Color.Black
        Me.cmbSistemaGenerazioneTabellare.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSistemaGenerazioneTabellare, "cmbSistemaGenerazioneTabellare")
        Me.cmbSistemaGenerazioneTabellare.Name = "cmbSistemaGenerazioneTabellare"
        Me.cmbSistemaGenerazioneTabellare.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ctrIMPIANTO_Distribuzione_H_Acqua
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelFabbisogniAusiliariElettrici)
        Me.Controls.Add(Me.ExpandablePanelAnalitico)
        Me.Controls.Add(Me.ExpandablePanelTabellare)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrIMPIANTO_Distribuzione_H_Acqua"
        Me.PanelFabbisogniElettrici.ResumeLayout(False)
        Me.PanelFabbisogniElettrici.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.PanelDistribuzioneTabellareRISC.ResumeLayout(False)
        Me.PanelDistribuzioneTabellareRISC.PerformLayout()
        Me.Panel2012.ResumeLayout(False)
        Me.Panel2012.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.GridTubazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelPrimario_2014.ResumeLayout(False)
        Me.PanelPrimario_2014.PerformLayout()
        CType(Me.tipRegolazioneDiAmbiente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSecondario_2014.ResumeLayout(False)
        Me.PanelSecondario_2014.PerformLayout()
        Me.ExpandablePanelTabellare.ResumeLayout(False)
        Me.ExpandablePanelTabellare.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ExpandablePanelAnalitico.ResumeLayout(False)
        Me.ExpandablePanelAnalitico.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.PanelGridTubazioni.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.ResumeLayout(False)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridTubazioni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelDistribuzioneTabellareRISC As System.Windows.Forms.Panel
    Public WithEvents Label87 As System.Windows.Forms.Label
    Public WithEvents Label88 As System.Windows.Forms.Label
    Public WithEvents txtEtaDCorretto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents Label52 As System.Windows.Forms.Label
    Public WithEvents txtEtaD As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label


    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents cmbImpianto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoDistribuzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbFattoreCorrezioneEtaD As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAltezzaEdificio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIsolamentoDistribuzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelFabbisogniElettrici As System.Windows.Forms.Panel
    Friend WithEvents chkPompaInAmbienteRiscaldato_RISC As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel2012 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelTabellare As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelAnalitico As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelFabbisogniAusiliariElettrici As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelPrimario_2014 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelSecondario_2014 As System.Windows.Forms.Panel
    Friend WithEvents chkPresenteValvola As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents txtT_f_des_sc As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkUtenza_RegolazioneDiAmbiente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelGridTubazioni As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents cmbRegolazioneRetePrimaria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSistemaGenerazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents tipRegolazioneDiAmbiente As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents CtrIMPIANTO_Distribuzione_FabbEl1 As Termolog.ctrIMPIANTO_Distribuzione_FabbEl
    Friend WithEvents PanelNav As System.Windows.Forms.Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrevious As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Distribuzione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_distribuzioneAnalitico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Aux As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbSistemaGenerazioneTabellare As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
