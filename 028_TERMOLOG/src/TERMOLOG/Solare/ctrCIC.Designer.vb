Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCIC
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ctrCIC))
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.AdvTreeElementi = New DevComponents.AdvTree.AdvTree()
        Me.colNome = New DevComponents.AdvTree.ColumnHeader()
        Me.colData = New DevComponents.AdvTree.ColumnHeader()
        Me.colTot = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        Me.PanelFiltri = New System.Windows.Forms.Panel()
        Me.PanelFindOrdina = New System.Windows.Forms.Panel()
        Me.BtnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.btnOkSomma = New DevComponents.DotNetBar.ButtonX()
        Me.btnFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.ButtonOrdinamento = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelGruppi = New System.Windows.Forms.Panel()
        Me.PanelUtente2 = New System.Windows.Forms.Panel()
        Me.pctUtente = New System.Windows.Forms.PictureBox()
        Me.PanelCercaRaggruppatori = New System.Windows.Forms.Panel()
        Me.lblRagg = New System.Windows.Forms.Label()
        Me.cmbRaggruppatori = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtCerca = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AdvTreeSomme = New DevComponents.AdvTree.AdvTree()
        Me.colEstimate = New DevComponents.AdvTree.ColumnHeader()
        Me.colImporto = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelHelp = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        Me.PanelFiltri.SuspendLayout()
        Me.PanelFindOrdina.SuspendLayout()
        Me.PanelUtente2.SuspendLayout()
        CType(Me.pctUtente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCercaRaggruppatori.SuspendLayout()
        CType(Me.AdvTreeSomme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHelp
        '
        Me.lblHelp.AutoEllipsis = True
        Me.lblHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHelp.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblHelp.Location = New System.Drawing.Point(1, 1)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(725, 33)
        Me.lblHelp.TabIndex = 18
        Me.lblHelp.Text = "Doppio clic su un computo"
        Me.lblHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoEllipsis = True
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTitolo.Location = New System.Drawing.Point(1, 1)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(725, 33)
        Me.lblTitolo.TabIndex = 18
        Me.lblTitolo.Text = "..."
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AdvTreeElementi
        '
        Me.AdvTreeElementi.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeElementi.AllowDrop = True
        Me.AdvTreeElementi.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeElementi.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTreeElementi.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTreeElementi.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeElementi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeElementi.Columns.Add(Me.colNome)
        Me.AdvTreeElementi.Columns.Add(Me.colData)
        Me.AdvTreeElementi.Columns.Add(Me.colTot)
        Me.AdvTreeElementi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTreeElementi.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeElementi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.AdvTreeElementi.GridColumnLines = False
        Me.AdvTreeElementi.HotTracking = True
        Me.AdvTreeElementi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeElementi.Location = New System.Drawing.Point(0, 140)
        Me.AdvTreeElementi.Name = "AdvTreeElementi"
        Me.AdvTreeElementi.NodesConnector = Me.NodeConnector1
        Me.AdvTreeElementi.NodeStyle = Me.ElementStyle1
        Me.AdvTreeElementi.PathSeparator = ";"
        Me.AdvTreeElementi.SelectionBox = False
        Me.AdvTreeElementi.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        Me.AdvTreeElementi.Size = New System.Drawing.Size(727, 338)
        Me.AdvTreeElementi.Styles.Add(Me.ElementStyle1)
        Me.AdvTreeElementi.TabIndex = 24
        Me.AdvTreeElementi.Text = "AdvTree1"
        Me.AdvTreeElementi.TileGroupLineColor = System.Drawing.Color.White
        '
        'colNome
        '
        Me.colNome.Name = "colNome"
        Me.colNome.SortDirection = DevComponents.AdvTree.eSortDirection.Ascending
        Me.colNome.StretchToFill = True
        Me.colNome.Text = "Progetto"
        Me.colNome.Width.Absolute = 150
        '
        'colData
        '
        Me.colData.EditorType = DevComponents.AdvTree.eCellEditorType.Date
        Me.colData.Name = "colData"
        Me.colData.Text = "Data"
        Me.colData.Width.Absolute = 100
        '
        'colTot
        '
        Me.colTot.EditorType = DevComponents.AdvTree.eCellEditorType.NumericDouble
        Me.colTot.Name = "colTot"
        Me.colTot.Text = "Importo"
        Me.colTot.Width.Absolute = 150
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        Me.NodeConnector1.LineWidth = 0
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelTitolo
        '
        Me.PanelTitolo.BackColor = System.Drawing.Color.White
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 70)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelTitolo.Size = New System.Drawing.Size(727, 35)
        Me.PanelTitolo.TabIndex = 28
        Me.PanelTitolo.Visible = False
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblCaricamento.Location = New System.Drawing.Point(327, 242)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(247, 37)
        Me.lblCaricamento.TabIndex = 23
        Me.lblCaricamento.Text = "Caricamento progetti..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelFiltri
        '
        Me.PanelFiltri.BackColor = System.Drawing.Color.White
        Me.PanelFiltri.Controls.Add(Me.PanelFindOrdina)
        Me.PanelFiltri.Controls.Add(Me.PanelGruppi)
        Me.PanelFiltri.Controls.Add(Me.PanelUtente2)
        Me.PanelFiltri.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFiltri.Location = New System.Drawing.Point(0, 0)
        Me.PanelFiltri.Name = "PanelFiltri"
        Me.PanelFiltri.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.PanelFiltri.Size = New System.Drawing.Size(727, 35)
        Me.PanelFiltri.TabIndex = 26
        '
        'PanelFindOrdina
        '
        Me.PanelFindOrdina.AutoSize = True
        Me.PanelFindOrdina.BackColor = System.Drawing.Color.Transparent
        Me.PanelFindOrdina.Controls.Add(Me.BtnIndietro)
        Me.PanelFindOrdina.Controls.Add(Me.btnOkSomma)
        Me.PanelFindOrdina.Controls.Add(Me.btnFiltro)
        Me.PanelFindOrdina.Controls.Add(Me.btnRefresh)
        Me.PanelFindOrdina.Controls.Add(Me.ButtonOrdinamento)
        Me.PanelFindOrdina.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFindOrdina.Location = New System.Drawing.Point(0, 0)
        Me.PanelFindOrdina.Name = "PanelFindOrdina"
        Me.PanelFindOrdina.Size = New System.Drawing.Size(695, 34)
        Me.PanelFindOrdina.TabIndex = 14
        '
        'BtnIndietro
        '
        Me.BtnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BtnIndietro.AutoExpandOnClick = True
        Me.BtnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.BtnIndietro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.BtnIndietro.Location = New System.Drawing.Point(5, 5)
        Me.BtnIndietro.Name = "BtnIndietro"
        Me.BtnIndietro.ShowSubItems = False
        Me.BtnIndietro.Size = New System.Drawing.Size(74, 24)
        Me.BtnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.BtnIndietro.TabIndex = 16
        Me.BtnIndietro.Text = "← Indietro"
        Me.BtnIndietro.Tooltip = "Filtra gli elementi"
        Me.BtnIndietro.Visible = False
        '
        'btnOkSomma
        '
        Me.btnOkSomma.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOkSomma.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOkSomma.AutoExpandOnClick = True
        Me.btnOkSomma.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnOkSomma.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnOkSomma.Location = New System.Drawing.Point(622, 5)
        Me.btnOkSomma.Name = "btnOkSomma"
        Me.btnOkSomma.ShowSubItems = False
        Me.btnOkSomma.Size = New System.Drawing.Size(70, 24)
        Me.btnOkSomma.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOkSomma.TabIndex = 19
        Me.btnOkSomma.Text = "Seleziona"
        Me.btnOkSomma.Tooltip = "Importa la cifra selezionata"
        Me.btnOkSomma.Visible = False
        '
        'btnFiltro
        '
        Me.btnFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFiltro.AutoExpandOnClick = True
        Me.btnFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnFiltro.Image = My.Resources.Resources.filtra
        Me.btnFiltro.Location = New System.Drawing.Point(80, 5)
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.ShowSubItems = False
        Me.btnFiltro.Size = New System.Drawing.Size(29, 24)
        Me.btnFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFiltro.TabIndex = 15
        Me.btnFiltro.Tooltip = "Filtra gli elementi"
        Me.btnFiltro.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRefresh.FlatAppearance.BorderSize = 0
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = My.Resources.Resources.aggiorna_24
        Me.btnRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefresh.Location = New System.Drawing.Point(8, 7)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(31, 21)
        Me.btnRefresh.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Aggiorna l'elenco dei progetti")
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'ButtonOrdinamento
        '
        Me.ButtonOrdinamento.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonOrdinamento.AutoExpandOnClick = True
        Me.ButtonOrdinamento.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonOrdinamento.Image = My.Resources.Resources.punti
        Me.ButtonOrdinamento.Location = New System.Drawing.Point(45, 5)
        Me.ButtonOrdinamento.Name = "ButtonOrdinamento"
        Me.ButtonOrdinamento.ShowSubItems = False
        Me.ButtonOrdinamento.Size = New System.Drawing.Size(29, 24)
        Me.ButtonOrdinamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonOrdinamento.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4})
        Me.ButtonOrdinamento.TabIndex = 0
        Me.ButtonOrdinamento.Tag = "0"
        Me.ButtonOrdinamento.TextColor = System.Drawing.Color.Black
        Me.ButtonOrdinamento.Tooltip = "Ordina gli elementi"
        Me.ToolTip1.SetToolTip(Me.ButtonOrdinamento, "Ordina elenco")
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Tag = "0"
        Me.ButtonItem1.Text = "Data modifica ↓"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Tag = "1"
        Me.ButtonItem2.Text = "Data modifica ↑"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Tag = "2"
        Me.ButtonItem3.Text = "Nome ↓"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Tag = "3"
        Me.ButtonItem4.Text = "Nome ↑"
        '
        'PanelGruppi
        '
        Me.PanelGruppi.AutoSize = True
        Me.PanelGruppi.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelGruppi.Location = New System.Drawing.Point(0, 0)
        Me.PanelGruppi.Name = "PanelGruppi"
        Me.PanelGruppi.Size = New System.Drawing.Size(0, 34)
        Me.PanelGruppi.TabIndex = 17
        Me.PanelGruppi.Visible = False
        '
        'PanelUtente2
        '
        Me.PanelUtente2.Controls.Add(Me.pctUtente)
        Me.PanelUtente2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelUtente2.Location = New System.Drawing.Point(695, 0)
        Me.PanelUtente2.Name = "PanelUtente2"
        Me.PanelUtente2.Size = New System.Drawing.Size(32, 34)
        Me.PanelUtente2.TabIndex = 16
        Me.PanelUtente2.Visible = False
        '
        'pctUtente
        '
        Me.pctUtente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctUtente.Image = My.Resources.Resources.chiudi_ricerca_trasp
        Me.pctUtente.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pctUtente.Location = New System.Drawing.Point(1, 3)
        Me.pctUtente.Name = "pctUtente"
        Me.pctUtente.Size = New System.Drawing.Size(30, 30)
        Me.pctUtente.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctUtente.TabIndex = 15
        Me.pctUtente.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pctUtente, "Chiude questo pannello")
        '
        'PanelCercaRaggruppatori
        '
        Me.PanelCercaRaggruppatori.BackColor = System.Drawing.Color.White
        Me.PanelCercaRaggruppatori.Controls.Add(Me.lblRagg)
        Me.PanelCercaRaggruppatori.Controls.Add(Me.cmbRaggruppatori)
        Me.PanelCercaRaggruppatori.Controls.Add(Me.txtCerca)
        Me.PanelCercaRaggruppatori.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCercaRaggruppatori.Location = New System.Drawing.Point(0, 105)
        Me.PanelCercaRaggruppatori.Name = "PanelCercaRaggruppatori"
        Me.PanelCercaRaggruppatori.Size = New System.Drawing.Size(727, 35)
        Me.PanelCercaRaggruppatori.TabIndex = 27
        Me.PanelCercaRaggruppatori.Visible = False
        '
        'lblRagg
        '
        Me.lblRagg.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRagg.AutoSize = True
        Me.lblRagg.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblRagg.Location = New System.Drawing.Point(235, 7)
        Me.lblRagg.Name = "lblRagg"
        Me.lblRagg.Size = New System.Drawing.Size(76, 19)
        Me.lblRagg.TabIndex = 18
        Me.lblRagg.Text = "Raggruppa"
        Me.lblRagg.Visible = False
        '
        'cmbRaggruppatori
        '
        Me.cmbRaggruppatori.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbRaggruppatori.DisplayMember = "Text"
        Me.cmbRaggruppatori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRaggruppatori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRaggruppatori.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbRaggruppatori.ForeColor = System.Drawing.Color.Black
        Me.cmbRaggruppatori.FormattingEnabled = True
        Me.cmbRaggruppatori.ItemHeight = 19
        Me.cmbRaggruppatori.Location = New System.Drawing.Point(317, 5)
        Me.cmbRaggruppatori.Name = "cmbRaggruppatori"
        Me.cmbRaggruppatori.Size = New System.Drawing.Size(159, 25)
        Me.cmbRaggruppatori.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRaggruppatori.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cmbRaggruppatori, "Seleziona il raggruppatore tra quelli in elenco")
        Me.cmbRaggruppatori.Visible = False
        '
        'txtCerca
        '
        Me.txtCerca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCerca.AutoSelectAll = True
        Me.txtCerca.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCerca.Border.Class = "TextBoxBorder"
        Me.txtCerca.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCerca.DisabledBackColor = System.Drawing.Color.White
        Me.txtCerca.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.txtCerca.ForeColor = System.Drawing.Color.Black
        Me.txtCerca.Location = New System.Drawing.Point(45, 5)
        Me.txtCerca.Name = "txtCerca"
        Me.txtCerca.PreventEnterBeep = True
        Me.txtCerca.Size = New System.Drawing.Size(623, 30)
        Me.txtCerca.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtCerca, "Cerca fra i progetti")
        Me.txtCerca.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtCerca.WatermarkFont = New System.Drawing.Font("Arial", 9.75!)
        Me.txtCerca.WatermarkImage = CType(resources.GetObject("txtCerca.WatermarkImage"), System.Drawing.Image)
        Me.txtCerca.WatermarkText = "   Cerca negli elementi"
        '
        'AdvTreeSomme
        '
        Me.AdvTreeSomme.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTreeSomme.AllowDrop = True
        Me.AdvTreeSomme.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTreeSomme.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.AdvTreeSomme.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.AdvTreeSomme.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTreeSomme.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTreeSomme.Columns.Add(Me.colEstimate)
        Me.AdvTreeSomme.Columns.Add(Me.colImporto)
        Me.AdvTreeSomme.ColumnsVisible = False
        Me.AdvTreeSomme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTreeSomme.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeSomme.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.AdvTreeSomme.GridColumnLines = False
        Me.AdvTreeSomme.HotTracking = True
        Me.AdvTreeSomme.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTreeSomme.Location = New System.Drawing.Point(0, 140)
        Me.AdvTreeSomme.Name = "AdvTreeSomme"
        Me.AdvTreeSomme.NodesConnector = Me.NodeConnector2
        Me.AdvTreeSomme.NodeStyle = Me.ElementStyle2
        Me.AdvTreeSomme.PathSeparator = ";"
        Me.AdvTreeSomme.SelectionBox = False
        Me.AdvTreeSomme.Size = New System.Drawing.Size(727, 338)
        Me.AdvTreeSomme.Styles.Add(Me.ElementStyle2)
        Me.AdvTreeSomme.TabIndex = 25
        Me.AdvTreeSomme.Text = "AdvTree1"
        Me.AdvTreeSomme.TileGroupLineColor = System.Drawing.Color.White
        Me.ToolTip1.SetToolTip(Me.AdvTreeSomme, "DOPPIO CLIC: accede al computo per la selezione degli importi")
        Me.AdvTreeSomme.Visible = False
        '
        'colEstimate
        '
        Me.colEstimate.Name = "colEstimate"
        Me.colEstimate.StretchToFill = True
        Me.colEstimate.Text = "Column"
        Me.colEstimate.Width.Absolute = 150
        '
        'colImporto
        '
        Me.colImporto.Name = "colImporto"
        Me.colImporto.Text = "Column"
        Me.colImporto.Width.Absolute = 65
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        Me.NodeConnector2.LineWidth = 0
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'PanelHelp
        '
        Me.PanelHelp.BackColor = System.Drawing.Color.White
        Me.PanelHelp.Controls.Add(Me.lblHelp)
        Me.PanelHelp.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHelp.Location = New System.Drawing.Point(0, 35)
        Me.PanelHelp.Name = "PanelHelp"
        Me.PanelHelp.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelHelp.Size = New System.Drawing.Size(727, 35)
        Me.PanelHelp.TabIndex = 29
        '
        'ctrCIC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AdvTreeSomme)
        Me.Controls.Add(Me.AdvTreeElementi)
        Me.Controls.Add(Me.PanelCercaRaggruppatori)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Controls.Add(Me.PanelHelp)
        Me.Controls.Add(Me.PanelFiltri)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Name = "ctrCIC"
        Me.Size = New System.Drawing.Size(727, 478)
        CType(Me.AdvTreeElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelFiltri.ResumeLayout(False)
        Me.PanelFiltri.PerformLayout()
        Me.PanelFindOrdina.ResumeLayout(False)
        Me.PanelUtente2.ResumeLayout(False)
        CType(Me.pctUtente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCercaRaggruppatori.ResumeLayout(False)
        Me.PanelCercaRaggruppatori.PerformLayout()
        CType(Me.AdvTreeSomme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHelp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHelp As Label
    Friend WithEvents lblTitolo As Label
    Friend WithEvents AdvTreeElementi As DevComponents.AdvTree.AdvTree
    Friend WithEvents colNome As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents colData As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelTitolo As Panel
    Friend WithEvents lblCaricamento As Label
    Friend WithEvents PanelFiltri As Panel
    Friend WithEvents PanelFindOrdina As Panel
    Friend WithEvents BtnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOkSomma As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnFiltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRefresh As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ButtonOrdinamento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelGruppi As Panel
    Friend WithEvents PanelUtente2 As Panel
    Friend WithEvents pctUtente As PictureBox
    Friend WithEvents PanelCercaRaggruppatori As Panel
    Friend WithEvents lblRagg As Label
    Friend WithEvents cmbRaggruppatori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtCerca As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AdvTreeSomme As DevComponents.AdvTree.AdvTree
    Friend WithEvents colEstimate As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents colImporto As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents PanelHelp As Panel
    Friend WithEvents colTot As DevComponents.AdvTree.ColumnHeader
End Class
End Namespace
