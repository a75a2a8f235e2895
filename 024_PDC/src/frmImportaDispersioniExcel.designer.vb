<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaDispersioniExcel))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbMolt = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbErrore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbLettura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbRip = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_Colonne = New System.Windows.Forms.Panel()
        Me.lblSpessore = New System.Windows.Forms.Label()
        Me.cmbSpessore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.cmbNome = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblLocale = New System.Windows.Forms.Label()
        Me.cmbLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.chkSaltaPrimaRiga = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblVerso = New System.Windows.Forms.Label()
        Me.cmbVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbH1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbOrientamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLunghezza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbArea = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblOrientamento = New System.Windows.Forms.Label()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblAltezza = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.gridDispersioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_1_Titolo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtZoom = New System.Windows.Forms.TextBox()
        Me.btnZoomMeno = New System.Windows.Forms.Button()
        Me.btnZoomPiu = New System.Windows.Forms.Button()
        Me.lblnomefile = New System.Windows.Forms.Label()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel_Colonne.SuspendLayout()
        CType(Me.gridDispersioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_1_Titolo.SuspendLayout()
        Me.Panel_1.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.Wizard1, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.WizardPage1, System.Windows.Forms.Control).SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.WizardPage3, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.LinkLabel1)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.cmbMolt)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.cmbErrore)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.cmbLettura)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.cmbRip)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'cmbMolt
        '
        Me.cmbMolt.DisplayMember = "Text"
        Me.cmbMolt.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMolt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMolt.ForeColor = System.Drawing.Color.Black
        Me.cmbMolt.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMolt, "cmbMolt")
        Me.cmbMolt.Name = "cmbMolt"
        Me.cmbMolt.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbErrore
        '
        Me.cmbErrore.DisplayMember = "Text"
        Me.cmbErrore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbErrore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbErrore.ForeColor = System.Drawing.Color.Black
        Me.cmbErrore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbErrore, "cmbErrore")
        Me.cmbErrore.Name = "cmbErrore"
        Me.cmbErrore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbLettura
        '
        Me.cmbLettura.DisplayMember = "Text"
        Me.cmbLettura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLettura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLettura.ForeColor = System.Drawing.Color.Black
        Me.cmbLettura.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLettura, "cmbLettura")
        Me.cmbLettura.Name = "cmbLettura"
        Me.cmbLettura.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmbRip
        '
        Me.cmbRip.DisplayMember = "Text"
        Me.cmbRip.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRip.ForeColor = System.Drawing.Color.Black
        Me.cmbRip.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRip, "cmbRip")
        Me.cmbRip.Name = "cmbRip"
        Me.cmbRip.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'Panel_Colonne
        '
        Me.Panel_Colonne.BackColor = System.Drawing.Color.White
        Me.Panel_Colonne.Controls.Add(Me.lblSpessore)
        Me.Panel_Colonne.Controls.Add(Me.cmbSpessore)
        Me.Panel_Colonne.Controls.Add(Me.lblNome)
        Me.Panel_Colonne.Controls.Add(Me.cmbNome)
        Me.Panel_Colonne.Controls.Add(Me.lblTipo)
        Me.Panel_Colonne.Controls.Add(Me.cmbTipo)
        Me.Panel_Colonne.Controls.Add(Me.lblLocale)
        Me.Panel_Colonne.Controls.Add(Me.cmbLocale)
        Me.Panel_Colonne.Controls.Add(Me.cmbH2)
        Me.Panel_Colonne.Controls.Add(Me.lblNumero)
        Me.Panel_Colonne.Controls.Add(Me.chkSaltaPrimaRiga)
        Me.Panel_Colonne.Controls.Add(Me.lblVerso)
        Me.Panel_Colonne.Controls.Add(Me.cmbVerso)
        Me.Panel_Colonne.Controls.Add(Me.cmbH1)
        Me.Panel_Colonne.Controls.Add(Me.cmbOrientamento)
        Me.Panel_Colonne.Controls.Add(Me.cmbLunghezza)
        Me.Panel_Colonne.Controls.Add(Me.cmbArea)
        Me.Panel_Colonne.Controls.Add(Me.lblOrientamento)
        Me.Panel_Colonne.Controls.Add(Me.lblBase)
        Me.Panel_Colonne.Controls.Add(Me.lblAltezza)
        Me.Panel_Colonne.Controls.Add(Me.lblArea)
        resources.ApplyResources(Me.Panel_Colonne, "Panel_Colonne")
        Me.Panel_Colonne.Name = "Panel_Colonne"
        '
        'lblSpessore
        '
        resources.ApplyResources(Me.lblSpessore, "lblSpessore")
        Me.lblSpessore.Name = "lblSpessore"
        '
        'cmbSpessore
        '
        Me.cmbSpessore.DisplayMember = "Text"
        Me.cmbSpessore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSpessore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpessore.ForeColor = System.Drawing.Color.Black
        Me.cmbSpessore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSpessore, "cmbSpessore")
        Me.cmbSpessore.Name = "cmbSpessore"
        Me.cmbSpessore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        '
        'cmbNome
        '
        Me.cmbNome.DisplayMember = "Text"
        Me.cmbNome.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNome.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNome.ForeColor = System.Drawing.Color.Black
        Me.cmbNome.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNome, "cmbNome")
        Me.cmbNome.Name = "cmbNome"
        Me.cmbNome.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblTipo
        '
        resources.ApplyResources(Me.lblTipo, "lblTipo")
        Me.lblTipo.Name = "lblTipo"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblLocale
        '
        resources.ApplyResources(Me.lblLocale, "lblLocale")
        Me.lblLocale.Name = "lblLocale"
        '
        'cmbLocale
        '
        Me.cmbLocale.DisplayMember = "Text"
        Me.cmbLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocale.ForeColor = System.Drawing.Color.Black
        Me.cmbLocale.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLocale, "cmbLocale")
        Me.cmbLocale.Name = "cmbLocale"
        Me.cmbLocale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbH2
        '
        Me.cmbH2.DisplayMember = "Text"
        Me.cmbH2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH2.ForeColor = System.Drawing.Color.Black
        Me.cmbH2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbH2, "cmbH2")
        Me.cmbH2.Name = "cmbH2"
        Me.cmbH2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblNumero
        '
        resources.ApplyResources(Me.lblNumero, "lblNumero")
        Me.lblNumero.Name = "lblNumero"
        '
        'chkSaltaPrimaRiga
        '
        resources.ApplyResources(Me.chkSaltaPrimaRiga, "chkSaltaPrimaRiga")
        '
        '
        '
        Me.chkSaltaPrimaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSaltaPrimaRiga.Checked = True
        Me.chkSaltaPrimaRiga.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaltaPrimaRiga.CheckValue = "Y"
        Me.chkSaltaPrimaRiga.Name = "chkSaltaPrimaRiga"
        Me.chkSaltaPrimaRiga.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblVerso
        '
        resources.ApplyResources(Me.lblVerso, "lblVerso")
        Me.lblVerso.Name = "lblVerso"
        '
        'cmbVerso
        '
        Me.cmbVerso.DisplayMember = "Text"
        Me.cmbVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbVerso.FormattingEnabled = True
        resources.ApplyResources(Me.cmbVerso, "cmbVerso")
        Me.cmbVerso.Name = "cmbVerso"
        Me.cmbVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbH1
        '
        Me.cmbH1.DisplayMember = "Text"
        Me.cmbH1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbH1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbH1.ForeColor = System.Drawing.Color.Black
        Me.cmbH1.FormattingEnabled = True
        resources.ApplyResources(Me.cmbH1, "cmbH1")
        Me.cmbH1.Name = "cmbH1"
        Me.cmbH1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbOrientamento
        '
        Me.cmbOrientamento.DisplayMember = "Text"
        Me.cmbOrientamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrientamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrientamento.ForeColor = System.Drawing.Color.Black
        Me.cmbOrientamento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOrientamento, "cmbOrientamento")
        Me.cmbOrientamento.Name = "cmbOrientamento"
        Me.cmbOrientamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbLunghezza
        '
        Me.cmbLunghezza.DisplayMember = "Text"
        Me.cmbLunghezza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLunghezza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLunghezza.ForeColor = System.Drawing.Color.Black
        Me.cmbLunghezza.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLunghezza, "cmbLunghezza")
        Me.cmbLunghezza.Name = "cmbLunghezza"
        Me.cmbLunghezza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbArea
        '
        Me.cmbArea.DisplayMember = "Text"
        Me.cmbArea.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea.ForeColor = System.Drawing.Color.Black
        Me.cmbArea.FormattingEnabled = True
        resources.ApplyResources(Me.cmbArea, "cmbArea")
        Me.cmbArea.Name = "cmbArea"
        Me.cmbArea.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblOrientamento
        '
        resources.ApplyResources(Me.lblOrientamento, "lblOrientamento")
        Me.lblOrientamento.Name = "lblOrientamento"
        '
        'lblBase
        '
        resources.ApplyResources(Me.lblBase, "lblBase")
        Me.lblBase.Name = "lblBase"
        '
        'lblAltezza
        '
        resources.ApplyResources(Me.lblAltezza, "lblAltezza")
        Me.lblAltezza.Name = "lblAltezza"
        '
        'lblArea
        '
        resources.ApplyResources(Me.lblArea, "lblArea")
        Me.lblArea.Name = "lblArea"
        '
        'gridDispersioni
        '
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridDispersioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridDispersioni.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.gridDispersioni, "gridDispersioni")
        Me.gridDispersioni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridDispersioni.Name = "gridDispersioni"
        Me.gridDispersioni.Properties.ColHeaders = False
        Me.gridDispersioni.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridDispersioni.Properties.RowHeaders = False
        Me.gridDispersioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridDispersioni.ShowColumnHeaders = False
        Me.gridDispersioni.ShowRowHeaders = False
        Me.gridDispersioni.SmartSizeBox = False
        Me.gridDispersioni.UseRightToLeftCompatibleTextBox = True
        '
        'Panel_1_Titolo
        '
        Me.Panel_1_Titolo.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel_1_Titolo, "Panel_1_Titolo")
        Me.Panel_1_Titolo.Name = "Panel_1_Titolo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Panel_1
        '
        resources.ApplyResources(Me.Panel_1, "Panel_1")
        Me.Panel_1.BackColor = System.Drawing.Color.White
        Me.Panel_1.Controls.Add(Me.PanelWait)
        Me.Panel_1.Controls.Add(Me.PanelGrid)
        Me.Panel_1.Controls.Add(Me.Panel_1_Titolo)
        Me.Panel_1.Name = "Panel_1"
        '
        'PanelWait
        '
        Me.PanelWait.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.PanelWait, "PanelWait")
        Me.PanelWait.Name = "PanelWait"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridDispersioni)
        resources.ApplyResources(Me.PanelGrid, "PanelGrid")
        Me.PanelGrid.Name = "PanelGrid"
        '
        'Wizard1
        '
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        '
        '
        '
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.Color.White
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 50
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(24, 24)
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage3})
        '
        'WizardPage1
        '
        resources.ApplyResources(Me.WizardPage1, "WizardPage1")
        '
        '
        '
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Controls.Add(Me.Panel2)
        Me.WizardPage1.Name = "WizardPage1"
        '
        '
        '
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.txtZoom)
        Me.Panel2.Controls.Add(Me.btnZoomMeno)
        Me.Panel2.Controls.Add(Me.btnZoomPiu)
        Me.Panel2.Controls.Add(Me.Panel_1)
        Me.Panel2.Controls.Add(Me.lblnomefile)
        Me.Panel2.Controls.Add(Me.lblFile)
        Me.Panel2.Controls.Add(Me.btnSfoglia)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtZoom
        '
        resources.ApplyResources(Me.txtZoom, "txtZoom")
        Me.txtZoom.Name = "txtZoom"
        '
        'btnZoomMeno
        '
        resources.ApplyResources(Me.btnZoomMeno, "btnZoomMeno")
        Me.btnZoomMeno.Name = "btnZoomMeno"
        Me.btnZoomMeno.UseVisualStyleBackColor = True
        '
        'btnZoomPiu
        '
        resources.ApplyResources(Me.btnZoomPiu, "btnZoomPiu")
        Me.btnZoomPiu.Name = "btnZoomPiu"
        Me.btnZoomPiu.UseVisualStyleBackColor = True
        '
        'lblnomefile
        '
        resources.ApplyResources(Me.lblnomefile, "lblnomefile")
        Me.lblnomefile.ForeColor = System.Drawing.Color.Gray
        Me.lblnomefile.Name = "lblnomefile"
        '
        'lblFile
        '
        resources.ApplyResources(Me.lblFile, "lblFile")
        Me.lblFile.Name = "lblFile"
        '
        'btnSfoglia
        '
        resources.ApplyResources(Me.btnSfoglia, "btnSfoglia")
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        '
        '
        '
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Controls.Add(Me.Panel_Colonne)
        Me.WizardPage3.Name = "WizardPage3"
        '
        '
        '
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'GridControl1
        '
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.GridControl1.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridControl1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Properties.ColHeaders = False
        Me.GridControl1.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.GridControl1.Properties.RowHeaders = False
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridControl1.ShowColumnHeaders = False
        Me.GridControl1.ShowRowHeaders = False
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.UseRightToLeftCompatibleTextBox = True
        '
        'frmImportaDispersioniExcel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.GridControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaDispersioniExcel"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel_Colonne.ResumeLayout(False)
        Me.Panel_Colonne.PerformLayout()
        CType(Me.gridDispersioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1_Titolo.ResumeLayout(False)
        Me.Panel_1_Titolo.PerformLayout()
        Me.Panel_1.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.Wizard1, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.WizardPage1, System.Windows.Forms.Control).ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.WizardPage3, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMolt As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbErrore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbLettura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbRip As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel_Colonne As System.Windows.Forms.Panel
    Friend WithEvents gridDispersioni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel_1_Titolo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents cmbArea As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblOrientamento As System.Windows.Forms.Label
    Friend WithEvents cmbOrientamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents cmbLunghezza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel_1 As System.Windows.Forms.Panel
    Friend WithEvents lblAltezza As System.Windows.Forms.Label
    Friend WithEvents cmbH1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelWait As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblVerso As System.Windows.Forms.Label
    Friend WithEvents chkSaltaPrimaRiga As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbH2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblNumero As System.Windows.Forms.Label
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblnomefile As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnZoomMeno As System.Windows.Forms.Button
    Friend WithEvents btnZoomPiu As System.Windows.Forms.Button
    Friend WithEvents txtZoom As System.Windows.Forms.TextBox
    Friend WithEvents lblSpessore As System.Windows.Forms.Label
    Friend WithEvents cmbSpessore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents cmbNome As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblLocale As System.Windows.Forms.Label
    Friend WithEvents cmbLocale As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
