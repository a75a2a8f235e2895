Partial Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Binding1 As Syncfusion.Windows.Forms.Diagram.Binding = New Syncfusion.Windows.Forms.Diagram.Binding()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSI_Schema))
        Me.Diagram1 = New Syncfusion.Windows.Forms.Diagram.Controls.Diagram(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AttivaUnCircuitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisattivaIlCircuitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiungiUnCircuitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.VaiAllelementoSelezionatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Model1 = New Syncfusion.Windows.Forms.Diagram.Model(Me.components)
        Me.PanelToolbarTop = New System.Windows.Forms.Panel()
        Me.btnAggiungiImpianto = New DevComponents.DotNetBar.ButtonX()
        Me.btnRefresh = New DevComponents.DotNetBar.ButtonX()
        Me.txtNumElementiPerPagina = New System.Windows.Forms.NumericUpDown()
        Me.lblMostra = New System.Windows.Forms.Label()
        Me.cmbServizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn4 = New DevComponents.DotNetBar.ButtonX()
        Me.btn5 = New DevComponents.DotNetBar.ButtonX()
        Me.btn6 = New DevComponents.DotNetBar.ButtonX()
        Me.btn1 = New DevComponents.DotNetBar.ButtonX()
        Me.btn2 = New DevComponents.DotNetBar.ButtonX()
        Me.btn3 = New DevComponents.DotNetBar.ButtonX()
        Me.btn10 = New DevComponents.DotNetBar.ButtonX()
        Me.btn11 = New DevComponents.DotNetBar.ButtonX()
        Me.btn12 = New DevComponents.DotNetBar.ButtonX()
        Me.btn7 = New DevComponents.DotNetBar.ButtonX()
        Me.btn8 = New DevComponents.DotNetBar.ButtonX()
        Me.btn9 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelTitoloTop = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SpostaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.Diagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.Model1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolbarTop.SuspendLayout()
        CType(Me.txtNumElementiPerPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitoloTop.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Diagram1
        '
        Me.Diagram1.BackColor = System.Drawing.Color.DarkGray
        Binding1.DefaultConnector = Nothing
        Binding1.DefaultNode = Nothing
        Binding1.Diagram = Me.Diagram1
        Binding1.Id = Nothing
        Binding1.Label = CType(resources.GetObject("Binding1.Label"), System.Collections.Generic.List(Of String))
        Binding1.ParentId = Nothing
        Me.Diagram1.Binding = Binding1
        Me.Diagram1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Diagram1.Controller.Constraint = Syncfusion.Windows.Forms.Diagram.Constraints.Default
        Me.Diagram1.Controller.DefaultConnectorTool = Syncfusion.Windows.Forms.Diagram.ConnectorTool.NormalConnector
        Me.Diagram1.Controller.PasteOffset = New System.Drawing.SizeF(10.0!, 10.0!)
        Me.Diagram1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Diagram1.EnableTouchMode = False
        Me.Diagram1.LayoutManager = Nothing
        Me.Diagram1.Location = New System.Drawing.Point(42, 81)
        Me.Diagram1.Model = Me.Model1
        Me.Diagram1.Name = "Diagram1"
        Me.Diagram1.ScrollVirtualBounds = CType(resources.GetObject("Diagram1.ScrollVirtualBounds"), System.Drawing.RectangleF)
        Me.Diagram1.Size = New System.Drawing.Size(1140, 378)
        Me.Diagram1.SmartSizeBox = False
        Me.Diagram1.TabIndex = 0
        Me.Diagram1.Text = "Diagram1"
        Me.Diagram1.View.ClientRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.Diagram1.View.Controller = Me.Diagram1.Controller
        Me.Diagram1.View.Grid.Color = System.Drawing.Color.Silver
        Me.Diagram1.View.Grid.MinPixelSpacing = 4.0!
        Me.Diagram1.View.Grid.Visible = False
        Me.Diagram1.View.PageBorderStyle.BorderColor = System.Drawing.Color.Silver
        Me.Diagram1.View.ScrollVirtualBounds = CType(resources.GetObject("resource.ScrollVirtualBounds"), System.Drawing.RectangleF)
        Me.Diagram1.View.ZoomType = Syncfusion.Windows.Forms.Diagram.ZoomType.Center
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaToolStripMenuItem, Me.ToolStripMenuItem3, Me.SpostaToolStripMenuItem, Me.ToolStripMenuItem4, Me.AttivaUnCircuitoToolStripMenuItem, Me.DisattivaIlCircuitoToolStripMenuItem, Me.AggiungiUnCircuitoToolStripMenuItem, Me.ToolStripMenuItem2, Me.VaiAllelementoSelezionatoToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnnullaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(255, 218)
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        Me.EliminaToolStripMenuItem.Size = New System.Drawing.Size(254, 24)
        Me.EliminaToolStripMenuItem.Text = "Elimina"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(251, 6)
        '
        'AttivaUnCircuitoToolStripMenuItem
        '
        Me.AttivaUnCircuitoToolStripMenuItem.Name = "AttivaUnCircuitoToolStripMenuItem"
        Me.AttivaUnCircuitoToolStripMenuItem.Size = New System.Drawing.Size(254, 24)
        Me.AttivaUnCircuitoToolStripMenuItem.Text = "Attiva un circuito..."
        '
        'DisattivaIlCircuitoToolStripMenuItem
        '
        Me.DisattivaIlCircuitoToolStripMenuItem.Name = "DisattivaIlCircuitoToolStripMenuItem"
        Me.DisattivaIlCircuitoToolStripMenuItem.Size = New System.Drawing.Size(254, 24)
        Me.DisattivaIlCircuitoToolStripMenuItem.Text = "Disattiva il circuito"
        '
        'AggiungiUnCircuitoToolStripMenuItem
        '
        Me.AggiungiUnCircuitoToolStripMenuItem.Name = "AggiungiUnCircuitoToolStripMenuItem"
        Me.AggiungiUnCircuitoToolStripMenuItem.Size = New System.Drawing.Size(254, 24)
        Me.AggiungiUnCircuitoToolStripMenuItem.Text = "Aggiungi un circuito"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(251, 6)
        '
        'VaiAllelementoSelezionatoToolStripMenuItem
        '
        Me.VaiAllelementoSelezionatoToolStripMenuItem.Name = "VaiAllelementoSelezionatoToolStripMenuItem"
        Me.VaiAllelementoSelezionatoToolStripMenuItem.Size = New System.Drawing.Size(254, 24)
        Me.VaiAllelementoSelezionatoToolStripMenuItem.Text = "Vai all'elemento selezionato..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(251, 6)
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        Me.AnnullaToolStripMenuItem.Size = New System.Drawing.Size(254, 24)
        Me.AnnullaToolStripMenuItem.Text = "Annulla"
        '
        'Model1
        '
        Me.Model1.AlignmentType = Syncfusion.Windows.Forms.Diagram.AlignmentType.Left
        Me.Model1.BackgroundStyle.PathBrushStyle = Syncfusion.Windows.Forms.Diagram.PathGradientBrushStyle.Rectangle
        Me.Model1.DocumentScale.DisplayName = "No Scale"
        Me.Model1.DocumentScale.Height = 1.0!
        Me.Model1.DocumentScale.Width = 1.0!
        Me.Model1.DocumentSize.Height = 1169.0!
        Me.Model1.DocumentSize.Width = 827.0!
        Me.Model1.LineStyle.DashPattern = Nothing
        Me.Model1.LineStyle.LineColor = System.Drawing.Color.Black
        Me.Model1.LogicalSize = New System.Drawing.SizeF(827.0!, 1169.0!)
        Me.Model1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 0)
        Me.Model1.RenderingStyle.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.Model1.RenderingStyle.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.Model1.RenderingStyle.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Me.Model1.ShadowStyle.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Model1.ShadowStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        '
        'PanelToolbarTop
        '
        Me.PanelToolbarTop.BackColor = System.Drawing.Color.White
        Me.PanelToolbarTop.Controls.Add(Me.btnAggiungiImpianto)
        Me.PanelToolbarTop.Controls.Add(Me.btnRefresh)
        Me.PanelToolbarTop.Controls.Add(Me.txtNumElementiPerPagina)
        Me.PanelToolbarTop.Controls.Add(Me.lblMostra)
        Me.PanelToolbarTop.Controls.Add(Me.cmbServizio)
        Me.PanelToolbarTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbarTop.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelToolbarTop.Location = New System.Drawing.Point(10, 10)
        Me.PanelToolbarTop.Name = "PanelToolbarTop"
        Me.PanelToolbarTop.Size = New System.Drawing.Size(1204, 42)
        Me.PanelToolbarTop.TabIndex = 1
        Me.PanelToolbarTop.Visible = False
        '
        'btnAggiungiImpianto
        '
        Me.btnAggiungiImpianto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiungiImpianto.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAggiungiImpianto.FocusCuesEnabled = False
        Me.btnAggiungiImpianto.Location = New System.Drawing.Point(31, 10)
        Me.btnAggiungiImpianto.Name = "btnAggiungiImpianto"
        Me.btnAggiungiImpianto.Size = New System.Drawing.Size(32, 25)
        Me.btnAggiungiImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAggiungiImpianto.Symbol = "59392"
        Me.btnAggiungiImpianto.SymbolColor = System.Drawing.Color.Gray
        Me.btnAggiungiImpianto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAggiungiImpianto.SymbolSize = 16.0!
        Me.btnAggiungiImpianto.TabIndex = 6
        Me.btnAggiungiImpianto.Tooltip = "Aggiunge un circuito (dal terminale fino al generatore)"
        Me.ToolTip1.SetToolTip(Me.btnAggiungiImpianto, "Mostra le precedenti unità immobiliari")
        '
        'btnRefresh
        '
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRefresh.FocusCuesEnabled = False
        Me.btnRefresh.Location = New System.Drawing.Point(3, 10)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(32, 25)
        Me.btnRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRefresh.Symbol = "58919"
        Me.btnRefresh.SymbolColor = System.Drawing.Color.Gray
        Me.btnRefresh.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRefresh.SymbolSize = 16.0!
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Tooltip = "Aggiorna la visualizzazione (esegue anche uno zoom tutto)"
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Mostra le precedenti unità immobiliari")
        '
        'txtNumElementiPerPagina
        '
        Me.txtNumElementiPerPagina.Location = New System.Drawing.Point(377, 10)
        Me.txtNumElementiPerPagina.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtNumElementiPerPagina.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumElementiPerPagina.Name = "txtNumElementiPerPagina"
        Me.txtNumElementiPerPagina.Size = New System.Drawing.Size(44, 25)
        Me.txtNumElementiPerPagina.TabIndex = 4
        Me.txtNumElementiPerPagina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtNumElementiPerPagina, "Numero di unità immobiliari visualizzate contemporaneamente")
        Me.txtNumElementiPerPagina.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'lblMostra
        '
        Me.lblMostra.AutoSize = True
        Me.lblMostra.Location = New System.Drawing.Point(427, 13)
        Me.lblMostra.Name = "lblMostra"
        Me.lblMostra.Size = New System.Drawing.Size(37, 19)
        Me.lblMostra.TabIndex = 3
        Me.lblMostra.Text = "Da a"
        '
        'cmbServizio
        '
        Me.cmbServizio.DisplayMember = "Text"
        Me.cmbServizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServizio.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio.FormattingEnabled = True
        Me.cmbServizio.ItemHeight = 19
        Me.cmbServizio.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4})
        Me.cmbServizio.Location = New System.Drawing.Point(84, 10)
        Me.cmbServizio.Name = "cmbServizio"
        Me.cmbServizio.Size = New System.Drawing.Size(204, 25)
        Me.cmbServizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbServizio.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbServizio, "Seleziona i servizi che vuoi visualizzare")
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Riscaldamento"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "ACS"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Raffrescamento"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Fotovoltaico"
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAvanti.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAvanti.FocusCuesEnabled = False
        Me.btnAvanti.Location = New System.Drawing.Point(0, 0)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(32, 414)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.Symbol = "58824"
        Me.btnAvanti.SymbolColor = System.Drawing.Color.Gray
        Me.btnAvanti.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnAvanti.SymbolSize = 16.0!
        Me.btnAvanti.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnAvanti, "Mostra le prossime unità immobiliari")
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnIndietro.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnIndietro.FocusCuesEnabled = False
        Me.btnIndietro.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(32, 414)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnIndietro.Symbol = "58820"
        Me.btnIndietro.SymbolColor = System.Drawing.Color.Gray
        Me.btnIndietro.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnIndietro.SymbolSize = 16.0!
        Me.btnIndietro.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnIndietro, "Mostra le precedenti unità immobiliari")
        '
        'btn4
        '
        Me.btn4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn4.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn4.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn4.FocusCuesEnabled = False
        Me.btn4.Location = New System.Drawing.Point(459, 3)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(32, 30)
        Me.btn4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn4.Symbol = "58820"
        Me.btn4.SymbolColor = System.Drawing.Color.Gray
        Me.btn4.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn4.SymbolSize = 16.0!
        Me.btn4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btn4, "Mostra le precedenti unità immobiliari")
        '
        'btn5
        '
        Me.btn5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn5.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn5.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn5.FocusCuesEnabled = False
        Me.btn5.Location = New System.Drawing.Point(497, 3)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(32, 30)
        Me.btn5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn5.Symbol = "58820"
        Me.btn5.SymbolColor = System.Drawing.Color.Gray
        Me.btn5.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn5.SymbolSize = 16.0!
        Me.btn5.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btn5, "Mostra le precedenti unità immobiliari")
        '
        'btn6
        '
        Me.btn6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn6.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn6.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn6.FocusCuesEnabled = False
        Me.btn6.Location = New System.Drawing.Point(535, 3)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(32, 30)
        Me.btn6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn6.Symbol = "58820"
        Me.btn6.SymbolColor = System.Drawing.Color.Gray
        Me.btn6.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn6.SymbolSize = 16.0!
        Me.btn6.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btn6, "Mostra le precedenti unità immobiliari")
        '
        'btn1
        '
        Me.btn1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn1.Checked = True
        Me.btn1.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn1.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn1.FocusCuesEnabled = False
        Me.btn1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn1.Location = New System.Drawing.Point(345, 3)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(32, 30)
        Me.btn1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn1.SymbolColor = System.Drawing.Color.Gray
        Me.btn1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn1.SymbolSize = 16.0!
        Me.btn1.TabIndex = 6
        Me.btn1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.btn1, "Mostra le precedenti unità immobiliari")
        '
        'btn2
        '
        Me.btn2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn2.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn2.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn2.FocusCuesEnabled = False
        Me.btn2.Location = New System.Drawing.Point(383, 3)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(32, 30)
        Me.btn2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn2.Symbol = "58820"
        Me.btn2.SymbolColor = System.Drawing.Color.Gray
        Me.btn2.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn2.SymbolSize = 16.0!
        Me.btn2.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btn2, "Mostra le precedenti unità immobiliari")
        '
        'btn3
        '
        Me.btn3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn3.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn3.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn3.FocusCuesEnabled = False
        Me.btn3.Location = New System.Drawing.Point(421, 3)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(32, 30)
        Me.btn3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn3.Symbol = "58820"
        Me.btn3.SymbolColor = System.Drawing.Color.Gray
        Me.btn3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn3.SymbolSize = 16.0!
        Me.btn3.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btn3, "Mostra le precedenti unità immobiliari")
        '
        'btn10
        '
        Me.btn10.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn10.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn10.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn10.FocusCuesEnabled = False
        Me.btn10.Location = New System.Drawing.Point(687, 3)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(32, 30)
        Me.btn10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn10.Symbol = "58820"
        Me.btn10.SymbolColor = System.Drawing.Color.Gray
        Me.btn10.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn10.SymbolSize = 16.0!
        Me.btn10.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btn10, "Mostra le precedenti unità immobiliari")
        '
        'btn11
        '
        Me.btn11.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn11.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn11.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn11.FocusCuesEnabled = False
        Me.btn11.Location = New System.Drawing.Point(725, 3)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(32, 30)
        Me.btn11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn11.Symbol = "58820"
        Me.btn11.SymbolColor = System.Drawing.Color.Gray
        Me.btn11.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn11.SymbolSize = 16.0!
        Me.btn11.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btn11, "Mostra le precedenti unità immobiliari")
        '
        'btn12
        '
        Me.btn12.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn12.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn12.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn12.FocusCuesEnabled = False
        Me.btn12.Location = New System.Drawing.Point(763, 3)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(32, 30)
        Me.btn12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn12.Symbol = "58820"
        Me.btn12.SymbolColor = System.Drawing.Color.Gray
        Me.btn12.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn12.SymbolSize = 16.0!
        Me.btn12.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btn12, "Mostra le precedenti unità immobiliari")
        '
        'btn7
        '
        Me.btn7.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn7.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn7.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn7.FocusCuesEnabled = False
        Me.btn7.Location = New System.Drawing.Point(573, 3)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(32, 30)
        Me.btn7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn7.Symbol = "58820"
        Me.btn7.SymbolColor = System.Drawing.Color.Gray
        Me.btn7.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn7.SymbolSize = 16.0!
        Me.btn7.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.btn7, "Mostra le precedenti unità immobiliari")
        '
        'btn8
        '
        Me.btn8.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn8.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn8.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn8.FocusCuesEnabled = False
        Me.btn8.Location = New System.Drawing.Point(611, 3)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(32, 30)
        Me.btn8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn8.Symbol = "58820"
        Me.btn8.SymbolColor = System.Drawing.Color.Gray
        Me.btn8.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn8.SymbolSize = 16.0!
        Me.btn8.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btn8, "Mostra le precedenti unità immobiliari")
        '
        'btn9
        '
        Me.btn9.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn9.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btn9.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn9.FocusCuesEnabled = False
        Me.btn9.Location = New System.Drawing.Point(649, 3)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(32, 30)
        Me.btn9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn9.Symbol = "58820"
        Me.btn9.SymbolColor = System.Drawing.Color.Gray
        Me.btn9.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btn9.SymbolSize = 16.0!
        Me.btn9.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.btn9, "Mostra le precedenti unità immobiliari")
        '
        'PanelTitoloTop
        '
        Me.PanelTitoloTop.BackColor = System.Drawing.Color.White
        Me.PanelTitoloTop.Controls.Add(Me.lblTitolo)
        Me.PanelTitoloTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitoloTop.Location = New System.Drawing.Point(10, 52)
        Me.PanelTitoloTop.Name = "PanelTitoloTop"
        Me.PanelTitoloTop.Padding = New System.Windows.Forms.Padding(1, 2, 1, 1)
        Me.PanelTitoloTop.Size = New System.Drawing.Size(1204, 29)
        Me.PanelTitoloTop.TabIndex = 0
        '
        'lblTitolo
        '
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTitolo.Location = New System.Drawing.Point(1, 2)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Padding = New System.Windows.Forms.Padding(1)
        Me.lblTitolo.Size = New System.Drawing.Size(1202, 26)
        Me.lblTitolo.TabIndex = 4
        Me.lblTitolo.Text = "Schema impianto di Riscaldamento e ACS"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelLeft
        '
        Me.PanelLeft.AutoSize = True
        Me.PanelLeft.BackColor = System.Drawing.Color.White
        Me.PanelLeft.Controls.Add(Me.btnIndietro)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(10, 81)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(32, 414)
        Me.PanelLeft.TabIndex = 0
        '
        'PanelRight
        '
        Me.PanelRight.AutoSize = True
        Me.PanelRight.BackColor = System.Drawing.Color.White
        Me.PanelRight.Controls.Add(Me.btnAvanti)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(1182, 81)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(32, 414)
        Me.PanelRight.TabIndex = 2
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(42, 459)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(1140, 36)
        Me.PanelBottom.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 14
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btn9, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn8, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn7, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn12, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn11, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn10, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn6, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn5, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn4, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1140, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'SpostaToolStripMenuItem
        '
        Me.SpostaToolStripMenuItem.Name = "SpostaToolStripMenuItem"
        Me.SpostaToolStripMenuItem.Size = New System.Drawing.Size(254, 24)
        Me.SpostaToolStripMenuItem.Text = "Sposta..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(251, 6)
        '
        'ctrSI_Schema
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.Diagram1)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.PanelTitoloTop)
        Me.Controls.Add(Me.PanelToolbarTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrSI_Schema"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(1224, 505)
        CType(Me.Diagram1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.Model1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolbarTop.ResumeLayout(False)
        Me.PanelToolbarTop.PerformLayout()
        CType(Me.txtNumElementiPerPagina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitoloTop.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
