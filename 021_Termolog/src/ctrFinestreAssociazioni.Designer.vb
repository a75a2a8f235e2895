<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFinestreAssociazioni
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrFinestreAssociazioni))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.trvStruR = New System.Windows.Forms.TreeView()
        Me.PanelCassonettiSottofinestre = New System.Windows.Forms.Panel()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.chkAutoSottoFinestra = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAutoCassonetoo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHSottofinestra = New System.Windows.Forms.NumericUpDown()
        Me.txtHCassonetto = New System.Windows.Forms.NumericUpDown()
        Me.txtLSottofinestra = New System.Windows.Forms.NumericUpDown()
        Me.txtLCassonetto = New System.Windows.Forms.NumericUpDown()
        Me.cmbSottoFinestra = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnModifica_sottofinestra = New DevComponents.DotNetBar.ButtonX()
        Me.btnCerca_sottofinestra = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNuovo_sottofinestra = New DevComponents.DotNetBar.ButtonX()
        Me.cmbCassonetto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnModifica_cassonetto = New DevComponents.DotNetBar.ButtonX()
        Me.btnCerca_cassonetto = New DevComponents.DotNetBar.ButtonX()
        Me._Label1_36 = New System.Windows.Forms.Label()
        Me.btnNuovo_cassonetto = New DevComponents.DotNetBar.ButtonX()
        Me.PanelPontiTermici = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GridElementiSopra = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStripAssociazioni = New System.Windows.Forms.ToolStrip()
        Me.butAggiungi_Associazione = New System.Windows.Forms.ToolStripButton()
        Me.btnDopo = New System.Windows.Forms.ToolStripButton()
        Me.btnPrima = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.butElimina_Associazione = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLAuto = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.cmbSerramenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelCassonettiSottofinestre.SuspendLayout()
        CType(Me.txtHSottofinestra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHCassonetto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLSottofinestra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLCassonetto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPontiTermici.SuspendLayout()
        CType(Me.GridElementiSopra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripAssociazioni.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvStruR
        '
        Me.trvStruR.AllowDrop = True
        resources.ApplyResources(Me.trvStruR, "trvStruR")
        Me.trvStruR.FullRowSelect = True
        Me.trvStruR.HideSelection = False
        Me.trvStruR.Name = "trvStruR"
        Me.trvStruR.ShowRootLines = False
        '
        'PanelCassonettiSottofinestre
        '
        Me.PanelCassonettiSottofinestre.BackColor = System.Drawing.Color.White
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.LabelX3)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.chkAutoSottoFinestra)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.chkAutoCassonetoo)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.Label5)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.Label4)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.Label3)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.Label2)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.txtHSottofinestra)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.txtHCassonetto)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.txtLSottofinestra)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.txtLCassonetto)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.cmbSottoFinestra)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.btnModifica_sottofinestra)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.btnCerca_sottofinestra)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.Label1)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.btnNuovo_sottofinestra)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.cmbCassonetto)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.btnModifica_cassonetto)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.btnCerca_cassonetto)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me._Label1_36)
        Me.PanelCassonettiSottofinestre.Controls.Add(Me.btnNuovo_cassonetto)
        resources.ApplyResources(Me.PanelCassonettiSottofinestre, "PanelCassonettiSottofinestre")
        Me.PanelCassonettiSottofinestre.Name = "PanelCassonettiSottofinestre"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX3, "LabelX3")
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingLeft = 10
        '
        'chkAutoSottoFinestra
        '
        Me.chkAutoSottoFinestra.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAutoSottoFinestra.CheckBoxImageChecked = My.Resources.Resources.lock_16
        Me.chkAutoSottoFinestra.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        Me.chkAutoSottoFinestra.Checked = True
        Me.chkAutoSottoFinestra.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoSottoFinestra.CheckValue = "Y"
        resources.ApplyResources(Me.chkAutoSottoFinestra, "chkAutoSottoFinestra")
        Me.chkAutoSottoFinestra.Name = "chkAutoSottoFinestra"
        Me.chkAutoSottoFinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkAutoCassonetoo
        '
        Me.chkAutoCassonetoo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAutoCassonetoo.CheckBoxImageChecked = My.Resources.Resources.lock_16
        Me.chkAutoCassonetoo.CheckBoxImageUnChecked = My.Resources.Resources.unlock_16
        Me.chkAutoCassonetoo.Checked = True
        Me.chkAutoCassonetoo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoCassonetoo.CheckValue = "Y"
        resources.ApplyResources(Me.chkAutoCassonetoo, "chkAutoCassonetoo")
        Me.chkAutoCassonetoo.Name = "chkAutoCassonetoo"
        Me.chkAutoCassonetoo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'txtHSottofinestra
        '
        Me.txtHSottofinestra.BackColor = System.Drawing.SystemColors.Window
        Me.txtHSottofinestra.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtHSottofinestra.DecimalPlaces = 2
        resources.ApplyResources(Me.txtHSottofinestra, "txtHSottofinestra")
        Me.txtHSottofinestra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHSottofinestra.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtHSottofinestra.Name = "txtHSottofinestra"
        '
        'txtHCassonetto
        '
        Me.txtHCassonetto.BackColor = System.Drawing.SystemColors.Window
        Me.txtHCassonetto.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtHCassonetto.DecimalPlaces = 2
        resources.ApplyResources(Me.txtHCassonetto, "txtHCassonetto")
        Me.txtHCassonetto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHCassonetto.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtHCassonetto.Name = "txtHCassonetto"
        '
        'txtLSottofinestra
        '
        Me.txtLSottofinestra.BackColor = System.Drawing.SystemColors.Window
        Me.txtLSottofinestra.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtLSottofinestra.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLSottofinestra, "txtLSottofinestra")
        Me.txtLSottofinestra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLSottofinestra.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtLSottofinestra.Name = "txtLSottofinestra"
        '
        'txtLCassonetto
        '
        Me.txtLCassonetto.BackColor = System.Drawing.SystemColors.Window
        Me.txtLCassonetto.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtLCassonetto.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLCassonetto, "txtLCassonetto")
        Me.txtLCassonetto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLCassonetto.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtLCassonetto.Name = "txtLCassonetto"
        '
        'cmbSottoFinestra
        '
        Me.cmbSottoFinestra.DisplayMember = "Text"
        Me.cmbSottoFinestra.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSottoFinestra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSottoFinestra.DropDownWidth = 400
        resources.ApplyResources(Me.cmbSottoFinestra, "cmbSottoFinestra")
        Me.cmbSottoFinestra.ForeColor = System.Drawing.Color.Black
        Me.cmbSottoFinestra.FormattingEnabled = True
        Me.cmbSottoFinestra.Name = "cmbSottoFinestra"
        Me.cmbSottoFinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnModifica_sottofinestra
        '
        Me.btnModifica_sottofinestra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnModifica_sottofinestra.BackColor = System.Drawing.Color.White
        Me.btnModifica_sottofinestra.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnModifica_sottofinestra.Image = My.Resources.Resources.modifica_16
        resources.ApplyResources(Me.btnModifica_sottofinestra, "btnModifica_sottofinestra")
        Me.btnModifica_sottofinestra.Name = "btnModifica_sottofinestra"
        Me.btnModifica_sottofinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnCerca_sottofinestra
        '
        Me.btnCerca_sottofinestra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCerca_sottofinestra.BackColor = System.Drawing.Color.White
        Me.btnCerca_sottofinestra.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCerca_sottofinestra.Image = CType(resources.GetObject("btnCerca_sottofinestra.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCerca_sottofinestra, "btnCerca_sottofinestra")
        Me.btnCerca_sottofinestra.Name = "btnCerca_sottofinestra"
        Me.btnCerca_sottofinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'btnNuovo_sottofinestra
        '
        Me.btnNuovo_sottofinestra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo_sottofinestra.BackColor = System.Drawing.Color.White
        Me.btnNuovo_sottofinestra.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNuovo_sottofinestra.Image = My.Resources.Resources.aggiungi_map16
        resources.ApplyResources(Me.btnNuovo_sottofinestra, "btnNuovo_sottofinestra")
        Me.btnNuovo_sottofinestra.Name = "btnNuovo_sottofinestra"
        Me.btnNuovo_sottofinestra.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbCassonetto
        '
        Me.cmbCassonetto.DisplayMember = "Text"
        Me.cmbCassonetto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCassonetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCassonetto.DropDownWidth = 400
        resources.ApplyResources(Me.cmbCassonetto, "cmbCassonetto")
        Me.cmbCassonetto.ForeColor = System.Drawing.Color.Black
        Me.cmbCassonetto.FormattingEnabled = True
        Me.cmbCassonetto.Name = "cmbCassonetto"
        Me.cmbCassonetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnModifica_cassonetto
        '
        Me.btnModifica_cassonetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnModifica_cassonetto.BackColor = System.Drawing.Color.White
        Me.btnModifica_cassonetto.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnModifica_cassonetto.Image = My.Resources.Resources.modifica_16
        resources.ApplyResources(Me.btnModifica_cassonetto, "btnModifica_cassonetto")
        Me.btnModifica_cassonetto.Name = "btnModifica_cassonetto"
        Me.btnModifica_cassonetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'btnCerca_cassonetto
        '
        Me.btnCerca_cassonetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCerca_cassonetto.BackColor = System.Drawing.Color.White
        Me.btnCerca_cassonetto.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCerca_cassonetto.Image = CType(resources.GetObject("btnCerca_cassonetto.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCerca_cassonetto, "btnCerca_cassonetto")
        Me.btnCerca_cassonetto.Name = "btnCerca_cassonetto"
        Me.btnCerca_cassonetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        '_Label1_36
        '
        resources.ApplyResources(Me._Label1_36, "_Label1_36")
        Me._Label1_36.BackColor = System.Drawing.Color.White
        Me._Label1_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_36.Name = "_Label1_36"
        '
        'btnNuovo_cassonetto
        '
        Me.btnNuovo_cassonetto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo_cassonetto.BackColor = System.Drawing.Color.White
        Me.btnNuovo_cassonetto.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnNuovo_cassonetto.Image = My.Resources.Resources.aggiungi_map16
        resources.ApplyResources(Me.btnNuovo_cassonetto, "btnNuovo_cassonetto")
        Me.btnNuovo_cassonetto.Name = "btnNuovo_cassonetto"
        Me.btnNuovo_cassonetto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelPontiTermici
        '
        Me.PanelPontiTermici.BackColor = System.Drawing.Color.White
        Me.PanelPontiTermici.Controls.Add(Me.Label6)
        Me.PanelPontiTermici.Controls.Add(Me.GridElementiSopra)
        Me.PanelPontiTermici.Controls.Add(Me.ToolStripAssociazioni)
        Me.PanelPontiTermici.Controls.Add(Me.SplitContainer1)
        Me.PanelPontiTermici.Controls.Add(Me.LabelX2)
        resources.ApplyResources(Me.PanelPontiTermici, "PanelPontiTermici")
        Me.PanelPontiTermici.Name = "PanelPontiTermici"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'GridElementiSopra
        '
        Me.GridElementiSopra.AllowDrop = True
        Me.GridElementiSopra.BackColor = System.Drawing.Color.White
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
        Me.GridElementiSopra.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridElementiSopra.ColCount = 5
        Me.GridElementiSopra.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridElementiSopra.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDropTarget) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridElementiSopra.DefaultColWidth = 38
        Me.GridElementiSopra.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridElementiSopra.DefaultRowHeight = 18
        Me.GridElementiSopra.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        resources.ApplyResources(Me.GridElementiSopra, "GridElementiSopra")
        Me.GridElementiSopra.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridElementiSopra.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.GridElementiSopra.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        Me.GridElementiSopra.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridElementiSopra.Name = "GridElementiSopra"
        Me.GridElementiSopra.OptimizeInsertRemoveCells = True
        Me.GridElementiSopra.RowCount = 7
        Me.GridElementiSopra.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridElementiSopra.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeContent
        Me.GridElementiSopra.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridElementiSopra.SmartSizeBox = False
        Me.GridElementiSopra.ThemeName = "Office2007Silver"
        Me.GridElementiSopra.ThemesEnabled = True
        Me.GridElementiSopra.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ToolStripAssociazioni
        '
        resources.ApplyResources(Me.ToolStripAssociazioni, "ToolStripAssociazioni")
        Me.ToolStripAssociazioni.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripAssociazioni.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butAggiungi_Associazione, Me.btnDopo, Me.btnPrima, Me.ToolStripSeparator3, Me.butElimina_Associazione, Me.ToolStripSeparator1, Me.btnLAuto, Me.ToolStripSeparator2, Me.btnHelp})
        Me.ToolStripAssociazioni.Name = "ToolStripAssociazioni"
        '
        'butAggiungi_Associazione
        '
        Me.butAggiungi_Associazione.Image = My.Resources.Resources.Add_16x16
        resources.ApplyResources(Me.butAggiungi_Associazione, "butAggiungi_Associazione")
        Me.butAggiungi_Associazione.Name = "butAggiungi_Associazione"
        '
        'btnDopo
        '
        Me.btnDopo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDopo.Image = My.Resources.Resources._112_DownArrowLong_Grey_16x16_72
        resources.ApplyResources(Me.btnDopo, "btnDopo")
        Me.btnDopo.Name = "btnDopo"
        '
        'btnPrima
        '
        Me.btnPrima.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrima.Image = My.Resources.Resources._112_UpArrowLong_Grey_16x16_72
        resources.ApplyResources(Me.btnPrima, "btnPrima")
        Me.btnPrima.Name = "btnPrima"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'butElimina_Associazione
        '
        resources.ApplyResources(Me.butElimina_Associazione, "butElimina_Associazione")
        Me.butElimina_Associazione.Name = "butElimina_Associazione"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnLAuto
        '
        Me.btnLAuto.Checked = True
        Me.btnLAuto.CheckOnClick = True
        Me.btnLAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnLAuto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.btnLAuto, "btnLAuto")
        Me.btnLAuto.Name = "btnLAuto"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvStruR)
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX2, "LabelX2")
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingLeft = 10
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.Panel1)
        Me.PanelLeft.Controls.Add(Me.PanelCassonettiSottofinestre)
        Me.PanelLeft.Controls.Add(Me.PanelPontiTermici)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.Name = "PanelLeft"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Controls.Add(Me.cmbSerramenti)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.PaddingLeft = 10
        '
        'cmbSerramenti
        '
        Me.cmbSerramenti.DisplayMember = "Text"
        Me.cmbSerramenti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSerramenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerramenti.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSerramenti, "cmbSerramenti")
        Me.cmbSerramenti.Name = "cmbSerramenti"
        Me.cmbSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.BackColor = System.Drawing.Color.White
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ctrFinestreAssociazioni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelLeft)
        Me.Name = "ctrFinestreAssociazioni"
        Me.PanelCassonettiSottofinestre.ResumeLayout(False)
        Me.PanelCassonettiSottofinestre.PerformLayout()
        CType(Me.txtHSottofinestra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHCassonetto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLSottofinestra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLCassonetto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPontiTermici.ResumeLayout(False)
        Me.PanelPontiTermici.PerformLayout()
        CType(Me.GridElementiSopra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripAssociazioni.ResumeLayout(False)
        Me.ToolStripAssociazioni.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents trvStruR As System.Windows.Forms.TreeView
    Friend WithEvents PanelCassonettiSottofinestre As System.Windows.Forms.Panel
    Friend WithEvents GridElementiSopra As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStripAssociazioni As System.Windows.Forms.ToolStrip
    Friend WithEvents butAggiungi_Associazione As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDopo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrima As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents butElimina_Associazione As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbSottoFinestra As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnModifica_sottofinestra As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCerca_sottofinestra As DevComponents.DotNetBar.ButtonX
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNuovo_sottofinestra As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbCassonetto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnModifica_cassonetto As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCerca_cassonetto As DevComponents.DotNetBar.ButtonX
    Public WithEvents _Label1_36 As System.Windows.Forms.Label
    Friend WithEvents btnNuovo_cassonetto As DevComponents.DotNetBar.ButtonX
    Public WithEvents txtHSottofinestra As System.Windows.Forms.NumericUpDown
    Public WithEvents txtHCassonetto As System.Windows.Forms.NumericUpDown
    Public WithEvents txtLSottofinestra As System.Windows.Forms.NumericUpDown
    Public WithEvents txtLCassonetto As System.Windows.Forms.NumericUpDown
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelPontiTermici As System.Windows.Forms.Panel
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbSerramenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkAutoSottoFinestra As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAutoCassonetoo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLAuto As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX

End Class
