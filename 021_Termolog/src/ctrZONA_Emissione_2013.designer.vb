Partial Class ctrZONA_Emissione_2013
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_Emissione_2013))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.chkEmissione_Tutte = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label164 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.PanelLocaliHMin4m = New System.Windows.Forms.Panel
        Me.cmbDescrizione_Minore4 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label4 = New System.Windows.Forms.Label
        Me.PanelRadiatoriPareteEsternaIsolata = New System.Windows.Forms.Panel
        Me.tip11300 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Check2_11300 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Check1_11300 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelLocaliHMagg4m = New System.Windows.Forms.Panel
        Me.cmbDescrizione_Maggiore4 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbHLocale_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbPortataAria_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbVentilatore_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PanelPannelli = New System.Windows.Forms.Panel
        Me.tipStrutture = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GridStrutture = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNuova_Struttura = New System.Windows.Forms.ToolStripButton
        Me.btnElimina_Struttura = New System.Windows.Forms.ToolStripButton
        Me.lblStrutture = New RensaTra.Controlli.LogicalHighlighted
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.LinkLabel_CalcolaFieDes = New System.Windows.Forms.LinkLabel
        Me.Label171 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label165 = New System.Windows.Forms.Label
        Me.Label166 = New System.Windows.Forms.Label
        Me.Label167 = New System.Windows.Forms.Label
        Me.Label168 = New System.Windows.Forms.Label
        Me.Label169 = New System.Windows.Forms.Label
        Me.Label170 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.LinkLabelAssegnaHZona = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel_AusiliariElettrici = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.btnCopia_Aux = New DevComponents.DotNetBar.ButtonX
        Me.PanelAusiliariElettrici_Aria_Umidificazione = New System.Windows.Forms.Panel
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtWind = New RensaTra.Controlli.LogicalTextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtWdir = New RensaTra.Controlli.LogicalTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtGH2O = New RensaTra.Controlli.LogicalTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PanelAux = New System.Windows.Forms.Panel
        Me.txtPotenzaAusiliari_11300 = New RensaTra.Controlli.LogicalTextBox
        Me.Panel_DatiCaratteristici = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.btnCopia_Terminali = New DevComponents.DotNetBar.ButtonX
        Me.Panel_TerminaliEmissione_Idronico = New System.Windows.Forms.Panel
        Me.TipTerminali = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbSerieParallelo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label6 = New System.Windows.Forms.Label
        Me.PanelTerminali = New System.Windows.Forms.Panel
        Me.GridTerminali = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.btnNuovo_Terminale = New System.Windows.Forms.ToolStripButton
        Me.btnModifica_Terminale = New System.Windows.Forms.ToolStripButton
        Me.btnDuplica_Terminale = New System.Windows.Forms.ToolStripButton
        Me.btnElimina_Terminale = New System.Windows.Forms.ToolStripButton
        Me.btnCopiaTerminaliDa = New System.Windows.Forms.ToolStripButton
        Me.lblTerminali = New RensaTra.Controlli.LogicalHighlighted
        Me.PanelFiEDes = New System.Windows.Forms.Panel
        Me.ChkRicavaDaTerminaliEmissione_Idronico = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.txtFi_des_Zona = New RensaTra.Controlli.LogicalHighlighted
        Me.PanelTemperature_Idronico = New System.Windows.Forms.Panel
        Me.lblDeltaTeta_des = New RensaTra.Controlli.LogicalTextBox
        Me.txtTeta_f_des = New RensaTra.Controlli.LogicalTextBox
        Me.txtTeta_r_des = New RensaTra.Controlli.LogicalTextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.PanelApplicaATutti = New System.Windows.Forms.Panel
        Me.tipApplicaTutte = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ExpandablePanel_H = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.btnCopia_SistemaEmissione = New DevComponents.DotNetBar.ButtonX
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.ExpandablePanel_AusiliariElettrici = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanel_TerminaliEmissione = New DevComponents.DotNetBar.ExpandablePanel
        Me.ExpandablePanel_PortateAria = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LinkDeseleziona = New System.Windows.Forms.LinkLabel
        Me.LinkSeleziona = New System.Windows.Forms.LinkLabel
        Me.tipPortateVentilazione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ListViewPortate = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.Label18 = New System.Windows.Forms.Label
        Me.PanelNav = New System.Windows.Forms.Panel
        Me.btnNext = New DevComponents.DotNetBar.ButtonX
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX
        Me.PanelLocaliHMin4m.SuspendLayout()
        Me.PanelRadiatoriPareteEsternaIsolata.SuspendLayout()
        CType(Me.tip11300, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLocaliHMagg4m.SuspendLayout()
        Me.PanelPannelli.SuspendLayout()
        CType(Me.tipStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.GridStrutture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel_AusiliariElettrici.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.PanelAusiliariElettrici_Aria_Umidificazione.SuspendLayout()
        Me.PanelAux.SuspendLayout()
        Me.Panel_DatiCaratteristici.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel_TerminaliEmissione_Idronico.SuspendLayout()
        CType(Me.TipTerminali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTerminali.SuspendLayout()
        CType(Me.GridTerminali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelFiEDes.SuspendLayout()
        Me.PanelTemperature_Idronico.SuspendLayout()
        Me.PanelApplicaATutti.SuspendLayout()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel_H.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ExpandablePanel_AusiliariElettrici.SuspendLayout()
        Me.ExpandablePanel_TerminaliEmissione.SuspendLayout()
        Me.ExpandablePanel_PortateAria.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.tipPortateVentilazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEmissione_Tutte
        '
        resources.ApplyResources(Me.chkEmissione_Tutte, "chkEmissione_Tutte")
        Me.chkEmissione_Tutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEmissione_Tutte.Name = "chkEmissione_Tutte"
        Me.chkEmissione_Tutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label164
        '
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.BackColor = System.Drawing.Color.Transparent
        Me.Label164.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label164.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label164.Name = "Label164"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Name = "Label51"
        '
        'PanelLocaliHMin4m
        '
        resources.ApplyResources(Me.PanelLocaliHMin4m, "PanelLocaliHMin4m")
        Me.PanelLocaliHMin4m.BackColor = System.Drawing.Color.White
        Me.PanelLocaliHMin4m.Controls.Add(Me.cmbDescrizione_Minore4)
        Me.PanelLocaliHMin4m.Controls.Add(Me.Label4)
        Me.PanelLocaliHMin4m.Name = "PanelLocaliHMin4m"
        '
        'cmbDescrizione_Minore4
        '
        Me.cmbDescrizione_Minore4.DisplayMember = "Text"
        Me.cmbDescrizione_Minore4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDescrizione_Minore4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDescrizione_Minore4.ForeColor = System.Drawing.Color.Black
        Me.cmbDescrizione_Minore4.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDescrizione_Minore4, "cmbDescrizione_Minore4")
        Me.cmbDescrizione_Minore4.Name = "cmbDescrizione_Minore4"
        Me.cmbDescrizione_Minore4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'PanelRadiatoriPareteEsternaIsolata
        '
        resources.ApplyResources(Me.PanelRadiatoriPareteEsternaIsolata, "PanelRadiatoriPareteEsternaIsolata")
        Me.PanelRadiatoriPareteEsternaIsolata.BackColor = System.Drawing.Color.White
        Me.PanelRadiatoriPareteEsternaIsolata.Controls.Add(Me.tip11300)
        Me.PanelRadiatoriPareteEsternaIsolata.Controls.Add(Me.Check2_11300)
        Me.PanelRadiatoriPareteEsternaIsolata.Controls.Add(Me.Check1_11300)
        Me.PanelRadiatoriPareteEsternaIsolata.Name = "PanelRadiatoriPareteEsternaIsolata"
        '
        'tip11300
        '
        Me.tip11300.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tip11300, "tip11300")
        Me.tip11300.Name = "tip11300"
        Me.tip11300.TabStop = False
        '
        'Check2_11300
        '
        resources.ApplyResources(Me.Check2_11300, "Check2_11300")
        Me.Check2_11300.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Check2_11300.Name = "Check2_11300"
        Me.Check2_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Check1_11300
        '
        resources.ApplyResources(Me.Check1_11300, "Check1_11300")
        Me.Check1_11300.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Check1_11300.Name = "Check1_11300"
        Me.Check1_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelLocaliHMagg4m
        '
        resources.ApplyResources(Me.PanelLocaliHMagg4m, "PanelLocaliHMagg4m")
        Me.PanelLocaliHMagg4m.BackColor = System.Drawing.Color.White
        Me.PanelLocaliHMagg4m.Controls.Add(Me.cmbDescrizione_Maggiore4)
        Me.PanelLocaliHMagg4m.Controls.Add(Me.Label8)
        Me.PanelLocaliHMagg4m.Name = "PanelLocaliHMagg4m"
        '
        'cmbDescrizione_Maggiore4
        '
        Me.cmbDescrizione_Maggiore4.DisplayMember = "Text"
        Me.cmbDescrizione_Maggiore4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDescrizione_Maggiore4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDescrizione_Maggiore4.ForeColor = System.Drawing.Color.Black
        Me.cmbDescrizione_Maggiore4.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDescrizione_Maggiore4, "cmbDescrizione_Maggiore4")
        Me.cmbDescrizione_Maggiore4.Name = "cmbDescrizione_Maggiore4"
        Me.cmbDescrizione_Maggiore4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'cmbHLocale_11300
        '
        Me.cmbHLocale_11300.DisplayMember = "Text"
        Me.cmbHLocale_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbHLocale_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHLocale_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbHLocale_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbHLocale_11300, "cmbHLocale_11300")
        Me.cmbHLocale_11300.Name = "cmbHLocale_11300"
        Me.cmbHLocale_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'cmbPortataAria_11300
        '
        Me.cmbPortataAria_11300.DisplayMember = "Text"
        Me.cmbPortataAria_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPortataAria_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPortataAria_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbPortataAria_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPortataAria_11300, "cmbPortataAria_11300")
        Me.cmbPortataAria_11300.Name = "cmbPortataAria_11300"
        Me.cmbPortataAria_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbVentilatore_11300
        '
        Me.cmbVentilatore_11300.DisplayMember = "Text"
        Me.cmbVentilatore_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVentilatore_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVentilatore_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbVentilatore_11300.FormattingEnabled = True
        resources.ApplyResources(Me.cmbVentilatore_11300, "cmbVentilatore_11300")
        Me.cmbVentilatore_11300.Name = "cmbVentilatore_11300"
        Me.cmbVentilatore_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelPannelli
        '
        Me.PanelPannelli.BackColor = System.Drawing.Color.White
        Me.PanelPannelli.Controls.Add(Me.tipStrutture)
        Me.PanelPannelli.Controls.Add(Me.Panel1)
        Me.PanelPannelli.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelPannelli, "PanelPannelli")
        Me.PanelPannelli.Name = "PanelPannelli"
        '
        'tipStrutture
        '
        Me.tipStrutture.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipStrutture, "tipStrutture")
        Me.tipStrutture.Name = "tipStrutture"
        Me.tipStrutture.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.GridStrutture)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Name = "Panel1"
        '
        'GridStrutture
        '
        Me.GridStrutture.AllowDrop = True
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
        Me.GridStrutture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridStrutture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(CType(0, Short), 35)})
        Me.GridStrutture.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        resources.ApplyResources(Me.GridStrutture, "GridStrutture")
        Me.GridStrutture.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Next
        Me.GridStrutture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridStrutture.Name = "GridStrutture"
        Me.GridStrutture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(CType(0, Short), 21)})
        Me.GridStrutture.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeContent
        Me.GridStrutture.SmartSizeBox = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ToolStrip1)
        Me.Panel5.Controls.Add(Me.lblStrutture)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuova_Struttura, Me.btnElimina_Struttura})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNuova_Struttura
        '
        Me.btnNuova_Struttura.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuova_Struttura, "btnNuova_Struttura")
        Me.btnNuova_Struttura.Name = "btnNuova_Struttura"
        '
        'btnElimina_Struttura
        '
        Me.btnElimina_Struttura.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina_Struttura, "btnElimina_Struttura")
        Me.btnElimina_Struttura.Name = "btnElimina_Struttura"
        '
        'lblStrutture
        '
        Me.lblStrutture.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblStrutture, "lblStrutture")
        Me.lblStrutture.Highlighted = False
        Me.lblStrutture.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Classico_Verticale
        Me.lblStrutture.Name = "lblStrutture"
        Me.lblStrutture.TipVisibile = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Name = "Label32"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Name = "Label65"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Name = "Label67"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'LinkLabel_CalcolaFieDes
        '
        resources.ApplyResources(Me.LinkLabel_CalcolaFieDes, "LinkLabel_CalcolaFieDes")
        Me.LinkLabel_CalcolaFieDes.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel_CalcolaFieDes.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel_CalcolaFieDes.Name = "LinkLabel_CalcolaFieDes"
        Me.LinkLabel_CalcolaFieDes.TabStop = True
        '
        'Label171
        '
        resources.ApplyResources(Me.Label171, "Label171")
        Me.Label171.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label171.Name = "Label171"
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
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Name = "Label88"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.BackColor = System.Drawing.Color.White
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Name = "Label89"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label91.ForeColor = System.Drawing.Color.Black
        Me.Label91.Name = "Label91"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Name = "Label97"
        '
        'LinkLabelAssegnaHZona
        '
        resources.ApplyResources(Me.LinkLabelAssegnaHZona, "LinkLabelAssegnaHZona")
        Me.LinkLabelAssegnaHZona.BackColor = System.Drawing.Color.White
        Me.LinkLabelAssegnaHZona.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelAssegnaHZona.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelAssegnaHZona.Name = "LinkLabelAssegnaHZona"
        Me.LinkLabelAssegnaHZona.TabStop = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Panel_AusiliariElettrici
        '
        resources.ApplyResources(Me.Panel_AusiliariElettrici, "Panel_AusiliariElettrici")
        Me.Panel_AusiliariElettrici.BackColor = System.Drawing.Color.White
        Me.Panel_AusiliariElettrici.Controls.Add(Me.Panel8)
        Me.Panel_AusiliariElettrici.Controls.Add(Me.PanelAusiliariElettrici_Aria_Umidificazione)
        Me.Panel_AusiliariElettrici.Controls.Add(Me.PanelAux)
        Me.Panel_AusiliariElettrici.Name = "Panel_AusiliariElettrici"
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
        Me.btnCopia_Aux.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_Aux, "btnCopia_Aux")
        Me.btnCopia_Aux.Name = "btnCopia_Aux"
        Me.btnCopia_Aux.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Aux.Symbol = ChrW(&HF00C)
        Me.btnCopia_Aux.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelAusiliariElettrici_Aria_Umidificazione
        '
        resources.ApplyResources(Me.PanelAusiliariElettrici_Aria_Umidificazione, "PanelAusiliariElettrici_Aria_Umidificazione")
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label21)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label22)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.txtWind)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label23)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label24)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label16)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label17)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.txtWdir)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label19)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label20)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label15)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label14)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label10)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.txtGH2O)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label13)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Controls.Add(Me.Label2)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.Name = "PanelAusiliariElettrici_Aria_Umidificazione"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Name = "Label22"
        '
        'txtWind
        '
        Me.txtWind.AcceptsReturn = True
        Me.txtWind.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtWind.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWind.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtWind, "txtWind")
        Me.txtWind.Name = "txtWind"
        Me.txtWind.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtWind.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtWind.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWind.ValoreMaxValidazione = 0
        Me.txtWind.ValoreMinValidazione = 0
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        '
        'txtWdir
        '
        Me.txtWdir.AcceptsReturn = True
        Me.txtWdir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtWdir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWdir.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtWdir, "txtWdir")
        Me.txtWdir.Name = "txtWdir"
        Me.txtWdir.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtWdir.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtWdir.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtWdir.ValoreMaxValidazione = 0
        Me.txtWdir.ValoreMinValidazione = 0
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Name = "Label20"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'txtGH2O
        '
        Me.txtGH2O.AcceptsReturn = True
        Me.txtGH2O.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGH2O.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGH2O.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtGH2O, "txtGH2O")
        Me.txtGH2O.Name = "txtGH2O"
        Me.txtGH2O.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtGH2O.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtGH2O.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtGH2O.ValoreMaxValidazione = 0
        Me.txtGH2O.ValoreMinValidazione = 0
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'PanelAux
        '
        resources.ApplyResources(Me.PanelAux, "PanelAux")
        Me.PanelAux.Controls.Add(Me.Label3)
        Me.PanelAux.Controls.Add(Me.cmbVentilatore_11300)
        Me.PanelAux.Controls.Add(Me.Label164)
        Me.PanelAux.Controls.Add(Me.Label5)
        Me.PanelAux.Controls.Add(Me.txtPotenzaAusiliari_11300)
        Me.PanelAux.Controls.Add(Me.Label11)
        Me.PanelAux.Controls.Add(Me.Label12)
        Me.PanelAux.Controls.Add(Me.Label51)
        Me.PanelAux.Controls.Add(Me.cmbPortataAria_11300)
        Me.PanelAux.Name = "PanelAux"
        '
        'txtPotenzaAusiliari_11300
        '
        Me.txtPotenzaAusiliari_11300.AcceptsReturn = True
        Me.txtPotenzaAusiliari_11300.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPotenzaAusiliari_11300.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPotenzaAusiliari_11300.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtPotenzaAusiliari_11300, "txtPotenzaAusiliari_11300")
        Me.txtPotenzaAusiliari_11300.Name = "txtPotenzaAusiliari_11300"
        Me.txtPotenzaAusiliari_11300.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtPotenzaAusiliari_11300.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPotenzaAusiliari_11300.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPotenzaAusiliari_11300.ValoreMaxValidazione = 0
        Me.txtPotenzaAusiliari_11300.ValoreMinValidazione = 0
        '
        'Panel_DatiCaratteristici
        '
        resources.ApplyResources(Me.Panel_DatiCaratteristici, "Panel_DatiCaratteristici")
        Me.Panel_DatiCaratteristici.BackColor = System.Drawing.Color.White
        Me.Panel_DatiCaratteristici.Controls.Add(Me.Panel9)
        Me.Panel_DatiCaratteristici.Controls.Add(Me.Panel_TerminaliEmissione_Idronico)
        Me.Panel_DatiCaratteristici.Controls.Add(Me.PanelFiEDes)
        Me.Panel_DatiCaratteristici.Controls.Add(Me.PanelTemperature_Idronico)
        Me.Panel_DatiCaratteristici.Name = "Panel_DatiCaratteristici"
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Controls.Add(Me.btnCopia_Terminali)
        Me.Panel9.Name = "Panel9"
        '
        'btnCopia_Terminali
        '
        Me.btnCopia_Terminali.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Terminali.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_Terminali, "btnCopia_Terminali")
        Me.btnCopia_Terminali.Name = "btnCopia_Terminali"
        Me.btnCopia_Terminali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Terminali.Symbol = ChrW(&HF00C)
        Me.btnCopia_Terminali.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel_TerminaliEmissione_Idronico
        '
        resources.ApplyResources(Me.Panel_TerminaliEmissione_Idronico, "Panel_TerminaliEmissione_Idronico")
        Me.Panel_TerminaliEmissione_Idronico.Controls.Add(Me.TipTerminali)
        Me.Panel_TerminaliEmissione_Idronico.Controls.Add(Me.cmbSerieParallelo)
        Me.Panel_TerminaliEmissione_Idronico.Controls.Add(Me.Label6)
        Me.Panel_TerminaliEmissione_Idronico.Controls.Add(Me.PanelTerminali)
        Me.Panel_TerminaliEmissione_Idronico.Name = "Panel_TerminaliEmissione_Idronico"
        '
        'TipTerminali
        '
        Me.TipTerminali.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipTerminali, "TipTerminali")
        Me.TipTerminali.Name = "TipTerminali"
        Me.TipTerminali.TabStop = False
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'PanelTerminali
        '
        resources.ApplyResources(Me.PanelTerminali, "PanelTerminali")
        Me.PanelTerminali.Controls.Add(Me.GridTerminali)
        Me.PanelTerminali.Controls.Add(Me.Panel6)
        Me.PanelTerminali.Name = "PanelTerminali"
        '
        'GridTerminali
        '
        Me.GridTerminali.AllowDrop = True
        GridBaseStyle7.Name = "Standard"
        GridBaseStyle7.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle8.Name = "Row Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle5.Name = "Column Header"
        GridBaseStyle5.StyleInfo.BaseStyle = "Header"
        GridBaseStyle5.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridTerminali.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle7, GridBaseStyle6, GridBaseStyle8, GridBaseStyle5})
        Me.GridTerminali.ColCount = 7
        Me.GridTerminali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(CType(0, Short), 35)})
        Me.GridTerminali.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        resources.ApplyResources(Me.GridTerminali, "GridTerminali")
        Me.GridTerminali.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Next
        Me.GridTerminali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTerminali.HScrollPixel = True
        Me.GridTerminali.Name = "GridTerminali"
        Me.GridTerminali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(CType(0, Short), 21)})
        Me.GridTerminali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeContent
        Me.GridTerminali.SmartSizeBox = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.ToolStrip2)
        Me.Panel6.Controls.Add(Me.lblTerminali)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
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
        Me.lblTerminali.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Classico_Verticale
        Me.lblTerminali.Name = "lblTerminali"
        Me.lblTerminali.TipDistanza = 5
        Me.lblTerminali.TipVisibile = False
        '
        'PanelFiEDes
        '
        resources.ApplyResources(Me.PanelFiEDes, "PanelFiEDes")
        Me.PanelFiEDes.Controls.Add(Me.Label88)
        Me.PanelFiEDes.Controls.Add(Me.ChkRicavaDaTerminaliEmissione_Idronico)
        Me.PanelFiEDes.Controls.Add(Me.LinkLabel_CalcolaFieDes)
        Me.PanelFiEDes.Controls.Add(Me.txtFi_des_Zona)
        Me.PanelFiEDes.Controls.Add(Me.Label97)
        Me.PanelFiEDes.Controls.Add(Me.Label91)
        Me.PanelFiEDes.Controls.Add(Me.Label89)
        Me.PanelFiEDes.Name = "PanelFiEDes"
        '
        'ChkRicavaDaTerminaliEmissione_Idronico
        '
        resources.ApplyResources(Me.ChkRicavaDaTerminaliEmissione_Idronico, "ChkRicavaDaTerminaliEmissione_Idronico")
        Me.ChkRicavaDaTerminaliEmissione_Idronico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ChkRicavaDaTerminaliEmissione_Idronico.Name = "ChkRicavaDaTerminaliEmissione_Idronico"
        Me.ChkRicavaDaTerminaliEmissione_Idronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'PanelTemperature_Idronico
        '
        resources.ApplyResources(Me.PanelTemperature_Idronico, "PanelTemperature_Idronico")
        Me.PanelTemperature_Idronico.Controls.Add(Me.lblDeltaTeta_des)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label65)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label67)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label92)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label171)
        Me.PanelTemperature_Idronico.Controls.Add(Me.txtTeta_f_des)
        Me.PanelTemperature_Idronico.Controls.Add(Me.txtTeta_r_des)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label53)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label165)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label167)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label168)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label170)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label25)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label32)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label166)
        Me.PanelTemperature_Idronico.Controls.Add(Me.Label169)
        Me.PanelTemperature_Idronico.Name = "PanelTemperature_Idronico"
        '
        'lblDeltaTeta_des
        '
        Me.lblDeltaTeta_des.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblDeltaTeta_des.IsReadonly = True
        resources.ApplyResources(Me.lblDeltaTeta_des, "lblDeltaTeta_des")
        Me.lblDeltaTeta_des.Name = "lblDeltaTeta_des"
        Me.lblDeltaTeta_des.ReadOnly = True
        Me.lblDeltaTeta_des.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.lblDeltaTeta_des.TabStop = False
        Me.lblDeltaTeta_des.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.lblDeltaTeta_des.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.lblDeltaTeta_des.ValoreMaxValidazione = 0
        Me.lblDeltaTeta_des.ValoreMinValidazione = 0
        '
        'txtTeta_f_des
        '
        Me.txtTeta_f_des.AcceptsReturn = True
        Me.txtTeta_f_des.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTeta_f_des.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTeta_f_des.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtTeta_f_des, "txtTeta_f_des")
        Me.txtTeta_f_des.Name = "txtTeta_f_des"
        Me.txtTeta_f_des.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtTeta_f_des.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTeta_f_des.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTeta_f_des.ValoreMaxValidazione = 0
        Me.txtTeta_f_des.ValoreMinValidazione = 0
        '
        'txtTeta_r_des
        '
        Me.txtTeta_r_des.AcceptsReturn = True
        Me.txtTeta_r_des.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTeta_r_des.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTeta_r_des.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtTeta_r_des, "txtTeta_r_des")
        Me.txtTeta_r_des.Name = "txtTeta_r_des"
        Me.txtTeta_r_des.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generale
        Me.txtTeta_r_des.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTeta_r_des.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTeta_r_des.ValoreMaxValidazione = 0
        Me.txtTeta_r_des.ValoreMinValidazione = 0
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Name = "Label25"
        '
        'PanelApplicaATutti
        '
        Me.PanelApplicaATutti.BackColor = System.Drawing.Color.White
        Me.PanelApplicaATutti.Controls.Add(Me.tipApplicaTutte)
        Me.PanelApplicaATutti.Controls.Add(Me.chkEmissione_Tutte)
        resources.ApplyResources(Me.PanelApplicaATutti, "PanelApplicaATutti")
        Me.PanelApplicaATutti.Name = "PanelApplicaATutti"
        '
        'tipApplicaTutte
        '
        Me.tipApplicaTutte.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipApplicaTutte, "tipApplicaTutte")
        Me.tipApplicaTutte.Name = "tipApplicaTutte"
        Me.tipApplicaTutte.TabStop = False
        '
        'ExpandablePanel_H
        '
        resources.ApplyResources(Me.ExpandablePanel_H, "ExpandablePanel_H")
        Me.ExpandablePanel_H.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_H.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_H.Controls.Add(Me.Panel7)
        Me.ExpandablePanel_H.Controls.Add(Me.PanelApplicaATutti)
        Me.ExpandablePanel_H.Controls.Add(Me.PanelPannelli)
        Me.ExpandablePanel_H.Controls.Add(Me.PanelRadiatoriPareteEsternaIsolata)
        Me.ExpandablePanel_H.Controls.Add(Me.PanelLocaliHMagg4m)
        Me.ExpandablePanel_H.Controls.Add(Me.PanelLocaliHMin4m)
        Me.ExpandablePanel_H.Controls.Add(Me.Panel4)
        Me.ExpandablePanel_H.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_H.Name = "ExpandablePanel_H"
        Me.ExpandablePanel_H.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_H.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_H.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_H.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_H.Style.GradientAngle = 90
        Me.ExpandablePanel_H.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_H.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_H.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_H.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_H.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_H.TitleStyle.GradientAngle = 90
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.btnCopia_SistemaEmissione)
        Me.Panel7.Name = "Panel7"
        '
        'btnCopia_SistemaEmissione
        '
        Me.btnCopia_SistemaEmissione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_SistemaEmissione.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_SistemaEmissione, "btnCopia_SistemaEmissione")
        Me.btnCopia_SistemaEmissione.Name = "btnCopia_SistemaEmissione"
        Me.btnCopia_SistemaEmissione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_SistemaEmissione.Symbol = ChrW(&HF00C)
        Me.btnCopia_SistemaEmissione.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.LinkLabelAssegnaHZona)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.cmbHLocale_11300)
        Me.Panel4.Name = "Panel4"
        '
        'ExpandablePanel_AusiliariElettrici
        '
        resources.ApplyResources(Me.ExpandablePanel_AusiliariElettrici, "ExpandablePanel_AusiliariElettrici")
        Me.ExpandablePanel_AusiliariElettrici.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_AusiliariElettrici.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_AusiliariElettrici.Controls.Add(Me.Panel_AusiliariElettrici)
        Me.ExpandablePanel_AusiliariElettrici.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_AusiliariElettrici.Expanded = False
        Me.ExpandablePanel_AusiliariElettrici.ExpandedBounds = New System.Drawing.Rectangle(0, 299, 1015, 26)
        Me.ExpandablePanel_AusiliariElettrici.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_AusiliariElettrici.Name = "ExpandablePanel_AusiliariElettrici"
        Me.ExpandablePanel_AusiliariElettrici.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_AusiliariElettrici.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_AusiliariElettrici.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_AusiliariElettrici.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_AusiliariElettrici.Style.GradientAngle = 90
        Me.ExpandablePanel_AusiliariElettrici.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_AusiliariElettrici.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_AusiliariElettrici.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_AusiliariElettrici.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_AusiliariElettrici.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_AusiliariElettrici.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanel_TerminaliEmissione
        '
        resources.ApplyResources(Me.ExpandablePanel_TerminaliEmissione, "ExpandablePanel_TerminaliEmissione")
        Me.ExpandablePanel_TerminaliEmissione.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_TerminaliEmissione.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        'ExpandablePanel_PortateAria
        '
        Me.ExpandablePanel_PortateAria.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_PortateAria.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel_PortateAria.Controls.Add(Me.Panel3)
        Me.ExpandablePanel_PortateAria.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanel_PortateAria, "ExpandablePanel_PortateAria")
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
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.LinkDeseleziona)
        Me.Panel3.Controls.Add(Me.LinkSeleziona)
        Me.Panel3.Controls.Add(Me.tipPortateVentilazione)
        Me.Panel3.Controls.Add(Me.ListViewPortate)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Name = "Panel3"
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
        'ctrZONA_Emissione_2013
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_PortateAria)
        Me.Controls.Add(Me.ExpandablePanel_TerminaliEmissione)
        Me.Controls.Add(Me.ExpandablePanel_AusiliariElettrici)
        Me.Controls.Add(Me.ExpandablePanel_H)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrZONA_Emissione_2013"
        Me.PanelLocaliHMin4m.ResumeLayout(False)
        Me.PanelLocaliHMin4m.PerformLayout()
        Me.PanelRadiatoriPareteEsternaIsolata.ResumeLayout(False)
        Me.PanelRadiatoriPareteEsternaIsolata.PerformLayout()
        CType(Me.tip11300, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLocaliHMagg4m.ResumeLayout(False)
        Me.PanelLocaliHMagg4m.PerformLayout()
        Me.PanelPannelli.ResumeLayout(False)
        Me.PanelPannelli.PerformLayout()
        CType(Me.tipStrutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.GridStrutture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel_AusiliariElettrici.ResumeLayout(False)
        Me.Panel_AusiliariElettrici.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.ResumeLayout(False)
        Me.PanelAusiliariElettrici_Aria_Umidificazione.PerformLayout()
        Me.PanelAux.ResumeLayout(False)
        Me.PanelAux.PerformLayout()
        Me.Panel_DatiCaratteristici.ResumeLayout(False)
        Me.Panel_DatiCaratteristici.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel_TerminaliEmissione_Idronico.ResumeLayout(False)
        Me.Panel_TerminaliEmissione_Idronico.PerformLayout()
        CType(Me.TipTerminali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTerminali.ResumeLayout(False)
        CType(Me.GridTerminali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelFiEDes.ResumeLayout(False)
        Me.PanelFiEDes.PerformLayout()
        Me.PanelTemperature_Idronico.ResumeLayout(False)
        Me.PanelTemperature_Idronico.PerformLayout()
        Me.PanelApplicaATutti.ResumeLayout(False)
        Me.PanelApplicaATutti.PerformLayout()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_H.ResumeLayout(False)
        Me.ExpandablePanel_H.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ExpandablePanel_AusiliariElettrici.ResumeLayout(False)
        Me.ExpandablePanel_AusiliariElettrici.PerformLayout()
        Me.ExpandablePanel_TerminaliEmissione.ResumeLayout(False)
        Me.ExpandablePanel_TerminaliEmissione.PerformLayout()
        Me.ExpandablePanel_PortateAria.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.tipPortateVentilazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
