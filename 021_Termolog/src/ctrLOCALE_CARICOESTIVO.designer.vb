Partial Class ctrLOCALE_CARICOESTIVO
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLOCALE_CARICOESTIVO))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle15 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle17 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle18 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle19 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle20 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.TabControlESTIVO = New System.Windows.Forms.TabControl
        Me.TabPagePersone = New System.Windows.Forms.TabPage
        Me.tipNPersone = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipOccupazioneBreve = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipContemporaneita = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkSpecificaNPersone = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.txtNPersone = New RensaTra.Controlli.LogicalTextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.GridPersonePresenti = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.chkOccupazioneBreve = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkConsideraFattoreContemporaneita = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmbTipoAttivita = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.TabPageIlluminazione = New System.Windows.Forms.TabPage
        Me.Panel_Illuminazione = New System.Windows.Forms.Panel
        Me.tipIllAnalitico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.cmbTipologiaPrevalente_Ill = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.GridIlluminazioneAccesa = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.chkIll_Analitica = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel_IlluminazioneForfettaria = New System.Windows.Forms.Panel
        Me.tipIll_Densita = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label45 = New System.Windows.Forms.Label
        Me.cmbIll_Densita = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Panel_IlluminazioneAnalitica = New System.Windows.Forms.Panel
        Me.GridListaIlluminazione = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ToolStripListaIlluminazione = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnIlluminazione_Nuovo = New System.Windows.Forms.ToolStripButton
        Me.btnIlluminazione_Elimina = New System.Windows.Forms.ToolStripButton
        Me.Panel_IlluminazioneTop = New System.Windows.Forms.Panel
        Me.tipIll_Assente = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkIll_Assente = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TabPageMacchinari = New System.Windows.Forms.TabPage
        Me.Panel_Macchinari = New System.Windows.Forms.Panel
        Me.tipMaccAnalitico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkMacch_Analitica = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label127 = New System.Windows.Forms.Label
        Me.GridMacchinariAccesi = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Panel_MacchinariForfettaria = New System.Windows.Forms.Panel
        Me.tipMacch_Densita = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label47 = New System.Windows.Forms.Label
        Me.cmbMacch_Densita = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Panel_MacchinariAnalitica = New System.Windows.Forms.Panel
        Me.GridListaMacchinari = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ToolStripListaMacchinari = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnMacchinari_Nuovo = New System.Windows.Forms.ToolStripButton
        Me.btnMacchinari_Elimina = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkMacch_Assenti = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.TabPageAriaInfiltrazioni = New System.Windows.Forms.TabPage
        Me.tipBF = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LinkLabelCalcolaqv = New System.Windows.Forms.LinkLabel
        Me.Label56 = New System.Windows.Forms.Label
        Me.PanelUmidita_C_PreUm = New System.Windows.Forms.Panel
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.txtUmidita_C_PreUm = New RensaTra.Controlli.LogicalTextBox
        Me.chkPreUm_ProgettoC = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PanelTProgetto_C_PreRaff = New System.Windows.Forms.Panel
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.txtTProgetto_C_PreRaff = New RensaTra.Controlli.LogicalTextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.chkPreRaff_ProgettoC = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.LinkLabelSuggerisci_qinf = New System.Windows.Forms.LinkLabel
        Me.Label63 = New System.Windows.Forms.Label
        Me.txtPortataAria_Inf = New RensaTra.Controlli.LogicalTextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.txtBF = New RensaTra.Controlli.LogicalTextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtPortataAria_Est = New RensaTra.Controlli.LogicalTextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtTProgetto_C = New RensaTra.Controlli.LogicalTextBox
        Me.txtUmidita_C = New RensaTra.Controlli.LogicalTextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.PanelLocali = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControlESTIVO.SuspendLayout()
        Me.TabPagePersone.SuspendLayout()
        CType(Me.tipNPersone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipOccupazioneBreve, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipContemporaneita, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPersonePresenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageIlluminazione.SuspendLayout()
        Me.Panel_Illuminazione.SuspendLayout()
        CType(Me.tipIllAnalitico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridIlluminazioneAccesa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_IlluminazioneForfettaria.SuspendLayout()
        CType(Me.tipIll_Densita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_IlluminazioneAnalitica.SuspendLayout()
        CType(Me.GridListaIlluminazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripListaIlluminazione.SuspendLayout()
        Me.Panel_IlluminazioneTop.SuspendLayout()
        CType(Me.tipIll_Assente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageMacchinari.SuspendLayout()
        Me.Panel_Macchinari.SuspendLayout()
        CType(Me.tipMaccAnalitico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridMacchinariAccesi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_MacchinariForfettaria.SuspendLayout()
        CType(Me.tipMacch_Densita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_MacchinariAnalitica.SuspendLayout()
        CType(Me.GridListaMacchinari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripListaMacchinari.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPageAriaInfiltrazioni.SuspendLayout()
        CType(Me.tipBF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUmidita_C_PreUm.SuspendLayout()
        Me.PanelTProgetto_C_PreRaff.SuspendLayout()
        Me.PanelLocali.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlESTIVO
        '
        Me.TabControlESTIVO.Controls.Add(Me.TabPagePersone)
        Me.TabControlESTIVO.Controls.Add(Me.TabPageIlluminazione)
        Me.TabControlESTIVO.Controls.Add(Me.TabPageMacchinari)
        Me.TabControlESTIVO.Controls.Add(Me.TabPageAriaInfiltrazioni)
        resources.ApplyResources(Me.TabControlESTIVO, "TabControlESTIVO")
        Me.TabControlESTIVO.Name = "TabControlESTIVO"
        Me.TabControlESTIVO.SelectedIndex = 0
        '
        'TabPagePersone
        '
        Me.TabPagePersone.Controls.Add(Me.tipNPersone)
        Me.TabPagePersone.Controls.Add(Me.tipOccupazioneBreve)
        Me.TabPagePersone.Controls.Add(Me.tipContemporaneita)
        Me.TabPagePersone.Controls.Add(Me.chkSpecificaNPersone)
        Me.TabPagePersone.Controls.Add(Me.txtNPersone)
        Me.TabPagePersone.Controls.Add(Me.Label51)
        Me.TabPagePersone.Controls.Add(Me.GridPersonePresenti)
        Me.TabPagePersone.Controls.Add(Me.chkOccupazioneBreve)
        Me.TabPagePersone.Controls.Add(Me.chkConsideraFattoreContemporaneita)
        Me.TabPagePersone.Controls.Add(Me.Label44)
        Me.TabPagePersone.Controls.Add(Me.cmbTipoAttivita)
        resources.ApplyResources(Me.TabPagePersone, "TabPagePersone")
        Me.TabPagePersone.Name = "TabPagePersone"
        Me.TabPagePersone.UseVisualStyleBackColor = True
        '
        'tipNPersone
        '
        Me.tipNPersone.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipNPersone, "tipNPersone")
        Me.tipNPersone.Name = "tipNPersone"
        Me.tipNPersone.TabStop = False
        '
        'tipOccupazioneBreve
        '
        Me.tipOccupazioneBreve.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipOccupazioneBreve, "tipOccupazioneBreve")
        Me.tipOccupazioneBreve.Name = "tipOccupazioneBreve"
        Me.tipOccupazioneBreve.TabStop = False
        '
        'tipContemporaneita
        '
        Me.tipContemporaneita.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipContemporaneita, "tipContemporaneita")
        Me.tipContemporaneita.Name = "tipContemporaneita"
        Me.tipContemporaneita.TabStop = False
        '
        'chkSpecificaNPersone
        '
        resources.ApplyResources(Me.chkSpecificaNPersone, "chkSpecificaNPersone")
        Me.chkSpecificaNPersone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSpecificaNPersone.Name = "chkSpecificaNPersone"
        Me.chkSpecificaNPersone.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtNPersone
        '
        Me.txtNPersone.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtNPersone, "txtNPersone")
        Me.txtNPersone.Name = "txtNPersone"
        Me.txtNPersone.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtNPersone.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtNPersone.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtNPersone.ValoreMaxValidazione = 0
        Me.txtNPersone.ValoreMinValidazione = 0
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Name = "Label51"
        '
        'GridPersonePresenti
        '
        Me.GridPersonePresenti.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.GridPersonePresenti.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridPersonePresenti.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridPersonePresenti.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridPersonePresenti.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridPersonePresenti.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridPersonePresenti.DefaultRowHeight = 18
        Me.GridPersonePresenti.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Top
        Me.GridPersonePresenti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridPersonePresenti.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridPersonePresenti.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.GridPersonePresenti, "GridPersonePresenti")
        Me.GridPersonePresenti.Name = "GridPersonePresenti"
        Me.GridPersonePresenti.OptimizeInsertRemoveCells = True
        Me.GridPersonePresenti.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridPersonePresenti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridPersonePresenti.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridPersonePresenti.SmartSizeBox = False
        Me.GridPersonePresenti.ThemeName = "Office2007Silver"
        Me.GridPersonePresenti.ThemesEnabled = True
        Me.GridPersonePresenti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'chkOccupazioneBreve
        '
        resources.ApplyResources(Me.chkOccupazioneBreve, "chkOccupazioneBreve")
        Me.chkOccupazioneBreve.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOccupazioneBreve.Name = "chkOccupazioneBreve"
        Me.chkOccupazioneBreve.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkConsideraFattoreContemporaneita
        '
        resources.ApplyResources(Me.chkConsideraFattoreContemporaneita, "chkConsideraFattoreContemporaneita")
        Me.chkConsideraFattoreContemporaneita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkConsideraFattoreContemporaneita.Name = "chkConsideraFattoreContemporaneita"
        Me.chkConsideraFattoreContemporaneita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Name = "Label44"
        '
        'cmbTipoAttivita
        '
        Me.cmbTipoAttivita.DisplayMember = "Text"
        Me.cmbTipoAttivita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoAttivita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAttivita.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoAttivita.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoAttivita, "cmbTipoAttivita")
        Me.cmbTipoAttivita.Name = "cmbTipoAttivita"
        Me.cmbTipoAttivita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TabPageIlluminazione
        '
        resources.ApplyResources(Me.TabPageIlluminazione, "TabPageIlluminazione")
        Me.TabPageIlluminazione.Controls.Add(Me.Panel_Illuminazione)
        Me.TabPageIlluminazione.Controls.Add(Me.Panel_IlluminazioneTop)
        Me.TabPageIlluminazione.Name = "TabPageIlluminazione"
        Me.TabPageIlluminazione.UseVisualStyleBackColor = True
        '
        'Panel_Illuminazione
        '
        resources.ApplyResources(Me.Panel_Illuminazione, "Panel_Illuminazione")
        Me.Panel_Illuminazione.Controls.Add(Me.tipIllAnalitico)
        Me.Panel_Illuminazione.Controls.Add(Me.cmbTipologiaPrevalente_Ill)
        Me.Panel_Illuminazione.Controls.Add(Me.Label48)
        Me.Panel_Illuminazione.Controls.Add(Me.Label42)
        Me.Panel_Illuminazione.Controls.Add(Me.GridIlluminazioneAccesa)
        Me.Panel_Illuminazione.Controls.Add(Me.chkIll_Analitica)
        Me.Panel_Illuminazione.Controls.Add(Me.Panel_IlluminazioneForfettaria)
        Me.Panel_Illuminazione.Controls.Add(Me.Panel_IlluminazioneAnalitica)
        Me.Panel_Illuminazione.Name = "Panel_Illuminazione"
        '
        'tipIllAnalitico
        '
        Me.tipIllAnalitico.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIllAnalitico, "tipIllAnalitico")
        Me.tipIllAnalitico.Name = "tipIllAnalitico"
        Me.tipIllAnalitico.TabStop = False
        '
        'cmbTipologiaPrevalente_Ill
        '
        Me.cmbTipologiaPrevalente_Ill.DisplayMember = "Text"
        Me.cmbTipologiaPrevalente_Ill.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaPrevalente_Ill.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaPrevalente_Ill.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaPrevalente_Ill.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaPrevalente_Ill, "cmbTipologiaPrevalente_Ill")
        Me.cmbTipologiaPrevalente_Ill.Name = "cmbTipologiaPrevalente_Ill"
        Me.cmbTipologiaPrevalente_Ill.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Name = "Label48"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Name = "Label42"
        '
        'GridIlluminazioneAccesa
        '
        Me.GridIlluminazioneAccesa.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.GridIlluminazioneAccesa.AllowDrop = True
        GridBaseStyle5.Name = "Header"
        GridBaseStyle5.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.CellType = "Header"
        GridBaseStyle5.StyleInfo.Font.Bold = True
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle5.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle6.Name = "Standard"
        GridBaseStyle6.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle7.Name = "Column Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle8.Name = "Row Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridIlluminazioneAccesa.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.GridIlluminazioneAccesa.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridIlluminazioneAccesa.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridIlluminazioneAccesa.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridIlluminazioneAccesa.DefaultRowHeight = 18
        Me.GridIlluminazioneAccesa.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Top
        Me.GridIlluminazioneAccesa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridIlluminazioneAccesa.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridIlluminazioneAccesa.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.GridIlluminazioneAccesa, "GridIlluminazioneAccesa")
        Me.GridIlluminazioneAccesa.Name = "GridIlluminazioneAccesa"
        Me.GridIlluminazioneAccesa.OptimizeInsertRemoveCells = True
        Me.GridIlluminazioneAccesa.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridIlluminazioneAccesa.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridIlluminazioneAccesa.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridIlluminazioneAccesa.SmartSizeBox = False
        Me.GridIlluminazioneAccesa.ThemeName = "Office2007Silver"
        Me.GridIlluminazioneAccesa.ThemesEnabled = True
        Me.GridIlluminazioneAccesa.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'chkIll_Analitica
        '
        resources.ApplyResources(Me.chkIll_Analitica, "chkIll_Analitica")
        Me.chkIll_Analitica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIll_Analitica.Name = "chkIll_Analitica"
        Me.chkIll_Analitica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Panel_IlluminazioneForfettaria
        '
        Me.Panel_IlluminazioneForfettaria.Controls.Add(Me.tipIll_Densita)
        Me.Panel_IlluminazioneForfettaria.Controls.Add(Me.Label45)
        Me.Panel_IlluminazioneForfettaria.Controls.Add(Me.cmbIll_Densita)
        resources.ApplyResources(Me.Panel_IlluminazioneForfettaria, "Panel_IlluminazioneForfettaria")
        Me.Panel_IlluminazioneForfettaria.Name = "Panel_IlluminazioneForfettaria"
        '
        'tipIll_Densita
        '
        Me.tipIll_Densita.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIll_Densita, "tipIll_Densita")
        Me.tipIll_Densita.Name = "tipIll_Densita"
        Me.tipIll_Densita.TabStop = False
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Name = "Label45"
        '
        'cmbIll_Densita
        '
        Me.cmbIll_Densita.DisplayMember = "Text"
        Me.cmbIll_Densita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_Densita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_Densita.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_Densita.FormattingEnabled = True
        resources.ApplyResources(Me.cmbIll_Densita, "cmbIll_Densita")
        Me.cmbIll_Densita.Name = "cmbIll_Densita"
        Me.cmbIll_Densita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Panel_IlluminazioneAnalitica
        '
        Me.Panel_IlluminazioneAnalitica.Controls.Add(Me.GridListaIlluminazione)
        Me.Panel_IlluminazioneAnalitica.Controls.Add(Me.ToolStripListaIlluminazione)
        resources.ApplyResources(Me.Panel_IlluminazioneAnalitica, "Panel_IlluminazioneAnalitica")
        Me.Panel_IlluminazioneAnalitica.Name = "Panel_IlluminazioneAnalitica"
        '
        'GridListaIlluminazione
        '
        Me.GridListaIlluminazione.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.GridListaIlluminazione.AllowDrop = True
        GridBaseStyle9.Name = "Header"
        GridBaseStyle9.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.CellType = "Header"
        GridBaseStyle9.StyleInfo.Font.Bold = True
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle9.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle10.Name = "Standard"
        GridBaseStyle10.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle11.Name = "Column Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle12.Name = "Row Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle12.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridListaIlluminazione.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.GridListaIlluminazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridListaIlluminazione.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridListaIlluminazione.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridListaIlluminazione.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridListaIlluminazione.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridListaIlluminazione, "GridListaIlluminazione")
        Me.GridListaIlluminazione.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Top
        Me.GridListaIlluminazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridListaIlluminazione.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridListaIlluminazione.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridListaIlluminazione.Name = "GridListaIlluminazione"
        Me.GridListaIlluminazione.OptimizeInsertRemoveCells = True
        Me.GridListaIlluminazione.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridListaIlluminazione.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridListaIlluminazione.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridListaIlluminazione.SmartSizeBox = False
        Me.GridListaIlluminazione.ThemeName = "Office2007Silver"
        Me.GridListaIlluminazione.ThemesEnabled = True
        Me.GridListaIlluminazione.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'ToolStripListaIlluminazione
        '
        Me.ToolStripListaIlluminazione.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripListaIlluminazione, "ToolStripListaIlluminazione")
        Me.ToolStripListaIlluminazione.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripListaIlluminazione.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripSeparator1, Me.btnIlluminazione_Nuovo, Me.btnIlluminazione_Elimina})
        Me.ToolStripListaIlluminazione.Name = "ToolStripListaIlluminazione"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnIlluminazione_Nuovo
        '
        resources.ApplyResources(Me.btnIlluminazione_Nuovo, "btnIlluminazione_Nuovo")
        Me.btnIlluminazione_Nuovo.Name = "btnIlluminazione_Nuovo"
        '
        'btnIlluminazione_Elimina
        '
        resources.ApplyResources(Me.btnIlluminazione_Elimina, "btnIlluminazione_Elimina")
        Me.btnIlluminazione_Elimina.Name = "btnIlluminazione_Elimina"
        '
        'Panel_IlluminazioneTop
        '
        Me.Panel_IlluminazioneTop.Controls.Add(Me.tipIll_Assente)
        Me.Panel_IlluminazioneTop.Controls.Add(Me.chkIll_Assente)
        resources.ApplyResources(Me.Panel_IlluminazioneTop, "Panel_IlluminazioneTop")
        Me.Panel_IlluminazioneTop.Name = "Panel_IlluminazioneTop"
        '
        'tipIll_Assente
        '
        Me.tipIll_Assente.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIll_Assente, "tipIll_Assente")
        Me.tipIll_Assente.Name = "tipIll_Assente"
        Me.tipIll_Assente.TabStop = False
        '
        'chkIll_Assente
        '
        resources.ApplyResources(Me.chkIll_Assente, "chkIll_Assente")
        Me.chkIll_Assente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIll_Assente.Name = "chkIll_Assente"
        Me.chkIll_Assente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TabPageMacchinari
        '
        Me.TabPageMacchinari.Controls.Add(Me.Panel_Macchinari)
        Me.TabPageMacchinari.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.TabPageMacchinari, "TabPageMacchinari")
        Me.TabPageMacchinari.Name = "TabPageMacchinari"
        Me.TabPageMacchinari.UseVisualStyleBackColor = True
        '
        'Panel_Macchinari
        '
        resources.ApplyResources(Me.Panel_Macchinari, "Panel_Macchinari")
        Me.Panel_Macchinari.Controls.Add(Me.tipMaccAnalitico)
        Me.Panel_Macchinari.Controls.Add(Me.chkMacch_Analitica)
        Me.Panel_Macchinari.Controls.Add(Me.Label127)
        Me.Panel_Macchinari.Controls.Add(Me.GridMacchinariAccesi)
        Me.Panel_Macchinari.Controls.Add(Me.Panel_MacchinariForfettaria)
        Me.Panel_Macchinari.Controls.Add(Me.Panel_MacchinariAnalitica)
        Me.Panel_Macchinari.Name = "Panel_Macchinari"
        '
        'tipMaccAnalitico
        '
        Me.tipMaccAnalitico.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipMaccAnalitico, "tipMaccAnalitico")
        Me.tipMaccAnalitico.Name = "tipMaccAnalitico"
        Me.tipMaccAnalitico.TabStop = False
        '
        'chkMacch_Analitica
        '
        resources.ApplyResources(Me.chkMacch_Analitica, "chkMacch_Analitica")
        Me.chkMacch_Analitica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMacch_Analitica.Name = "chkMacch_Analitica"
        Me.chkMacch_Analitica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.BackColor = System.Drawing.Color.Transparent
        Me.Label127.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label127.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label127.Name = "Label127"
        '
        'GridMacchinariAccesi
        '
        Me.GridMacchinariAccesi.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.GridMacchinariAccesi.AllowDrop = True
        GridBaseStyle13.Name = "Header"
        GridBaseStyle13.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.CellType = "Header"
        GridBaseStyle13.StyleInfo.Font.Bold = True
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle13.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle14.Name = "Standard"
        GridBaseStyle14.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle14.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle15.Name = "Column Header"
        GridBaseStyle15.StyleInfo.BaseStyle = "Header"
        GridBaseStyle15.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle16.Name = "Row Header"
        GridBaseStyle16.StyleInfo.BaseStyle = "Header"
        GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle16.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridMacchinariAccesi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.GridMacchinariAccesi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridMacchinariAccesi.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridMacchinariAccesi.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridMacchinariAccesi.DefaultRowHeight = 18
        Me.GridMacchinariAccesi.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Top
        Me.GridMacchinariAccesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridMacchinariAccesi.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridMacchinariAccesi.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.GridMacchinariAccesi, "GridMacchinariAccesi")
        Me.GridMacchinariAccesi.Name = "GridMacchinariAccesi"
        Me.GridMacchinariAccesi.OptimizeInsertRemoveCells = True
        Me.GridMacchinariAccesi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridMacchinariAccesi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridMacchinariAccesi.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridMacchinariAccesi.SmartSizeBox = False
        Me.GridMacchinariAccesi.ThemeName = "Office2007Silver"
        Me.GridMacchinariAccesi.ThemesEnabled = True
        Me.GridMacchinariAccesi.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel_MacchinariForfettaria
        '
        Me.Panel_MacchinariForfettaria.Controls.Add(Me.tipMacch_Densita)
        Me.Panel_MacchinariForfettaria.Controls.Add(Me.Label47)
        Me.Panel_MacchinariForfettaria.Controls.Add(Me.cmbMacch_Densita)
        resources.ApplyResources(Me.Panel_MacchinariForfettaria, "Panel_MacchinariForfettaria")
        Me.Panel_MacchinariForfettaria.Name = "Panel_MacchinariForfettaria"
        '
        'tipMacch_Densita
        '
        Me.tipMacch_Densita.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipMacch_Densita, "tipMacch_Densita")
        Me.tipMacch_Densita.Name = "tipMacch_Densita"
        Me.tipMacch_Densita.TabStop = False
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Name = "Label47"
        '
        'cmbMacch_Densita
        '
        Me.cmbMacch_Densita.DisplayMember = "Text"
        Me.cmbMacch_Densita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMacch_Densita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMacch_Densita.ForeColor = System.Drawing.Color.Black
        Me.cmbMacch_Densita.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMacch_Densita, "cmbMacch_Densita")
        Me.cmbMacch_Densita.Name = "cmbMacch_Densita"
        Me.cmbMacch_Densita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Panel_MacchinariAnalitica
        '
        Me.Panel_MacchinariAnalitica.Controls.Add(Me.GridListaMacchinari)
        Me.Panel_MacchinariAnalitica.Controls.Add(Me.ToolStripListaMacchinari)
        resources.ApplyResources(Me.Panel_MacchinariAnalitica, "Panel_MacchinariAnalitica")
        Me.Panel_MacchinariAnalitica.Name = "Panel_MacchinariAnalitica"
        '
        'GridListaMacchinari
        '
        Me.GridListaMacchinari.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.GridListaMacchinari.AllowDrop = True
        GridBaseStyle17.Name = "Header"
        GridBaseStyle17.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle17.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle17.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle17.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle17.StyleInfo.CellType = "Header"
        GridBaseStyle17.StyleInfo.Font.Bold = True
        GridBaseStyle17.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle17.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle18.Name = "Standard"
        GridBaseStyle18.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle18.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle19.Name = "Column Header"
        GridBaseStyle19.StyleInfo.BaseStyle = "Header"
        GridBaseStyle19.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle20.Name = "Row Header"
        GridBaseStyle20.StyleInfo.BaseStyle = "Header"
        GridBaseStyle20.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle20.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridListaMacchinari.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle17, GridBaseStyle18, GridBaseStyle19, GridBaseStyle20})
        Me.GridListaMacchinari.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridListaMacchinari.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridListaMacchinari.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridListaMacchinari.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.GridListaMacchinari.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridListaMacchinari, "GridListaMacchinari")
        Me.GridListaMacchinari.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Top
        Me.GridListaMacchinari.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridListaMacchinari.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridListaMacchinari.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridListaMacchinari.Name = "GridListaMacchinari"
        Me.GridListaMacchinari.OptimizeInsertRemoveCells = True
        Me.GridListaMacchinari.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridListaMacchinari.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridListaMacchinari.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridListaMacchinari.SmartSizeBox = False
        Me.GridListaMacchinari.ThemeName = "Office2007Silver"
        Me.GridListaMacchinari.ThemesEnabled = True
        Me.GridListaMacchinari.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'ToolStripListaMacchinari
        '
        Me.ToolStripListaMacchinari.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripListaMacchinari, "ToolStripListaMacchinari")
        Me.ToolStripListaMacchinari.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripListaMacchinari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.btnMacchinari_Nuovo, Me.btnMacchinari_Elimina})
        Me.ToolStripListaMacchinari.Name = "ToolStripListaMacchinari"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnMacchinari_Nuovo
        '
        resources.ApplyResources(Me.btnMacchinari_Nuovo, "btnMacchinari_Nuovo")
        Me.btnMacchinari_Nuovo.Name = "btnMacchinari_Nuovo"
        '
        'btnMacchinari_Elimina
        '
        resources.ApplyResources(Me.btnMacchinari_Elimina, "btnMacchinari_Elimina")
        Me.btnMacchinari_Elimina.Name = "btnMacchinari_Elimina"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkMacch_Assenti)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'chkMacch_Assenti
        '
        resources.ApplyResources(Me.chkMacch_Assenti, "chkMacch_Assenti")
        Me.chkMacch_Assenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMacch_Assenti.Name = "chkMacch_Assenti"
        Me.chkMacch_Assenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TabPageAriaInfiltrazioni
        '
        resources.ApplyResources(Me.TabPageAriaInfiltrazioni, "TabPageAriaInfiltrazioni")
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.tipBF)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.LinkLabelCalcolaqv)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label56)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.PanelUmidita_C_PreUm)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.chkPreUm_ProgettoC)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.PanelTProgetto_C_PreRaff)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.chkPreRaff_ProgettoC)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label62)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label67)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label66)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.LinkLabelSuggerisci_qinf)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label63)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.txtPortataAria_Inf)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label64)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label65)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label60)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.txtBF)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label61)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.txtPortataAria_Est)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label59)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label58)
        Me.TabPageAriaInfiltrazioni.Controls.Add(Me.Label57)
        Me.TabPageAriaInfiltrazioni.Name = "TabPageAriaInfiltrazioni"
        Me.TabPageAriaInfiltrazioni.UseVisualStyleBackColor = True
        '
        'tipBF
        '
        Me.tipBF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipBF.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipBF, "tipBF")
        Me.tipBF.Name = "tipBF"
        Me.tipBF.TabStop = False
        '
        'LinkLabelCalcolaqv
        '
        resources.ApplyResources(Me.LinkLabelCalcolaqv, "LinkLabelCalcolaqv")
        Me.LinkLabelCalcolaqv.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelCalcolaqv.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCalcolaqv.Name = "LinkLabelCalcolaqv"
        Me.LinkLabelCalcolaqv.TabStop = True
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Name = "Label56"
        '
        'PanelUmidita_C_PreUm
        '
        Me.PanelUmidita_C_PreUm.Controls.Add(Me.Label73)
        Me.PanelUmidita_C_PreUm.Controls.Add(Me.Label74)
        Me.PanelUmidita_C_PreUm.Controls.Add(Me.Label72)
        Me.PanelUmidita_C_PreUm.Controls.Add(Me.txtUmidita_C_PreUm)
        resources.ApplyResources(Me.PanelUmidita_C_PreUm, "PanelUmidita_C_PreUm")
        Me.PanelUmidita_C_PreUm.Name = "PanelUmidita_C_PreUm"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label73.Name = "Label73"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label74.Name = "Label74"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label72.Name = "Label72"
        '
        'txtUmidita_C_PreUm
        '
        Me.txtUmidita_C_PreUm.AcceptsReturn = True
        Me.txtUmidita_C_PreUm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUmidita_C_PreUm.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtUmidita_C_PreUm, "txtUmidita_C_PreUm")
        Me.txtUmidita_C_PreUm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUmidita_C_PreUm.Name = "txtUmidita_C_PreUm"
        Me.txtUmidita_C_PreUm.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtUmidita_C_PreUm.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtUmidita_C_PreUm.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtUmidita_C_PreUm.ValoreMaxValidazione = 0
        Me.txtUmidita_C_PreUm.ValoreMinValidazione = 0
        '
        'chkPreUm_ProgettoC
        '
        resources.ApplyResources(Me.chkPreUm_ProgettoC, "chkPreUm_ProgettoC")
        Me.chkPreUm_ProgettoC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreUm_ProgettoC.Name = "chkPreUm_ProgettoC"
        Me.chkPreUm_ProgettoC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelTProgetto_C_PreRaff
        '
        Me.PanelTProgetto_C_PreRaff.Controls.Add(Me.Label69)
        Me.PanelTProgetto_C_PreRaff.Controls.Add(Me.Label68)
        Me.PanelTProgetto_C_PreRaff.Controls.Add(Me.txtTProgetto_C_PreRaff)
        Me.PanelTProgetto_C_PreRaff.Controls.Add(Me.Label50)
        resources.ApplyResources(Me.PanelTProgetto_C_PreRaff, "PanelTProgetto_C_PreRaff")
        Me.PanelTProgetto_C_PreRaff.Name = "PanelTProgetto_C_PreRaff"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.Name = "Label69"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Name = "Label68"
        '
        'txtTProgetto_C_PreRaff
        '
        Me.txtTProgetto_C_PreRaff.AcceptsReturn = True
        Me.txtTProgetto_C_PreRaff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTProgetto_C_PreRaff.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtTProgetto_C_PreRaff, "txtTProgetto_C_PreRaff")
        Me.txtTProgetto_C_PreRaff.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTProgetto_C_PreRaff.Name = "txtTProgetto_C_PreRaff"
        Me.txtTProgetto_C_PreRaff.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgetto_C_PreRaff.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTProgetto_C_PreRaff.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgetto_C_PreRaff.ValoreMaxValidazione = 0
        Me.txtTProgetto_C_PreRaff.ValoreMinValidazione = 0
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Name = "Label50"
        '
        'chkPreRaff_ProgettoC
        '
        resources.ApplyResources(Me.chkPreRaff_ProgettoC, "chkPreRaff_ProgettoC")
        Me.chkPreRaff_ProgettoC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreRaff_ProgettoC.Name = "chkPreRaff_ProgettoC"
        Me.chkPreRaff_ProgettoC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label62.Name = "Label62"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Name = "Label67"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.Name = "Label66"
        '
        'LinkLabelSuggerisci_qinf
        '
        resources.ApplyResources(Me.LinkLabelSuggerisci_qinf, "LinkLabelSuggerisci_qinf")
        Me.LinkLabelSuggerisci_qinf.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelSuggerisci_qinf.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSuggerisci_qinf.Name = "LinkLabelSuggerisci_qinf"
        Me.LinkLabelSuggerisci_qinf.TabStop = True
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label63.Name = "Label63"
        '
        'txtPortataAria_Inf
        '
        Me.txtPortataAria_Inf.AcceptsReturn = True
        Me.txtPortataAria_Inf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPortataAria_Inf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPortataAria_Inf.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtPortataAria_Inf, "txtPortataAria_Inf")
        Me.txtPortataAria_Inf.Name = "txtPortataAria_Inf"
        Me.txtPortataAria_Inf.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPortataAria_Inf.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPortataAria_Inf.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPortataAria_Inf.ValoreMaxValidazione = 0
        Me.txtPortataAria_Inf.ValoreMinValidazione = 0
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label64.Name = "Label64"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Name = "Label65"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Name = "Label60"
        '
        'txtBF
        '
        Me.txtBF.AcceptsReturn = True
        Me.txtBF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBF.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtBF, "txtBF")
        Me.txtBF.Name = "txtBF"
        Me.txtBF.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtBF.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtBF.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtBF.ValoreMaxValidazione = 0
        Me.txtBF.ValoreMinValidazione = 0
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Name = "Label61"
        '
        'txtPortataAria_Est
        '
        Me.txtPortataAria_Est.AcceptsReturn = True
        Me.txtPortataAria_Est.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPortataAria_Est.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPortataAria_Est.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtPortataAria_Est, "txtPortataAria_Est")
        Me.txtPortataAria_Est.Name = "txtPortataAria_Est"
        Me.txtPortataAria_Est.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtPortataAria_Est.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtPortataAria_Est.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtPortataAria_Est.ValoreMaxValidazione = 0
        Me.txtPortataAria_Est.ValoreMinValidazione = 0
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Name = "Label59"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.ForeColor = System.Drawing.Color.Gray
        Me.Label58.Name = "Label58"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.ForeColor = System.Drawing.Color.Gray
        Me.Label57.Name = "Label57"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Name = "Label41"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Name = "Label52"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Name = "Label40"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Name = "Label53"
        '
        'txtTProgetto_C
        '
        Me.txtTProgetto_C.AcceptsReturn = True
        Me.txtTProgetto_C.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTProgetto_C.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTProgetto_C.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtTProgetto_C, "txtTProgetto_C")
        Me.txtTProgetto_C.Name = "txtTProgetto_C"
        Me.txtTProgetto_C.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtTProgetto_C.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtTProgetto_C.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgetto_C.ValoreMaxValidazione = 0
        Me.txtTProgetto_C.ValoreMinValidazione = 0
        '
        'txtUmidita_C
        '
        Me.txtUmidita_C.AcceptsReturn = True
        Me.txtUmidita_C.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtUmidita_C.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUmidita_C.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtUmidita_C, "txtUmidita_C")
        Me.txtUmidita_C.Name = "txtUmidita_C"
        Me.txtUmidita_C.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtUmidita_C.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtUmidita_C.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtUmidita_C.ValoreMaxValidazione = 0
        Me.txtUmidita_C.ValoreMinValidazione = 0
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Name = "Label39"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Name = "Label54"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Name = "Label38"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Name = "Label55"
        '
        'PanelLocali
        '
        Me.PanelLocali.Controls.Add(Me.Label53)
        Me.PanelLocali.Controls.Add(Me.Label52)
        Me.PanelLocali.Controls.Add(Me.Label41)
        Me.PanelLocali.Controls.Add(Me.txtUmidita_C)
        Me.PanelLocali.Controls.Add(Me.Label54)
        Me.PanelLocali.Controls.Add(Me.Label55)
        Me.PanelLocali.Controls.Add(Me.Label40)
        Me.PanelLocali.Controls.Add(Me.txtTProgetto_C)
        Me.PanelLocali.Controls.Add(Me.Label39)
        Me.PanelLocali.Controls.Add(Me.Label38)
        resources.ApplyResources(Me.PanelLocali, "PanelLocali")
        Me.PanelLocali.Name = "PanelLocali"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlESTIVO, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelLocali, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ctrLOCALE_CARICOESTIVO
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrLOCALE_CARICOESTIVO"
        Me.TabControlESTIVO.ResumeLayout(False)
        Me.TabPagePersone.ResumeLayout(False)
        Me.TabPagePersone.PerformLayout()
        CType(Me.tipNPersone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipOccupazioneBreve, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipContemporaneita, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPersonePresenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageIlluminazione.ResumeLayout(False)
        Me.Panel_Illuminazione.ResumeLayout(False)
        Me.Panel_Illuminazione.PerformLayout()
        CType(Me.tipIllAnalitico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridIlluminazioneAccesa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_IlluminazioneForfettaria.ResumeLayout(False)
        Me.Panel_IlluminazioneForfettaria.PerformLayout()
        CType(Me.tipIll_Densita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_IlluminazioneAnalitica.ResumeLayout(False)
        Me.Panel_IlluminazioneAnalitica.PerformLayout()
        CType(Me.GridListaIlluminazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripListaIlluminazione.ResumeLayout(False)
        Me.ToolStripListaIlluminazione.PerformLayout()
        Me.Panel_IlluminazioneTop.ResumeLayout(False)
        Me.Panel_IlluminazioneTop.PerformLayout()
        CType(Me.tipIll_Assente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageMacchinari.ResumeLayout(False)
        Me.Panel_Macchinari.ResumeLayout(False)
        Me.Panel_Macchinari.PerformLayout()
        CType(Me.tipMaccAnalitico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridMacchinariAccesi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_MacchinariForfettaria.ResumeLayout(False)
        Me.Panel_MacchinariForfettaria.PerformLayout()
        CType(Me.tipMacch_Densita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_MacchinariAnalitica.ResumeLayout(False)
        Me.Panel_MacchinariAnalitica.PerformLayout()
        CType(Me.GridListaMacchinari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripListaMacchinari.ResumeLayout(False)
        Me.ToolStripListaMacchinari.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPageAriaInfiltrazioni.ResumeLayout(False)
        Me.TabPageAriaInfiltrazioni.PerformLayout()
        CType(Me.tipBF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUmidita_C_PreUm.ResumeLayout(False)
        Me.PanelUmidita_C_PreUm.PerformLayout()
        Me.PanelTProgetto_C_PreRaff.ResumeLayout(False)
        Me.PanelTProgetto_C_PreRaff.PerformLayout()
        Me.PanelLocali.ResumeLayout(False)
        Me.PanelLocali.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
