<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFirmaCombustibile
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrFirmaCombustibile))
        Me.PanelLetture = New System.Windows.Forms.Panel()
        Me.gridLetture = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip_Firma = New System.Windows.Forms.ToolStrip()
        Me.btnNuova_Firma = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungi_Firma = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica_Firma = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina_Firma = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImporta_Firma = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnEsporta_Firma = New System.Windows.Forms.ToolStripButton()
        Me.btnStampa_Firma = New System.Windows.Forms.ToolStripButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbMetodoLettura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCurva = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkGGAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkConoscoConsumoEnergia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelLetture.SuspendLayout()
        CType(Me.gridLetture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip_Firma.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLetture
        '
        Me.PanelLetture.Controls.Add(Me.Line2)
        Me.PanelLetture.Controls.Add(Me.PanelGrid)
        Me.PanelLetture.Controls.Add(Me.ToolStrip_Firma)
        Me.PanelLetture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLetture.Location = New System.Drawing.Point(0, 46)
        Me.PanelLetture.Name = "PanelLetture"
        Me.PanelLetture.Size = New System.Drawing.Size(1008, 548)
        Me.PanelLetture.TabIndex = 109
        '
        'gridLetture
        '
        Me.gridLetture.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.gridLetture.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle5.Name = "Row Header"
        GridBaseStyle5.StyleInfo.BaseStyle = "Header"
        GridBaseStyle5.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.Name = "Column Header"
        GridBaseStyle6.StyleInfo.BaseStyle = "Header"
        GridBaseStyle6.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridLetture.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle5, GridBaseStyle6})
        Me.gridLetture.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridLetture.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridLetture.DefaultGridBorderStyle = CType(2, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.gridLetture.DefaultRowHeight = 18
        Me.gridLetture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridLetture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridLetture.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.gridLetture.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridLetture.Location = New System.Drawing.Point(10, 10)
        Me.gridLetture.Name = "gridLetture"
        Me.gridLetture.OptimizeInsertRemoveCells = True
        Me.gridLetture.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridLetture.Properties.ColHeaders = False
        Me.gridLetture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridLetture.RowCount = 0
        Me.gridLetture.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridLetture.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridLetture.ShowColumnHeaders = False
        Me.gridLetture.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.gridLetture.Size = New System.Drawing.Size(949, 528)
        Me.gridLetture.SmartSizeBox = False
        Me.gridLetture.TabIndex = 91
        Me.gridLetture.ThemeName = "Office2007Silver"
        Me.gridLetture.ThemesEnabled = True
        '
        'ToolStrip_Firma
        '
        Me.ToolStrip_Firma.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip_Firma.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStrip_Firma.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Firma.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuova_Firma, Me.btnAggiungi_Firma, Me.btnDuplica_Firma, Me.btnElimina_Firma, Me.ToolStripSeparator1, Me.btnImporta_Firma, Me.ToolStripSeparator2, Me.btnEsporta_Firma, Me.btnStampa_Firma})
        Me.ToolStrip_Firma.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip_Firma.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_Firma.Name = "ToolStrip_Firma"
        Me.ToolStrip_Firma.Size = New System.Drawing.Size(39, 548)
        Me.ToolStrip_Firma.TabIndex = 92
        Me.ToolStrip_Firma.Text = "ToolStrip1"
        '
        'btnNuova_Firma
        '
        Me.btnNuova_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnNuova_Firma.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnNuova_Firma.Image = CType(resources.GetObject("btnNuova_Firma.Image"), System.Drawing.Image)
        Me.btnNuova_Firma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuova_Firma.Name = "btnNuova_Firma"
        Me.btnNuova_Firma.Size = New System.Drawing.Size(36, 34)
        Me.btnNuova_Firma.Text = ChrW(&HE107)
        Me.btnNuova_Firma.ToolTipText = "Nuova"
        '
        'btnAggiungi_Firma
        '
        Me.btnAggiungi_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAggiungi_Firma.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnAggiungi_Firma.Image = CType(resources.GetObject("btnAggiungi_Firma.Image"), System.Drawing.Image)
        Me.btnAggiungi_Firma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAggiungi_Firma.Name = "btnAggiungi_Firma"
        Me.btnAggiungi_Firma.Size = New System.Drawing.Size(36, 34)
        Me.btnAggiungi_Firma.Text = ChrW(&HE109)
        Me.btnAggiungi_Firma.ToolTipText = "Aggiungi"
        '
        'btnDuplica_Firma
        '
        Me.btnDuplica_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDuplica_Firma.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnDuplica_Firma.Image = CType(resources.GetObject("btnDuplica_Firma.Image"), System.Drawing.Image)
        Me.btnDuplica_Firma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDuplica_Firma.Name = "btnDuplica_Firma"
        Me.btnDuplica_Firma.Size = New System.Drawing.Size(36, 34)
        Me.btnDuplica_Firma.Text = "⚭"
        Me.btnDuplica_Firma.ToolTipText = "Duplica"
        '
        'btnElimina_Firma
        '
        Me.btnElimina_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnElimina_Firma.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnElimina_Firma.Image = CType(resources.GetObject("btnElimina_Firma.Image"), System.Drawing.Image)
        Me.btnElimina_Firma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnElimina_Firma.Name = "btnElimina_Firma"
        Me.btnElimina_Firma.Size = New System.Drawing.Size(36, 34)
        Me.btnElimina_Firma.Text = ChrW(&HE10A)
        Me.btnElimina_Firma.ToolTipText = "Elimina"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(36, 6)
        '
        'btnImporta_Firma
        '
        Me.btnImporta_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnImporta_Firma.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnImporta_Firma.Image = CType(resources.GetObject("btnImporta_Firma.Image"), System.Drawing.Image)
        Me.btnImporta_Firma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImporta_Firma.Name = "btnImporta_Firma"
        Me.btnImporta_Firma.Size = New System.Drawing.Size(36, 34)
        Me.btnImporta_Firma.Text = "⬇"
        Me.btnImporta_Firma.ToolTipText = "Importa"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(36, 6)
        '
        'btnEsporta_Firma
        '
        Me.btnEsporta_Firma.AutoToolTip = False
        Me.btnEsporta_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnEsporta_Firma.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnEsporta_Firma.Image = CType(resources.GetObject("btnEsporta_Firma.Image"), System.Drawing.Image)
        Me.btnEsporta_Firma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsporta_Firma.Name = "btnEsporta_Firma"
        Me.btnEsporta_Firma.Size = New System.Drawing.Size(36, 34)
        Me.btnEsporta_Firma.Text = ChrW(&HE105)
        Me.btnEsporta_Firma.ToolTipText = "Esporta i risultati in formato Excel compatibile"
        '
        'btnStampa_Firma
        '
        Me.btnStampa_Firma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnStampa_Firma.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.btnStampa_Firma.Image = CType(resources.GetObject("btnStampa_Firma.Image"), System.Drawing.Image)
        Me.btnStampa_Firma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampa_Firma.Name = "btnStampa_Firma"
        Me.btnStampa_Firma.Size = New System.Drawing.Size(36, 34)
        Me.btnStampa_Firma.Text = "▦"
        Me.btnStampa_Firma.ToolTipText = "Stampa"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbCombustibile)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbMetodoLettura)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbCurva)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkGGAuto)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkConoscoConsumoEnergia)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1008, 36)
        Me.FlowLayoutPanel1.TabIndex = 110
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 25)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = ChrW(&H87)
        '
        'cmbCombustibile
        '
        Me.cmbCombustibile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.ItemHeight = 19
        Me.cmbCombustibile.Location = New System.Drawing.Point(41, 8)
        Me.cmbCombustibile.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Size = New System.Drawing.Size(208, 25)
        Me.cmbCombustibile.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCombustibile.TabIndex = 0
        '
        'cmbMetodoLettura
        '
        Me.cmbMetodoLettura.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbMetodoLettura.DisplayMember = "Text"
        Me.cmbMetodoLettura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodoLettura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodoLettura.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbMetodoLettura.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodoLettura.FormattingEnabled = True
        Me.cmbMetodoLettura.ItemHeight = 19
        Me.cmbMetodoLettura.Location = New System.Drawing.Point(255, 8)
        Me.cmbMetodoLettura.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.cmbMetodoLettura.Name = "cmbMetodoLettura"
        Me.cmbMetodoLettura.Size = New System.Drawing.Size(170, 25)
        Me.cmbMetodoLettura.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbMetodoLettura.TabIndex = 2
        '
        'cmbCurva
        '
        Me.cmbCurva.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbCurva.DisplayMember = "Text"
        Me.cmbCurva.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCurva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurva.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbCurva.ForeColor = System.Drawing.Color.Black
        Me.cmbCurva.FormattingEnabled = True
        Me.cmbCurva.ItemHeight = 19
        Me.cmbCurva.Location = New System.Drawing.Point(431, 8)
        Me.cmbCurva.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.cmbCurva.Name = "cmbCurva"
        Me.cmbCurva.Size = New System.Drawing.Size(224, 25)
        Me.cmbCurva.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCurva.TabIndex = 1
        '
        'chkGGAuto
        '
        Me.chkGGAuto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkGGAuto.AutoSize = True
        Me.chkGGAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGGAuto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkGGAuto.Location = New System.Drawing.Point(661, 10)
        Me.chkGGAuto.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.chkGGAuto.Name = "chkGGAuto"
        Me.chkGGAuto.Size = New System.Drawing.Size(213, 20)
        Me.chkGGAuto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkGGAuto.TabIndex = 1
        Me.chkGGAuto.Text = "Calcolo automatico gradi giorno"
        Me.chkGGAuto.Visible = False
        '
        'chkConoscoConsumoEnergia
        '
        Me.chkConoscoConsumoEnergia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkConoscoConsumoEnergia.AutoSize = True
        Me.chkConoscoConsumoEnergia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkConoscoConsumoEnergia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkConoscoConsumoEnergia.Location = New System.Drawing.Point(880, 10)
        Me.chkConoscoConsumoEnergia.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.chkConoscoConsumoEnergia.Name = "chkConoscoConsumoEnergia"
        Me.chkConoscoConsumoEnergia.Size = New System.Drawing.Size(208, 20)
        Me.chkConoscoConsumoEnergia.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkConoscoConsumoEnergia.TabIndex = 3
        Me.chkConoscoConsumoEnergia.Text = "Inserisco il consumo energetico"
        Me.chkConoscoConsumoEnergia.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 36)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1008, 10)
        Me.Line1.TabIndex = 111
        Me.Line1.Text = "Line1"
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridLetture)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(39, 0)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelGrid.Size = New System.Drawing.Size(969, 548)
        Me.PanelGrid.TabIndex = 93
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(39, 0)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(3, 548)
        Me.Line2.TabIndex = 112
        Me.Line2.Text = "Line2"
        Me.Line2.VerticalLine = True
        '
        'ctrFirmaCombustibile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelLetture)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrFirmaCombustibile"
        Me.Size = New System.Drawing.Size(1008, 594)
        Me.PanelLetture.ResumeLayout(False)
        Me.PanelLetture.PerformLayout()
        CType(Me.gridLetture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Firma.ResumeLayout(False)
        Me.ToolStrip_Firma.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.PanelGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLetture As System.Windows.Forms.Panel
    Private WithEvents gridLetture As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip_Firma As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuova_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAggiungi_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDuplica_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImporta_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnEsporta_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStampa_Firma As System.Windows.Forms.ToolStripButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbMetodoLettura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbCurva As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents chkGGAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkConoscoConsumoEnergia As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line

End Class
