Partial Class ctrZONA_Emissione_RAFF
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_Emissione_RAFF))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEtaE = New RensaTra.Controlli.LogicalTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkEmissione_Tutte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTerminaleErogazione_EMI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbCategorieTerminali_EMI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbPortataAria_EMI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtPotenzaElettrica_EMI = New RensaTra.Controlli.LogicalTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbVentilatore_EMI = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_C = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnCopia_SistemaEmissione = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tipApplicaTutte = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_Ausiliari = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnCopia_aUX = New DevComponents.DotNetBar.ButtonX()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ExpandablePanel_TerminaliEmissione = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnCopia_Terminali = New DevComponents.DotNetBar.ButtonX()
        Me.Panel_DatiCaratteristici = New System.Windows.Forms.Panel()
        Me.Panel_TerminaliEmissione_Idronico = New System.Windows.Forms.Panel()
        Me.cmbSerieParallelo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GridTerminali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo_Terminale = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica_Terminale = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica_Terminale = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina_Terminale = New System.Windows.Forms.ToolStripButton()
        Me.btnCopiaTerminaliDa = New System.Windows.Forms.ToolStripButton()
        Me.lblTerminali = New RensaTra.Controlli.LogicalHighlighted()
        Me.PanelFiEDes = New System.Windows.Forms.Panel()
        Me.txtFi_des_Zona = New RensaTra.Controlli.LogicalHighlighted()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.ChkRicavaDaTerminaliEmissione_Idronico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.PanelTemperature_Idronico = New System.Windows.Forms.Panel()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.txtTeta_f_des = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTeta_r_des = New RensaTra.Controlli.LogicalTextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_PortateAria = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelPortateAria = New System.Windows.Forms.Panel()
        Me.LinkDeseleziona = New System.Windows.Forms.LinkLabel()
        Me.LinkSeleziona = New System.Windows.Forms.LinkLabel()
        Me.tipPortateVentilazione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ListViewPortate = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PanelNav = New System.Windows.Forms.Panel()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanel_C.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_Ausiliari.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ExpandablePanel_TerminaliEmissione.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel_DatiCaratteristici.SuspendLayout()
        Me.Panel_TerminaliEmissione_Idronico.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GridTerminali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelFiEDes.SuspendLayout()
        Me.PanelTemperature_Idronico.SuspendLayout()
        Me.ExpandablePanel_PortateAria.SuspendLayout()
        Me.PanelPortateAria.SuspendLayout()
        CType(Me.tipPortateVentilazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'txtEtaE
        '
        Me.txtEtaE.AcceptsReturn = True
        Me.txtEtaE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEtaE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEtaE.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEtaE, "txtEtaE")
        Me.txtEtaE.Name = "txtEtaE"
        Me.txtEtaE.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtEtaE.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtEtaE.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEtaE.ValoreMaxValidazione = 0R
        Me.txtEtaE.ValoreMinValidazione = 0R
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'chkEmissione_Tutte
        '
        resources.ApplyResources(Me.chkEmissione_Tutte, "chkEmissione_Tutte")
        Me.chkEmissione_Tutte.BackColor = System.Drawing.Color.Transparent
        Me.chkEmissione_Tutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEmissione_Tutte.Name = "chkEmissione_Tutte"
        Me.chkEmissione_Tutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTerminaleErogazione_EMI
        '
        Me.cmbTerminaleErogazione_EMI.DisplayMember = "Text"
        Me.cmbTerminaleErogazione_EMI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTerminaleErogazione_EMI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerminaleErogazione_EMI.ForeColor = System.Drawing.Color.Black
        Me.cmbTerminaleErogazione_EMI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTerminaleErogazione_EMI, "cmbTerminaleErogazione_EMI")
        Me.cmbTerminaleErogazione_EMI.Name = "cmbTerminaleErogazione_EMI"
        Me.cmbTerminaleErogazione_EMI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'cmbCategorieTerminali_EMI
        '
        Me.cmbCategorieTerminali_EMI.DisplayMember = "Text"
        Me.cmbCategorieTerminali_EMI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCategorieTerminali_EMI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategorieTerminali_EMI.DropDownWidth = 650
        Me.cmbCategorieTerminali_EMI.ForeColor = System.Drawing.Color.Black
        Me.cmbCategorieTerminali_EMI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCategorieTerminali_EMI, "cmbCategorieTerminali_EMI")
        Me.cmbCategorieTerminali_EMI.Name = "cmbCategorieTerminali_EMI"
        Me.cmbCategorieTerminali_EMI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'cmbPortataAria_EMI
        '
        Me.cmbPortataAria_EMI.DisplayMember = "Text"
        Me.cmbPortataAria_EMI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPortataAria_EMI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPortataAria_EMI.ForeColor = System.Drawing.Color.Black
        Me.cmbPortataAria_EMI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPortataAria_EMI, "cmbPortataAria_EMI")
        Me.cmbPortataAria_EMI.Name = "cmbPortataAria_EMI"
        Me.cmbPortataAria_EMI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtPotenzaElettrica_EMI
        '
        Me.txtPotenzaElettrica_EMI.AcceptsReturn = True
        Me.txtPotenzaElettrica_EMI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPotenzaElettrica_EMI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPotenzaElettrica_EMI.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtPotenzaElettrica_EMI, "txtPotenzaElettrica_EMI")
        Me.txtPotenzaElettrica_EMI.Name = "txtPotenzaElettrica_EMI"
        Me.txtPotenzaElettrica_EMI.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPotenzaElettrica_EMI.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPotenzaElettrica_EMI.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPotenzaElettrica_EMI.ValoreMaxValidazione = 0R
        Me.txtPotenzaElettrica_EMI.ValoreMinValidazione = 0R
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'cmbVentilatore_EMI
        '
        Me.cmbVentilatore_EMI.DisplayMember = "Text"
        Me.cmbVentilatore_EMI.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVentilatore_EMI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVentilatore_EMI.ForeColor = System.Drawing.Color.Black
        Me.cmbVentilatore_EMI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbVentilatore_EMI, "cmbVentilatore_EMI")
        Me.cmbVentilatore_EMI.Name = "cmbVentilatore_EMI"
        Me.cmbVentilatore_EMI.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'ExpandablePanel_C
        '
        resources.ApplyResources(Me.ExpandablePanel_C, "ExpandablePanel_C")
        Me.ExpandablePanel_C.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_C.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_C.Controls.Add(Me.Panel4)
        Me.ExpandablePanel_C.Controls.Add(Me.Panel1)
        Me.ExpandablePanel_C.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_C.Name = "ExpandablePanel_C"
        Me.ExpandablePanel_C.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_C.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_C.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_C.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_C.Style.GradientAngle = 90
        Me.ExpandablePanel_C.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_C.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_C.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_C.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_C.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_C.TitleStyle.GradientAngle = 90
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.btnCopia_SistemaEmissione)
        Me.Panel4.Name = "Panel4"
        '
        'btnCopia_SistemaEmissione
        '
        Me.btnCopia_SistemaEmissione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_SistemaEmissione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_SistemaEmissione, "btnCopia_SistemaEmissione")
        Me.btnCopia_SistemaEmissione.Name = "btnCopia_SistemaEmissione"
        Me.btnCopia_SistemaEmissione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_SistemaEmissione.Symbol = ChrW(&HF00C)
        Me.btnCopia_SistemaEmissione.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.tipApplicaTutte)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.chkEmissione_Tutte)
        Me.Panel1.Controls.Add(Me.txtEtaE)
        Me.Panel1.Controls.Add(Me.cmbTerminaleErogazione_EMI)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'tipApplicaTutte
        '
        Me.tipApplicaTutte.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipApplicaTutte, "tipApplicaTutte")
        Me.tipApplicaTutte.Name = "tipApplicaTutte"
        Me.tipApplicaTutte.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'ExpandablePanel_Ausiliari
        '
        resources.ApplyResources(Me.ExpandablePanel_Ausiliari, "ExpandablePanel_Ausiliari")
        Me.ExpandablePanel_Ausiliari.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_Ausiliari.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_Ausiliari.Controls.Add(Me.Panel6)
        Me.ExpandablePanel_Ausiliari.Controls.Add(Me.Panel5)
        Me.ExpandablePanel_Ausiliari.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_Ausiliari.Name = "ExpandablePanel_Ausiliari"
        Me.ExpandablePanel_Ausiliari.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Ausiliari.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Ausiliari.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_Ausiliari.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_Ausiliari.Style.GradientAngle = 90
        Me.ExpandablePanel_Ausiliari.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Ausiliari.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Ausiliari.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_Ausiliari.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_Ausiliari.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_Ausiliari.TitleStyle.GradientAngle = 90
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.btnCopia_aUX)
        Me.Panel6.Name = "Panel6"
        '
        'btnCopia_aUX
        '
        Me.btnCopia_aUX.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_aUX.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_aUX, "btnCopia_aUX")
        Me.btnCopia_aUX.Name = "btnCopia_aUX"
        Me.btnCopia_aUX.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_aUX.Symbol = ChrW(&HF00C)
        Me.btnCopia_aUX.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.cmbCategorieTerminali_EMI)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.cmbVentilatore_EMI)
        Me.Panel5.Controls.Add(Me.cmbPortataAria_EMI)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.txtPotenzaElettrica_EMI)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'ExpandablePanel_TerminaliEmissione
        '
        resources.ApplyResources(Me.ExpandablePanel_TerminaliEmissione, "ExpandablePanel_TerminaliEmissione")
        Me.ExpandablePanel_TerminaliEmissione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_TerminaliEmissione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_TerminaliEmissione.Controls.Add(Me.Panel7)
        Me.ExpandablePanel_TerminaliEmissione.Controls.Add(Me.Panel_DatiCaratteristici)
        Me.ExpandablePanel_TerminaliEmissione.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_TerminaliEmissione.Name = "ExpandablePanel_TerminaliEmissione"
        Me.ExpandablePanel_TerminaliEmissione.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_TerminaliEmissione.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_TerminaliEmissione.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_TerminaliEmissione.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_TerminaliEmissione.Style.GradientAngle = 90
        Me.ExpandablePanel_TerminaliEmissione.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_TerminaliEmissione.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_TerminaliEmissione.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_TerminaliEmissione.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_TerminaliEmissione.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_TerminaliEmissione.TitleStyle.GradientAngle = 90
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.btnCopia_Terminali)
        Me.Panel7.Name = "Panel7"
        '
        'btnCopia_Terminali
        '
        Me.btnCopia_Terminali.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Terminali.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_Terminali, "btnCopia_Terminali")
        Me.btnCopia_Terminali.Name = "btnCopia_Terminali"
        Me.btnCopia_Terminali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Terminali.Symbol = ChrW(&HF00C)
        Me.btnCopia_Terminali.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel_DatiCaratteristici
        '
        resources.ApplyResources(Me.Panel_DatiCaratteristici, "Panel_DatiCaratteristici")
        Me.Panel_DatiCaratteristici.BackColor = System.Drawing.Color.White
        Me.Panel_DatiCaratteristici.Controls.Add(Me.Panel_TerminaliEmissione_Idronico)
        Me.Panel_DatiCaratteristici.Controls.Add(Me.PanelFiEDes)
        Me.Panel_DatiCaratteristici.Controls.Add(Me.PanelTemperature_Idronico)
        Me.Panel_DatiCaratteristici.Name = "Panel_DatiCaratteristici"
        '
        'Panel_TerminaliEmissione_Idronico
        '
        resources.ApplyResources(Me.Panel_TerminaliEmissione_Idronico, "Panel_TerminaliEmissione_Idronico")
        Me.Panel_TerminaliEmissione_Idronico.Controls.Add(Me.cmbSerieParallelo)
        Me.Panel_TerminaliEmissione_Idronico.Controls.Add(Me.Label1)
        Me.Panel_TerminaliEmissione_Idronico.Controls.Add(Me.Panel2)
        Me.Panel_TerminaliEmissione_Idronico.Name = "Panel_TerminaliEmissione_Idronico"
        '
        'cmbSerieParallelo
        '
        Me.cmbSerieParallelo.DisplayMember = "Text"
        Me.cmbSerieParallelo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSerieParallelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerieParallelo.ForeColor = System.Drawing.Color.Black
        Me.cmbSerieParallelo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSerieParallelo, "cmbSerieParallelo")
        Me.cmbSerieParallelo.Name = "cmbSerieParallelo"
        Me.cmbSerieParallelo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GridTerminali)
        Me.Panel2.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'GridTerminali
        '
        Me.GridTerminali.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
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
        Me.GridTerminali.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridTerminali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTerminali.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.GridTerminali, "GridTerminali")
        Me.GridTerminali.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.GridTerminali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTerminali.Name = "GridTerminali"
        Me.GridTerminali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridTerminali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridTerminali.SmartSizeBox = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ToolStrip2)
        Me.Panel3.Controls.Add(Me.lblTerminali)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo_Terminale, Me.btnModifica_Terminale, Me.btnDuplica_Terminale, Me.btnElimina_Terminale, Me.btnCopiaTerminaliDa})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnNuovo_Terminale
        '
        Me.btnNuovo_Terminale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuovo_Terminale, "btnNuovo_Terminale")
        Me.btnNuovo_Terminale.Name = "btnNuovo_Terminale"
        '
        'btnModifica_Terminale
        '
        Me.btnModifica_Terminale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnModifica_Terminale, "btnModifica_Terminale")
        Me.btnModifica_Terminale.Name = "btnModifica_Terminale"
        '
        'btnDuplica_Terminale
        '
        Me.btnDuplica_Terminale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDuplica_Terminale, "btnDuplica_Terminale")
        Me.btnDuplica_Terminale.Name = "btnDuplica_Terminale"
        '
        'btnElimina_Terminale
        '
        Me.btnElimina_Terminale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina_Terminale, "btnElimina_Terminale")
        Me.btnElimina_Terminale.Name = "btnElimina_Terminale"
        '
        'btnCopiaTerminaliDa
        '
        Me.btnCopiaTerminaliDa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnCopiaTerminaliDa, "btnCopiaTerminaliDa")
        Me.btnCopiaTerminaliDa.Name = "btnCopiaTerminaliDa"
        '
        'lblTerminali
        '
        Me.lblTerminali.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblTerminali, "lblTerminali")
        Me.lblTerminali.Highlighted = False
        Me.lblTerminali.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Denominazione
        Me.lblTerminali.Name = "lblTerminali"
        Me.lblTerminali.TipDistanza = 5
        Me.lblTerminali.TipVisibile = False
        '
        'PanelFiEDes
        '
        resources.ApplyResources(Me.PanelFiEDes, "PanelFiEDes")
        Me.PanelFiEDes.Controls.Add(Me.txtFi_des_Zona)
        Me.PanelFiEDes.Controls.Add(Me.LinkLabel1)
        Me.PanelFiEDes.Controls.Add(Me.Label88)
        Me.PanelFiEDes.Controls.Add(Me.ChkRicavaDaTerminaliEmissione_Idronico)
        Me.PanelFiEDes.Controls.Add(Me.Label97)
        Me.PanelFiEDes.Controls.Add(Me.Label91)
        Me.PanelFiEDes.Controls.Add(Me.Label89)
        Me.PanelFiEDes.Name = "PanelFiEDes"
        '
        'txtFi_des_Zona
        '
        Me.txtFi_des_Zona.BackColor = System.Drawing.Color.White
        Me.txtFi_des_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtFi_des_Zona, "txtFi_des_Zona")
        Me.txtFi_des_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFi_des_Zona.Name = "txtFi_des_Zona"
        Me.txtFi_des_Zona.TipDistanza = 5
        Me.txtFi_des_Zona.TipVisibile = False
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Name = "Label88"
        '
        'ChkRicavaDaTerminaliEmissione_Idronico
        '
        resources.ApplyResources(Me.ChkRicavaDaTerminaliEmissione_Idronico, "ChkRicavaDaTerminaliEmissione_Idronico")
        Me.ChkRicavaDaTerminaliEmissione_Idronico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkRicavaDaTerminaliEmissione_Idronico.Name = "ChkRicavaDaTerminaliEmissione_Idronico"
        Me.ChkRicavaDaTerminaliEmissione_Idronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Name = "Label97"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label91.ForeColor = System.Drawing.Color.Black
        Me.Label91.Name = "Label91"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Name = "Label89"
        '
        'PanelTemperature_Idronico
        '
        resources.ApplyResources(Me.PanelTemperature_Idronico, "PanelTemperature_Idronico")
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label171)
        Me.PanelTemperature_Idronico.Controls.Add(Me.txtTeta_f_des)
        Me.PanelTemperature_Idronico.Controls.Add(Me.txtTeta_r_des)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label53)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label165)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label166)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label167)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label168)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label169)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label170)
        Me.PanelTemperature_Idronico.Name = "PanelTemperature_Idronico"
        '
        'Label171
        '
        resources.ApplyResources(Me.Label171, "Label171")
        Me.Label171.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label171.Name = "Label171"
        '
        'txtTeta_f_des
        '
        Me.txtTeta_f_des.AcceptsReturn = True
        Me.txtTeta_f_des.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTeta_f_des.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtTeta_f_des, "txtTeta_f_des")
        Me.txtTeta_f_des.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTeta_f_des.Name = "txtTeta_f_des"
        Me.txtTeta_f_des.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtTeta_f_des.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTeta_f_des.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTeta_f_des.ValoreMaxValidazione = 0R
        Me.txtTeta_f_des.ValoreMinValidazione = 0R
        '
        'txtTeta_r_des
        '
        Me.txtTeta_r_des.AcceptsReturn = True
        Me.txtTeta_r_des.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTeta_r_des.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtTeta_r_des, "txtTeta_r_des")
        Me.txtTeta_r_des.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTeta_r_des.Name = "txtTeta_r_des"
        Me.txtTeta_r_des.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtTeta_r_des.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTeta_r_des.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTeta_r_des.ValoreMaxValidazione = 0R
        Me.txtTeta_r_des.ValoreMinValidazione = 0R
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Name = "Label53"
        '
        'Label165
        '
        resources.ApplyResources(Me.Label165, "Label165")
        Me.Label165.BackColor = System.Drawing.Color.Transparent
        Me.Label165.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label165.ForeColor = System.Drawing.Color.Black
        Me.Label165.Name = "Label165"
        '
        'Label166
        '
        resources.ApplyResources(Me.Label166, "Label166")
        Me.Label166.BackColor = System.Drawing.Color.Transparent
        Me.Label166.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label166.ForeColor = System.Drawing.Color.Black
        Me.Label166.Name = "Label166"
        '
        'Label167
        '
        resources.ApplyResources(Me.Label167, "Label167")
        Me.Label167.BackColor = System.Drawing.Color.Transparent
        Me.Label167.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label167.ForeColor = System.Drawing.Color.Black
        Me.Label167.Name = "Label167"
        '
        'Label168
        '
        resources.ApplyResources(Me.Label168, "Label168")
        Me.Label168.BackColor = System.Drawing.Color.Transparent
        Me.Label168.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label168.ForeColor = System.Drawing.Color.Black
        Me.Label168.Name = "Label168"
        '
        'Label169
        '
        resources.ApplyResources(Me.Label169, "Label169")
        Me.Label169.BackColor = System.Drawing.Color.Transparent
        Me.Label169.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label169.ForeColor = System.Drawing.Color.Black
        Me.Label169.Name = "Label169"
        '
        'Label170
        '
        resources.ApplyResources(Me.Label170, "Label170")
        Me.Label170.ForeColor = System.Drawing.Color.Black
        Me.Label170.Name = "Label170"
        '
        'ExpandablePanel_PortateAria
        '
        resources.ApplyResources(Me.ExpandablePanel_PortateAria, "ExpandablePanel_PortateAria")
        Me.ExpandablePanel_PortateAria.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_PortateAria.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_PortateAria.Controls.Add(Me.PanelPortateAria)
        Me.ExpandablePanel_PortateAria.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_PortateAria.Name = "ExpandablePanel_PortateAria"
        Me.ExpandablePanel_PortateAria.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_PortateAria.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_PortateAria.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_PortateAria.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_PortateAria.Style.GradientAngle = 90
        Me.ExpandablePanel_PortateAria.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_PortateAria.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_PortateAria.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_PortateAria.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_PortateAria.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_PortateAria.TitleStyle.GradientAngle = 90
        '
        'PanelPortateAria
        '
        resources.ApplyResources(Me.PanelPortateAria, "PanelPortateAria")
        Me.PanelPortateAria.BackColor = System.Drawing.Color.White
        Me.PanelPortateAria.Controls.Add(Me.LinkDeseleziona)
        Me.PanelPortateAria.Controls.Add(Me.LinkSeleziona)
        Me.PanelPortateAria.Controls.Add(Me.tipPortateVentilazione)
        Me.PanelPortateAria.Controls.Add(Me.ListViewPortate)
        Me.PanelPortateAria.Controls.Add(Me.Label18)
        Me.PanelPortateAria.Name = "PanelPortateAria"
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
        'tipPortateVentilazione
        '
        Me.tipPortateVentilazione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipPortateVentilazione, "tipPortateVentilazione")
        Me.tipPortateVentilazione.Name = "tipPortateVentilazione"
        Me.tipPortateVentilazione.TabStop = False
        '
        'ListViewPortate
        '
        resources.ApplyResources(Me.ListViewPortate, "ListViewPortate")
        Me.ListViewPortate.BackColor = System.Drawing.Color.White
        Me.ListViewPortate.Border.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ListViewPortate.Border.BorderBottomWidth = 1
        Me.ListViewPortate.Border.BorderColor = System.Drawing.Color.Silver
        Me.ListViewPortate.Border.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ListViewPortate.Border.BorderLeftWidth = 1
        Me.ListViewPortate.Border.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ListViewPortate.Border.BorderRightWidth = 1
        Me.ListViewPortate.Border.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ListViewPortate.Border.BorderTopWidth = 1
        Me.ListViewPortate.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListViewPortate.CheckBoxes = True
        Me.ListViewPortate.DisabledBackColor = System.Drawing.Color.Empty
        Me.ListViewPortate.ForeColor = System.Drawing.Color.Black
        Me.ListViewPortate.HideSelection = False
        Me.ListViewPortate.Name = "ListViewPortate"
        Me.ListViewPortate.UseCompatibleStateImageBehavior = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Name = "Label18"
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
        'ctrZONA_Emissione_RAFF
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_PortateAria)
        Me.Controls.Add(Me.ExpandablePanel_TerminaliEmissione)
        Me.Controls.Add(Me.ExpandablePanel_Ausiliari)
        Me.Controls.Add(Me.ExpandablePanel_C)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrZONA_Emissione_RAFF"
        Me.ExpandablePanel_C.ResumeLayout(False)
        Me.ExpandablePanel_C.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_Ausiliari.ResumeLayout(False)
        Me.ExpandablePanel_Ausiliari.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ExpandablePanel_TerminaliEmissione.ResumeLayout(False)
        Me.ExpandablePanel_TerminaliEmissione.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel_DatiCaratteristici.ResumeLayout(False)
        Me.Panel_DatiCaratteristici.PerformLayout()
        Me.Panel_TerminaliEmissione_Idronico.ResumeLayout(False)
        Me.Panel_TerminaliEmissione_Idronico.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.GridTerminali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelFiEDes.ResumeLayout(False)
        Me.PanelFiEDes.PerformLayout()
        Me.PanelTemperature_Idronico.ResumeLayout(False)
        Me.PanelTemperature_Idronico.PerformLayout()
        Me.ExpandablePanel_PortateAria.ResumeLayout(False)
        Me.ExpandablePanel_PortateAria.PerformLayout()
        Me.PanelPortateAria.ResumeLayout(False)
        Me.PanelPortateAria.PerformLayout()
        CType(Me.tipPortateVentilazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
