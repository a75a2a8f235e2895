<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.tblMAIN = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.PanelMAIN = New System.Windows.Forms.Panel()
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.gridIncentiviPrestiti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiSmalt = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridRicavi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiTantum = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiPeriodici = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridCostiIniziali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelToolstrip = New System.Windows.Forms.Panel()
        Me.ToolStripGriglia = New System.Windows.Forms.ToolStrip()
        Me.btnCaricaModello = New System.Windows.Forms.ToolStripButton()
        Me.SeparatorWizard = New System.Windows.Forms.ToolStripSeparator()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnImporta = New System.Windows.Forms.ToolStripButton()
        Me.SeparatorBonus = New System.Windows.Forms.ToolStripSeparator()
        Me.lblBonus = New System.Windows.Forms.ToolStripLabel()
        Me.cmbBonus = New System.Windows.Forms.ToolStripComboBox()
        Me.SeparatorEstendi = New System.Windows.Forms.ToolStripSeparator()
        Me.chkEstendi = New Syncfusion.Windows.Forms.Tools.ToolStripCheckBox()
        Me.btnSalvaModello = New System.Windows.Forms.ToolStripButton()
        Me.btnSalvaEChiudi = New System.Windows.Forms.ToolStripButton()
        Me.lblDescrizione = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.TabControlMAIN = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.PanelNome.SuspendLayout()
        Me.tblMAIN.SuspendLayout()
        Me.PanelMAIN.SuspendLayout()
        Me.PanelGriglia.SuspendLayout()
        CType(Me.gridIncentiviPrestiti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiSmalt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridRicavi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiTantum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiPeriodici, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCostiIniziali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolstrip.SuspendLayout()
        Me.ToolStripGriglia.SuspendLayout()
        CType(Me.TabControlMAIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlMAIN.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNome
        '
        Me.txtNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtNome.Location = New System.Drawing.Point(0, 0)
        Me.txtNome.MaxLength = 250
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(1013, 25)
        Me.txtNome.TabIndex = 1
        Me.txtNome.Text = "Nuovo scenario precalcolato"
        Me.ToolTip1.SetToolTip(Me.txtNome, "Nome dello scenario")
        '
        'PanelNome
        '
        Me.PanelNome.Controls.Add(Me.txtNome)
        Me.PanelNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNome.Location = New System.Drawing.Point(3, 29)
        Me.PanelNome.Name = "PanelNome"
        Me.PanelNome.Size = New System.Drawing.Size(1013, 28)
        Me.PanelNome.TabIndex = 9
        '
        'tblMAIN
        '
        Me.tblMAIN.ColumnCount = 1
        Me.tblMAIN.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMAIN.Controls.Add(Me.LabelX2, 0, 0)
        Me.tblMAIN.Controls.Add(Me.PanelMAIN, 0, 3)
        Me.tblMAIN.Controls.Add(Me.TabControlMAIN, 0, 2)
        Me.tblMAIN.Controls.Add(Me.PanelNome, 0, 1)
        Me.tblMAIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMAIN.Location = New System.Drawing.Point(0, 0)
        Me.tblMAIN.Name = "tblMAIN"
        Me.tblMAIN.RowCount = 4
        Me.tblMAIN.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMAIN.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMAIN.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMAIN.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMAIN.Size = New System.Drawing.Size(1019, 636)
        Me.tblMAIN.TabIndex = 13
        '
        'LabelX2
        '
        Me.LabelX2.AutoSize = True
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX2.Location = New System.Drawing.Point(3, 3)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(589, 20)
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX2.TabIndex = 5
        Me.LabelX2.Text = "Valutazione economica degli interventi e dei sistemi energetici dell’edificio sec" & _
    "ondo UNI EN 15459. "
        Me.LabelX2.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'PanelMAIN
        '
        Me.PanelMAIN.Controls.Add(Me.PanelGriglia)
        Me.PanelMAIN.Controls.Add(Me.PanelToolstrip)
        Me.PanelMAIN.Controls.Add(Me.lblDescrizione)
        Me.PanelMAIN.Controls.Add(Me.lblTitolo)
        Me.PanelMAIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMAIN.Location = New System.Drawing.Point(3, 92)
        Me.PanelMAIN.Name = "PanelMAIN"
        Me.PanelMAIN.Size = New System.Drawing.Size(1013, 541)
        Me.PanelMAIN.TabIndex = 8
        '
        'PanelGriglia
        '
        Me.PanelGriglia.Controls.Add(Me.gridIncentiviPrestiti)
        Me.PanelGriglia.Controls.Add(Me.gridCostiSmalt)
        Me.PanelGriglia.Controls.Add(Me.gridRicavi)
        Me.PanelGriglia.Controls.Add(Me.gridCostiTantum)
        Me.PanelGriglia.Controls.Add(Me.gridCostiPeriodici)
        Me.PanelGriglia.Controls.Add(Me.gridCostiIniziali)
        Me.PanelGriglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGriglia.Location = New System.Drawing.Point(0, 91)
        Me.PanelGriglia.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelGriglia.Name = "PanelGriglia"
        Me.PanelGriglia.Padding = New System.Windows.Forms.Padding(5, 10, 0, 0)
        Me.PanelGriglia.Size = New System.Drawing.Size(1013, 450)
        Me.PanelGriglia.TabIndex = 1
        '
        'gridIncentiviPrestiti
        '
        Me.gridIncentiviPrestiti.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SingleClick
        Me.gridIncentiviPrestiti.Location = New System.Drawing.Point(510, 278)
        Me.gridIncentiviPrestiti.Name = "gridIncentiviPrestiti"
        Me.gridIncentiviPrestiti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridIncentiviPrestiti.Size = New System.Drawing.Size(395, 100)
        Me.gridIncentiviPrestiti.SmartSizeBox = False
        Me.gridIncentiviPrestiti.TabIndex = 16
        Me.gridIncentiviPrestiti.Text = "GridControl1"
        Me.gridIncentiviPrestiti.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiSmalt
        '
        Me.gridCostiSmalt.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SingleClick
        Me.gridCostiSmalt.Location = New System.Drawing.Point(510, 153)
        Me.gridCostiSmalt.Name = "gridCostiSmalt"
        Me.gridCostiSmalt.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridCostiSmalt.Size = New System.Drawing.Size(395, 100)
        Me.gridCostiSmalt.SmartSizeBox = False
        Me.gridCostiSmalt.TabIndex = 15
        Me.gridCostiSmalt.Text = "GridControl1"
        Me.gridCostiSmalt.UseRightToLeftCompatibleTextBox = True
        '
        'gridRicavi
        '
        Me.gridRicavi.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SingleClick
        Me.gridRicavi.Location = New System.Drawing.Point(43, 278)
        Me.gridRicavi.Name = "gridRicavi"
        Me.gridRicavi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridRicavi.Size = New System.Drawing.Size(395, 100)
        Me.gridRicavi.SmartSizeBox = False
        Me.gridRicavi.TabIndex = 14
        Me.gridRicavi.Text = "GridControl1"
        Me.gridRicavi.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiTantum
        '
        Me.gridCostiTantum.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SingleClick
        Me.gridCostiTantum.Location = New System.Drawing.Point(510, 21)
        Me.gridCostiTantum.Name = "gridCostiTantum"
        Me.gridCostiTantum.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridCostiTantum.Size = New System.Drawing.Size(395, 100)
        Me.gridCostiTantum.SmartSizeBox = False
        Me.gridCostiTantum.TabIndex = 13
        Me.gridCostiTantum.Text = "GridControl1"
        Me.gridCostiTantum.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiPeriodici
        '
        Me.gridCostiPeriodici.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SingleClick
        Me.gridCostiPeriodici.Location = New System.Drawing.Point(43, 153)
        Me.gridCostiPeriodici.Name = "gridCostiPeriodici"
        Me.gridCostiPeriodici.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridCostiPeriodici.Size = New System.Drawing.Size(395, 100)
        Me.gridCostiPeriodici.SmartSizeBox = False
        Me.gridCostiPeriodici.TabIndex = 12
        Me.gridCostiPeriodici.Text = "GridControl1"
        Me.gridCostiPeriodici.UseRightToLeftCompatibleTextBox = True
        '
        'gridCostiIniziali
        '
        Me.gridCostiIniziali.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SingleClick
        Me.gridCostiIniziali.Location = New System.Drawing.Point(43, 47)
        Me.gridCostiIniziali.Name = "gridCostiIniziali"
        Me.gridCostiIniziali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridCostiIniziali.Size = New System.Drawing.Size(395, 100)
        Me.gridCostiIniziali.SmartSizeBox = False
        Me.gridCostiIniziali.TabIndex = 11
        Me.gridCostiIniziali.Text = "GridControl1"
        Me.gridCostiIniziali.UseRightToLeftCompatibleTextBox = True
        '
        'PanelToolstrip
        '
        Me.PanelToolstrip.Controls.Add(Me.ToolStripGriglia)
        Me.PanelToolstrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolstrip.Location = New System.Drawing.Point(0, 60)
        Me.PanelToolstrip.Name = "PanelToolstrip"
        Me.PanelToolstrip.Size = New System.Drawing.Size(1013, 31)
        Me.PanelToolstrip.TabIndex = 10
        '
        'ToolStripGriglia
        '
        Me.ToolStripGriglia.BackColor = System.Drawing.Color.White
        Me.ToolStripGriglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripGriglia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStripGriglia.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripGriglia.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripGriglia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCaricaModello, Me.SeparatorWizard, Me.btnNuovo, Me.btnElimina, Me.btnDuplica, Me.btnImporta, Me.SeparatorBonus, Me.lblBonus, Me.cmbBonus, Me.SeparatorEstendi, Me.chkEstendi, Me.btnSalvaModello, Me.btnSalvaEChiudi})
        Me.ToolStripGriglia.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripGriglia.Name = "ToolStripGriglia"
        Me.ToolStripGriglia.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.ToolStripGriglia.Size = New System.Drawing.Size(1013, 31)
        Me.ToolStripGriglia.TabIndex = 1
        Me.ToolStripGriglia.Text = "ToolStrip2"
        '
        'btnCaricaModello
        '
        Me.btnCaricaModello.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCaricaModello.Image = My.Resources.nuovo_24
        Me.btnCaricaModello.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCaricaModello.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCaricaModello.Name = "btnCaricaModello"
        Me.btnCaricaModello.Size = New System.Drawing.Size(28, 28)
        '
        'SeparatorWizard
        '
        Me.SeparatorWizard.Name = "SeparatorWizard"
        Me.SeparatorWizard.Size = New System.Drawing.Size(6, 31)
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuovo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(23, 28)
        Me.btnNuovo.Text = "Nuovo"
        Me.btnNuovo.ToolTipText = "Nuovo"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnElimina.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(23, 28)
        Me.btnElimina.Text = "Elimina"
        Me.btnElimina.ToolTipText = "Elimina"
        '
        'btnDuplica
        '
        Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDuplica.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDuplica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Size = New System.Drawing.Size(23, 28)
        Me.btnDuplica.Text = "Duplica"
        Me.btnDuplica.ToolTipText = "Duplica"
        '
        'btnImporta
        '
        Me.btnImporta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImporta.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnImporta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.Size = New System.Drawing.Size(23, 28)
        Me.btnImporta.Text = "Importa"
        Me.btnImporta.ToolTipText = "Importa"
        '
        'SeparatorBonus
        '
        Me.SeparatorBonus.Name = "SeparatorBonus"
        Me.SeparatorBonus.Size = New System.Drawing.Size(6, 31)
        '
        'lblBonus
        '
        Me.lblBonus.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblBonus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lblBonus.Name = "lblBonus"
        Me.lblBonus.Size = New System.Drawing.Size(121, 28)
        Me.lblBonus.Text = "BONUS fiscale [%]:"
        '
        'cmbBonus
        '
        Me.cmbBonus.AutoSize = False
        Me.cmbBonus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbBonus.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbBonus.Margin = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.cmbBonus.Name = "cmbBonus"
        Me.cmbBonus.Size = New System.Drawing.Size(80, 25)
        '
        'SeparatorEstendi
        '
        Me.SeparatorEstendi.Name = "SeparatorEstendi"
        Me.SeparatorEstendi.Size = New System.Drawing.Size(6, 31)
        '
        'chkEstendi
        '
        Me.chkEstendi.Name = "chkEstendi"
        Me.chkEstendi.Size = New System.Drawing.Size(267, 28)
        Me.chkEstendi.Text = "Estendi la vita utile al periodo di calcolo"
        Me.chkEstendi.ToolTipText = "Estendi la vita utile al periodo di calcolo"
        '
        'btnSalvaModello
        '
        Me.btnSalvaModello.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSalvaModello.Image = CType(resources.GetObject("btnSalvaModello.Image"), System.Drawing.Image)
        Me.btnSalvaModello.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSalvaModello.Name = "btnSalvaModello"
        Me.btnSalvaModello.Size = New System.Drawing.Size(28, 28)
        Me.btnSalvaModello.Text = "Salva modello"
        '
        'btnSalvaEChiudi
        '
        Me.btnSalvaEChiudi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSalvaEChiudi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSalvaEChiudi.Image = CType(resources.GetObject("btnSalvaEChiudi.Image"), System.Drawing.Image)
        Me.btnSalvaEChiudi.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSalvaEChiudi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSalvaEChiudi.Name = "btnSalvaEChiudi"
        Me.btnSalvaEChiudi.Size = New System.Drawing.Size(95, 28)
        Me.btnSalvaEChiudi.Text = "Salva e chiudi"
        Me.btnSalvaEChiudi.Visible = False
        '
        'lblDescrizione
        '
        '
        '
        '
        Me.lblDescrizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDescrizione.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDescrizione.Location = New System.Drawing.Point(0, 23)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.PaddingLeft = 10
        Me.lblDescrizione.Size = New System.Drawing.Size(1013, 37)
        Me.lblDescrizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblDescrizione.SymbolColor = System.Drawing.Color.Silver
        Me.lblDescrizione.SymbolSize = 12.0!
        Me.lblDescrizione.TabIndex = 1
        Me.lblDescrizione.Text = "Elenco dei costi"
        Me.lblDescrizione.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.lblDescrizione.WordWrap = True
        '
        'lblTitolo
        '
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblTitolo.FontBold = True
        Me.lblTitolo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.PaddingLeft = 10
        Me.lblTitolo.Size = New System.Drawing.Size(1013, 23)
        Me.lblTitolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblTitolo.Symbol = ChrW(&HF080)
        Me.lblTitolo.SymbolColor = System.Drawing.Color.Silver
        Me.lblTitolo.SymbolSize = 12.0!
        Me.lblTitolo.TabIndex = 0
        Me.lblTitolo.Text = "Costi"
        '
        'TabControlMAIN
        '
        Me.TabControlMAIN.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlMAIN.ActiveTabFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TabControlMAIN.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlMAIN.AdjustTopGap = 1
        Me.TabControlMAIN.BeforeTouchSize = New System.Drawing.Size(1013, 23)
        Me.TabControlMAIN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlMAIN.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlMAIN.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlMAIN.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlMAIN.CloseTabOnMiddleClick = False
        Me.TabControlMAIN.Controls.Add(Me.TabPageAdv1)
        Me.TabControlMAIN.Controls.Add(Me.TabPageAdv2)
        Me.TabControlMAIN.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControlMAIN.FocusOnTabClick = False
        Me.TabControlMAIN.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.TabControlMAIN.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlMAIN.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlMAIN.ItemSize = New System.Drawing.Size(97, 20)
        Me.TabControlMAIN.Location = New System.Drawing.Point(3, 63)
        Me.TabControlMAIN.Name = "TabControlMAIN"
        Me.TabControlMAIN.Padding = New System.Drawing.Point(6, 0)
        Me.TabControlMAIN.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlMAIN.ShowSeparator = False
        Me.TabControlMAIN.Size = New System.Drawing.Size(1013, 23)
        Me.TabControlMAIN.TabIndex = 6
        Me.TabControlMAIN.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlMAIN.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlMAIN.ThemeName = "TabRendererMetro"
        Me.TabControlMAIN.ThemeStyle.PrimitiveButtonStyle.DisabledNextPageImage = Nothing
        '
        'TabPageAdv1
        '
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Location = New System.Drawing.Point(0, 20)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.Size = New System.Drawing.Size(1013, 3)
        Me.TabPageAdv1.TabIndex = 1
        Me.TabPageAdv1.Text = "TabPageAdv1"
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv2.Location = New System.Drawing.Point(0, 20)
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.Size = New System.Drawing.Size(1013, 3)
        Me.TabPageAdv2.TabIndex = 2
        Me.TabPageAdv2.Text = "TabPageAdv2"
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'ctrMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMAIN)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMain"
        Me.Size = New System.Drawing.Size(1019, 636)
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.tblMAIN.ResumeLayout(False)
        Me.tblMAIN.PerformLayout()
        Me.PanelMAIN.ResumeLayout(False)
        Me.PanelGriglia.ResumeLayout(False)
        CType(Me.gridIncentiviPrestiti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiSmalt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridRicavi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiTantum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiPeriodici, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCostiIniziali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolstrip.ResumeLayout(False)
        Me.PanelToolstrip.PerformLayout()
        Me.ToolStripGriglia.ResumeLayout(False)
        Me.ToolStripGriglia.PerformLayout()
        CType(Me.TabControlMAIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMAIN.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelNome As System.Windows.Forms.Panel
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents tblMAIN As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelMAIN As System.Windows.Forms.Panel
    Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
    Friend WithEvents gridIncentiviPrestiti As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridCostiSmalt As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridRicavi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridCostiTantum As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridCostiPeriodici As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridCostiIniziali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelToolstrip As System.Windows.Forms.Panel
    Friend WithEvents ToolStripGriglia As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCaricaModello As System.Windows.Forms.ToolStripButton
    Friend WithEvents SeparatorWizard As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImporta As System.Windows.Forms.ToolStripButton
    Friend WithEvents SeparatorBonus As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblBonus As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbBonus As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SeparatorEstendi As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkEstendi As Syncfusion.Windows.Forms.Tools.ToolStripCheckBox
    Friend WithEvents lblDescrizione As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents TabControlMAIN As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents btnSalvaModello As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSalvaEChiudi As System.Windows.Forms.ToolStripButton

End Class
