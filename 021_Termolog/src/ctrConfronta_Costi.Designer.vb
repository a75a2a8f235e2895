<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConfronta_Costi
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.gridCosti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.btnComputoCostoFissoStrutture = New DevComponents.DotNetBar.ButtonX()
        Me.cmTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.buttonWizard = New DevComponents.DotNetBar.ButtonX()
        Me.btnComputoCIC = New DevComponents.DotNetBar.ButtonX()
        Me.btnSemplificato = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNotaCosto = New System.Windows.Forms.Label()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.PanelBrowserComputi = New System.Windows.Forms.Panel()
        Me.PanelWizard = New System.Windows.Forms.Panel()
        Me.PanelMite = New System.Windows.Forms.Panel()
        Me.btnMiTE = New DevComponents.DotNetBar.ButtonX()
        Me.txtCostiMite = New System.Windows.Forms.Label()
        Me.lblCostiMite = New System.Windows.Forms.Label()
        Me.cmbMite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.lblMite = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.gridCosti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTop.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelMite.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Font.Size = 9!
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Font.Size = 9!
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle3.StyleInfo.Font.Size = 9!
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle4.StyleInfo.Font.Size = 9!
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        '
        'gridCosti
        '
        Me.gridCosti.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridCosti.ColCount = 5
        Me.gridCosti.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 250), New Syncfusion.Windows.Forms.Grid.GridColWidth(2, 95), New Syncfusion.Windows.Forms.Grid.GridColWidth(3, 50), New Syncfusion.Windows.Forms.Grid.GridColWidth(4, 65), New Syncfusion.Windows.Forms.Grid.GridColWidth(5, 115)})
        Me.gridCosti.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridCosti.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.gridCosti.Location = New System.Drawing.Point(15, 188)
        Me.gridCosti.Name = "gridCosti"
        Me.gridCosti.Properties.RowHeaders = False
        Me.gridCosti.RowCount = 7
        Me.gridCosti.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridCosti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridCosti.ShowRowHeaders = False
        Me.gridCosti.Size = New System.Drawing.Size(575, 95)
        Me.gridCosti.SmartSizeBox = False
        Me.gridCosti.TabIndex = 0
        Me.gridCosti.Text = "GridControl1"
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridCosti.ThemeStyle.HorizontalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridCosti.ThemeStyle.VerticalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridCosti.UseRightToLeftCompatibleTextBox = True
        '
        'btnComputoCostoFissoStrutture
        '
        Me.btnComputoCostoFissoStrutture.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComputoCostoFissoStrutture.AutoSize = True
        Me.btnComputoCostoFissoStrutture.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnComputoCostoFissoStrutture.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnComputoCostoFissoStrutture.EnableMarkup = False
        Me.btnComputoCostoFissoStrutture.FadeEffect = False
        Me.btnComputoCostoFissoStrutture.Image = My.Resources.Resources.ico_cic
        Me.btnComputoCostoFissoStrutture.Location = New System.Drawing.Point(414, 5)
        Me.btnComputoCostoFissoStrutture.Name = "btnComputoCostoFissoStrutture"
        Me.btnComputoCostoFissoStrutture.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.btnComputoCostoFissoStrutture.Size = New System.Drawing.Size(37, 23)
        Me.btnComputoCostoFissoStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnComputoCostoFissoStrutture.SymbolSize = 1.0!
        Me.btnComputoCostoFissoStrutture.TabIndex = 22
        Me.btnComputoCostoFissoStrutture.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnComputoCostoFissoStrutture.Tooltip = "Visualizza il computo metrico dettagliato"
        '
        'cmTipo
        '
        Me.cmTipo.DisplayMember = "Text"
        Me.cmTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmTipo.ForeColor = System.Drawing.Color.Black
        Me.cmTipo.FormattingEnabled = True
        Me.cmTipo.ItemHeight = 16
        Me.cmTipo.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmTipo.Location = New System.Drawing.Point(63, 5)
        Me.cmTipo.Name = "cmTipo"
        Me.cmTipo.Size = New System.Drawing.Size(260, 22)
        Me.cmTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmTipo.TabIndex = 23
        Me.cmTipo.Visible = False
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Computo semplificato"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Computo dettagliato con COMPULOG"
        '
        'PanelTop
        '
        Me.PanelTop.AutoSize = True
        Me.PanelTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelTop.Controls.Add(Me.buttonWizard)
        Me.PanelTop.Controls.Add(Me.btnComputoCIC)
        Me.PanelTop.Controls.Add(Me.btnSemplificato)
        Me.PanelTop.Controls.Add(Me.cmTipo)
        Me.PanelTop.Controls.Add(Me.btnComputoCostoFissoStrutture)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(15, 142)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.PanelTop.Size = New System.Drawing.Size(575, 34)
        Me.PanelTop.TabIndex = 24
        '
        'buttonWizard
        '
        Me.buttonWizard.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.buttonWizard.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.buttonWizard.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.buttonWizard.EnableMarkup = False
        Me.buttonWizard.FadeEffect = False
        Me.buttonWizard.Image = My.Resources.Resources.wizard_cic_24
        Me.buttonWizard.Location = New System.Drawing.Point(457, 5)
        Me.buttonWizard.Name = "buttonWizard"
        Me.buttonWizard.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.buttonWizard.Size = New System.Drawing.Size(38, 22)
        Me.buttonWizard.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.buttonWizard.SymbolSize = 1.0!
        Me.buttonWizard.TabIndex = 26
        Me.buttonWizard.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.buttonWizard.Tooltip = "Visualizza il computo metrico dettagliato"
        '
        'btnComputoCIC
        '
        Me.btnComputoCIC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnComputoCIC.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnComputoCIC.FocusCuesEnabled = False
        Me.btnComputoCIC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnComputoCIC.Location = New System.Drawing.Point(278, 5)
        Me.btnComputoCIC.Name = "btnComputoCIC"
        Me.btnComputoCIC.Size = New System.Drawing.Size(130, 23)
        Me.btnComputoCIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnComputoCIC.TabIndex = 25
        Me.btnComputoCIC.Text = "Computi in cloud"
        Me.btnComputoCIC.Tooltip = "Crea il preventivo con Computi in Cloud"
        '
        'btnSemplificato
        '
        Me.btnSemplificato.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSemplificato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSemplificato.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSemplificato.FocusCuesEnabled = False
        Me.btnSemplificato.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSemplificato.Location = New System.Drawing.Point(98, 5)
        Me.btnSemplificato.Name = "btnSemplificato"
        Me.btnSemplificato.Size = New System.Drawing.Size(168, 23)
        Me.btnSemplificato.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnSemplificato.TabIndex = 24
        Me.btnSemplificato.Text = "Computo semplificato"
        Me.btnSemplificato.Tooltip = "Visualizza la tabella del computo"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblNotaCosto, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTop, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gridCosti, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelBrowserComputi, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelWizard, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelMite, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(605, 323)
        Me.TableLayoutPanel1.TabIndex = 26
        '
        'lblNotaCosto
        '
        Me.lblNotaCosto.AutoSize = True
        Me.lblNotaCosto.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblNotaCosto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNotaCosto.Location = New System.Drawing.Point(15, 289)
        Me.lblNotaCosto.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNotaCosto.Name = "lblNotaCosto"
        Me.lblNotaCosto.Size = New System.Drawing.Size(544, 15)
        Me.lblNotaCosto.TabIndex = 30
        Me.lblNotaCosto.Text = "* Il costo è relativo al solo materiale utilizzato, esclusa IVA, posa in opera e o" & _
            "neri professionali accessori"
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTitolo, 3)
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lblTitolo.Location = New System.Drawing.Point(3, 3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.PaddingLeft = 20
        Me.lblTitolo.Size = New System.Drawing.Size(87, 20)
        Me.lblTitolo.TabIndex = 26
        Me.lblTitolo.Text = "Computo"
        '
        'PanelBrowserComputi
        '
        Me.PanelBrowserComputi.AutoSize = True
        Me.PanelBrowserComputi.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelBrowserComputi.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBrowserComputi.Location = New System.Drawing.Point(15, 310)
        Me.PanelBrowserComputi.Name = "PanelBrowserComputi"
        Me.PanelBrowserComputi.Size = New System.Drawing.Size(575, 0)
        Me.PanelBrowserComputi.TabIndex = 27
        Me.PanelBrowserComputi.Visible = False
        '
        'PanelWizard
        '
        Me.PanelWizard.AutoSize = True
        Me.PanelWizard.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelWizard.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelWizard.Location = New System.Drawing.Point(15, 182)
        Me.PanelWizard.Name = "PanelWizard"
        Me.PanelWizard.Size = New System.Drawing.Size(575, 0)
        Me.PanelWizard.TabIndex = 28
        Me.PanelWizard.Visible = False
        '
        'PanelMite
        '
        Me.PanelMite.AutoSize = True
        Me.PanelMite.Controls.Add(Me.btnMiTE)
        Me.PanelMite.Controls.Add(Me.txtCostiMite)
        Me.PanelMite.Controls.Add(Me.lblCostiMite)
        Me.PanelMite.Controls.Add(Me.cmbMite)
        Me.PanelMite.Controls.Add(Me.lblMite)
        Me.PanelMite.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMite.Location = New System.Drawing.Point(15, 29)
        Me.PanelMite.Name = "PanelMite"
        Me.PanelMite.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.PanelMite.Size = New System.Drawing.Size(575, 107)
        Me.PanelMite.TabIndex = 29
        '
        'btnMiTE
        '
        Me.btnMiTE.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnMiTE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMiTE.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnMiTE.FocusCuesEnabled = False
        Me.btnMiTE.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnMiTE.Location = New System.Drawing.Point(457, 78)
        Me.btnMiTE.Name = "btnMiTE"
        Me.btnMiTE.Size = New System.Drawing.Size(118, 23)
        Me.btnMiTE.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnMiTE.TabIndex = 27
        Me.btnMiTE.Text = "Applica costo"
        Me.btnMiTE.Tooltip = "Applica il costo massimo previsto dal Decreto MiTE"
        '
        'txtCostiMite
        '
        Me.txtCostiMite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCostiMite.AutoSize = True
        Me.txtCostiMite.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCostiMite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCostiMite.Location = New System.Drawing.Point(480, 56)
        Me.txtCostiMite.Name = "txtCostiMite"
        Me.txtCostiMite.Size = New System.Drawing.Size(13, 15)
        Me.txtCostiMite.TabIndex = 26
        Me.txtCostiMite.Text = "0"
        '
        'lblCostiMite
        '
        Me.lblCostiMite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCostiMite.AutoSize = True
        Me.lblCostiMite.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblCostiMite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCostiMite.Location = New System.Drawing.Point(347, 56)
        Me.lblCostiMite.Name = "lblCostiMite"
        Me.lblCostiMite.Size = New System.Drawing.Size(127, 15)
        Me.lblCostiMite.TabIndex = 25
        Me.lblCostiMite.Text = "Costi massimi specifici"
        '
        'cmbMite
        '
        Me.cmbMite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMite.DisplayMember = "Text"
        Me.cmbMite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMite.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMite.ForeColor = System.Drawing.Color.Black
        Me.cmbMite.FormattingEnabled = True
        Me.cmbMite.ItemHeight = 19
        Me.cmbMite.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4})
        Me.cmbMite.Location = New System.Drawing.Point(0, 28)
        Me.cmbMite.Name = "cmbMite"
        Me.cmbMite.Size = New System.Drawing.Size(575, 25)
        Me.cmbMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbMite.TabIndex = 24
        Me.cmbMite.WatermarkText = "Seleziona la categoria prevista dall’Allegato A del Decreto MiTE"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "Computo semplificato"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Computo dettagliato con COMPULOG"
        '
        'lblMite
        '
        Me.lblMite.AutoSize = True
        Me.lblMite.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblMite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMite.Location = New System.Drawing.Point(3, 6)
        Me.lblMite.Name = "lblMite"
        Me.lblMite.Size = New System.Drawing.Size(158, 19)
        Me.lblMite.TabIndex = 21
        Me.lblMite.Text = "Allegato A Decreto MiTE"
        '
        'ctrConfronta_Costi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrConfronta_Costi"
        Me.Size = New System.Drawing.Size(605, 360)
        CType(Me.gridCosti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridCosti As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnComputoCostoFissoStrutture As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents btnComputoCIC As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSemplificato As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelBrowserComputi As System.Windows.Forms.Panel
    Friend WithEvents PanelWizard As System.Windows.Forms.Panel
    Friend WithEvents buttonWizard As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelMite As System.Windows.Forms.Panel
    Friend WithEvents txtCostiMite As System.Windows.Forms.Label
    Friend WithEvents cmbMite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents lblMite As System.Windows.Forms.Label
    Friend WithEvents btnMiTE As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblNotaCosto As System.Windows.Forms.Label
    Friend WithEvents lblCostiMite As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
