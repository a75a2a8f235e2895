<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaXLS
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaXLS))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPageFile = New DevComponents.DotNetBar.WizardPage()
        Me.PanelFile = New System.Windows.Forms.Panel()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.WizardPageMateriali = New DevComponents.DotNetBar.WizardPage()
        Me.PanelMateriali = New System.Windows.Forms.Panel()
        Me.CtrElencoMateriali1 = New TERMOLOG.Archivi.ctrElencoMateriali()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.gridMateriali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.WizardPageComune = New DevComponents.DotNetBar.WizardPage()
        Me.PanelComune = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTInt = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtComune = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTEst = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtRsi = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtRse = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.WizardPageCalcolo = New DevComponents.DotNetBar.WizardPage()
        Me.PanelCalcoloPsi = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtUPrimaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLInternaPrimaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLEsternaPrimaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtUSecondaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtLInternaSecondaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtLEsternaSecondaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Wizard1.SuspendLayout()
        Me.WizardPageFile.SuspendLayout()
        Me.PanelFile.SuspendLayout()
        Me.WizardPageMateriali.SuspendLayout()
        Me.PanelMateriali.SuspendLayout()
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageComune.SuspendLayout()
        Me.PanelComune.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTEst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRsi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageCalcolo.SuspendLayout()
        Me.PanelCalcoloPsi.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtUPrimaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLInternaPrimaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLEsternaPrimaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUSecondaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLInternaSecondaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLEsternaSecondaria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.MenuText
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageFile, Me.WizardPageMateriali, Me.WizardPageComune, Me.WizardPageCalcolo})
        '
        'WizardPageFile
        '
        resources.ApplyResources(Me.WizardPageFile, "WizardPageFile")
        '
        '
        '
        Me.WizardPageFile.AntiAlias = False
        Me.WizardPageFile.Controls.Add(Me.PanelFile)
        Me.WizardPageFile.Name = "WizardPageFile"
        '
        '
        '
        Me.WizardPageFile.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageFile.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageFile.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelFile
        '
        Me.PanelFile.BackColor = System.Drawing.Color.White
        Me.PanelFile.Controls.Add(Me.txtDescrizione)
        Me.PanelFile.Controls.Add(Me.Label31)
        Me.PanelFile.Controls.Add(Me.Button1)
        Me.PanelFile.Controls.Add(Me.txtNome)
        Me.PanelFile.Controls.Add(Me.lblNome)
        Me.PanelFile.Controls.Add(Me.Label30)
        Me.PanelFile.Controls.Add(Me.Label29)
        resources.ApplyResources(Me.PanelFile, "PanelFile")
        Me.PanelFile.Name = "PanelFile"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'WizardPageMateriali
        '
        resources.ApplyResources(Me.WizardPageMateriali, "WizardPageMateriali")
        '
        '
        '
        Me.WizardPageMateriali.AntiAlias = False
        Me.WizardPageMateriali.Controls.Add(Me.PanelMateriali)
        Me.WizardPageMateriali.Name = "WizardPageMateriali"
        '
        '
        '
        Me.WizardPageMateriali.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageMateriali.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageMateriali.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelMateriali
        '
        Me.PanelMateriali.BackColor = System.Drawing.Color.White
        Me.PanelMateriali.Controls.Add(Me.CtrElencoMateriali1)
        Me.PanelMateriali.Controls.Add(Me.LabelX4)
        Me.PanelMateriali.Controls.Add(Me.gridMateriali)
        resources.ApplyResources(Me.PanelMateriali, "PanelMateriali")
        Me.PanelMateriali.Name = "PanelMateriali"
        '
        'CtrElencoMateriali1
        '
        resources.ApplyResources(Me.CtrElencoMateriali1, "CtrElencoMateriali1")
        Me.CtrElencoMateriali1.BackColor = System.Drawing.Color.White
        Me.CtrElencoMateriali1.Filtro = TERMOLOG.Archivi.ctrElencoMateriali.E_COSA_MOSTRO.TUTTO
        Me.CtrElencoMateriali1.IDMateriale = 0
        Me.CtrElencoMateriali1.Name = "CtrElencoMateriali1"
        Me.CtrElencoMateriali1.nomeDB = Nothing
        Me.CtrElencoMateriali1.Ordine = TERMOLOG.Archivi.ctrElencoMateriali.E_ORDINE.DESCRIZIONE_ASC
        '
        'LabelX4
        '
        resources.ApplyResources(Me.LabelX4, "LabelX4")
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Name = "LabelX4"
        '
        'gridMateriali
        '
        Me.gridMateriali.AccessibilityEnabled = True
        Me.gridMateriali.AllowDrop = True
        resources.ApplyResources(Me.gridMateriali, "gridMateriali")
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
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
        Me.gridMateriali.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridMateriali.ColCount = 5
        Me.gridMateriali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridMateriali.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridMateriali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridMateriali.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridMateriali.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridMateriali.Name = "gridMateriali"
        Me.gridMateriali.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.gridMateriali.Properties.RowHeaders = False
        Me.gridMateriali.RowCount = 12
        Me.gridMateriali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridMateriali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridMateriali.ShowRowHeaders = False
        Me.gridMateriali.SmartSizeBox = False
        Me.gridMateriali.SmoothMouseWheelScrolling = False
        Me.gridMateriali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'WizardPageComune
        '
        resources.ApplyResources(Me.WizardPageComune, "WizardPageComune")
        '
        '
        '
        Me.WizardPageComune.AntiAlias = False
        Me.WizardPageComune.Controls.Add(Me.PanelComune)
        Me.WizardPageComune.Name = "WizardPageComune"
        '
        '
        '
        Me.WizardPageComune.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageComune.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageComune.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelComune
        '
        Me.PanelComune.BackColor = System.Drawing.Color.White
        Me.PanelComune.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.PanelComune, "PanelComune")
        Me.PanelComune.Name = "PanelComune"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.txtTInt, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtComune, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTEst, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRsi, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRse, 1, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'txtTInt
        '
        Me.txtTInt.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtTInt.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTInt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTInt.DecimalPlaces = 1
        Me.txtTInt.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtTInt, "txtTInt")
        Me.txtTInt.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTInt.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtTInt.Name = "txtTInt"
        Me.txtTInt.ThemeName = "Metro"
        Me.txtTInt.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtTInt.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtComune
        '
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.txtComune.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtComune, 4)
        Me.txtComune.Highlighted = False
        Me.txtComune.Name = "txtComune"
        Me.txtComune.TipVisibile = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtTEst
        '
        Me.txtTEst.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtTEst.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTEst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEst.DecimalPlaces = 1
        Me.txtTEst.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtTEst, "txtTEst")
        Me.txtTEst.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTEst.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtTEst.Name = "txtTEst"
        Me.txtTEst.ThemeName = "Metro"
        Me.txtTEst.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtRsi
        '
        Me.txtRsi.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtRsi.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRsi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRsi.DecimalPlaces = 2
        Me.txtRsi.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtRsi, "txtRsi")
        Me.txtRsi.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtRsi.Name = "txtRsi"
        Me.txtRsi.ThemeName = "Metro"
        Me.txtRsi.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtRsi.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtRse
        '
        Me.txtRse.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtRse.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRse.DecimalPlaces = 2
        Me.txtRse.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtRse, "txtRse")
        Me.txtRse.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtRse.Name = "txtRse"
        Me.txtRse.ThemeName = "Metro"
        Me.txtRse.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtRse.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'WizardPageCalcolo
        '
        resources.ApplyResources(Me.WizardPageCalcolo, "WizardPageCalcolo")
        '
        '
        '
        Me.WizardPageCalcolo.AntiAlias = False
        Me.WizardPageCalcolo.Controls.Add(Me.PanelCalcoloPsi)
        Me.WizardPageCalcolo.Name = "WizardPageCalcolo"
        '
        '
        '
        Me.WizardPageCalcolo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageCalcolo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPageCalcolo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'PanelCalcoloPsi
        '
        Me.PanelCalcoloPsi.BackColor = System.Drawing.Color.White
        Me.PanelCalcoloPsi.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.PanelCalcoloPsi, "PanelCalcoloPsi")
        Me.PanelCalcoloPsi.Name = "PanelCalcoloPsi"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.txtUPrimaria, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLInternaPrimaria, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLEsternaPrimaria, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUSecondaria, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLInternaSecondaria, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label24, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLEsternaSecondaria, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label26, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label28, 3, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'txtUPrimaria
        '
        Me.txtUPrimaria.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtUPrimaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtUPrimaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUPrimaria.DecimalPlaces = 3
        Me.txtUPrimaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtUPrimaria, "txtUPrimaria")
        Me.txtUPrimaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtUPrimaria.Name = "txtUPrimaria"
        Me.txtUPrimaria.ThemeName = "Metro"
        Me.txtUPrimaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label3, 3)
        Me.Label3.Name = "Label3"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtLInternaPrimaria
        '
        Me.txtLInternaPrimaria.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtLInternaPrimaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLInternaPrimaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLInternaPrimaria.DecimalPlaces = 2
        Me.txtLInternaPrimaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtLInternaPrimaria, "txtLInternaPrimaria")
        Me.txtLInternaPrimaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLInternaPrimaria.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtLInternaPrimaria.Name = "txtLInternaPrimaria"
        Me.txtLInternaPrimaria.ThemeName = "Metro"
        Me.txtLInternaPrimaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtLEsternaPrimaria
        '
        Me.txtLEsternaPrimaria.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtLEsternaPrimaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLEsternaPrimaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLEsternaPrimaria.DecimalPlaces = 2
        Me.txtLEsternaPrimaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtLEsternaPrimaria, "txtLEsternaPrimaria")
        Me.txtLEsternaPrimaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLEsternaPrimaria.Name = "txtLEsternaPrimaria"
        Me.txtLEsternaPrimaria.ThemeName = "Metro"
        Me.txtLEsternaPrimaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtUSecondaria
        '
        Me.txtUSecondaria.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtUSecondaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtUSecondaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSecondaria.DecimalPlaces = 3
        Me.txtUSecondaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtUSecondaria, "txtUSecondaria")
        Me.txtUSecondaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtUSecondaria.Name = "txtUSecondaria"
        Me.txtUSecondaria.ThemeName = "Metro"
        Me.txtUSecondaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtLInternaSecondaria
        '
        Me.txtLInternaSecondaria.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtLInternaSecondaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLInternaSecondaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLInternaSecondaria.DecimalPlaces = 2
        Me.txtLInternaSecondaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtLInternaSecondaria, "txtLInternaSecondaria")
        Me.txtLInternaSecondaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLInternaSecondaria.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtLInternaSecondaria.Name = "txtLInternaSecondaria"
        Me.txtLInternaSecondaria.ThemeName = "Metro"
        Me.txtLInternaSecondaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'txtLEsternaSecondaria
        '
        Me.txtLEsternaSecondaria.BeforeTouchSize = New System.Drawing.Size(61, 22)
        Me.txtLEsternaSecondaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLEsternaSecondaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLEsternaSecondaria.DecimalPlaces = 2
        Me.txtLEsternaSecondaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        resources.ApplyResources(Me.txtLEsternaSecondaria, "txtLEsternaSecondaria")
        Me.txtLEsternaSecondaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLEsternaSecondaria.Name = "txtLEsternaSecondaria"
        Me.txtLEsternaSecondaria.ThemeName = "Metro"
        Me.txtLEsternaSecondaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'frmImportaXLS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaXLS"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPageFile.ResumeLayout(False)
        Me.PanelFile.ResumeLayout(False)
        Me.PanelFile.PerformLayout()
        Me.WizardPageMateriali.ResumeLayout(False)
        Me.PanelMateriali.ResumeLayout(False)
        Me.PanelMateriali.PerformLayout()
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageComune.ResumeLayout(False)
        Me.PanelComune.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTEst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRsi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageCalcolo.ResumeLayout(False)
        Me.PanelCalcoloPsi.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtUPrimaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLInternaPrimaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLEsternaPrimaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUSecondaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLInternaSecondaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLEsternaSecondaria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPageFile As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPageMateriali As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelFile As System.Windows.Forms.Panel
    Friend WithEvents PanelMateriali As System.Windows.Forms.Panel
    Friend WithEvents WizardPageComune As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelComune As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtTInt As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtComune As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTEst As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtRsi As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents txtRse As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents CtrElencoMateriali1 As TERMOLOG.Archivi.ctrElencoMateriali
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents gridMateriali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents WizardPageCalcolo As DevComponents.DotNetBar.WizardPage
    Friend WithEvents PanelCalcoloPsi As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtUPrimaria As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLInternaPrimaria As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLEsternaPrimaria As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtUSecondaria As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtLInternaSecondaria As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtLEsternaSecondaria As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As Windows.Forms.TextBox
    Friend WithEvents Label31 As Windows.Forms.Label
End Class
