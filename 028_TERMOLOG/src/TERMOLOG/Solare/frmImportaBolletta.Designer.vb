Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaBolletta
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaBolletta))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtZoom = New System.Windows.Forms.TextBox()
        Me.btnZoomMeno = New System.Windows.Forms.Button()
        Me.btnZoomPiu = New System.Windows.Forms.Button()
        Me.llModificaFile = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridBollette = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel_1_Titolo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblnomefile = New System.Windows.Forms.Label()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel_2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbPOD = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbConsumo2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCosto2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbPercAltro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbPercTras = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbPercRaff = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbPercIll = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbPercVent = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblU = New System.Windows.Forms.Label()
        Me.cmbPercACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblUI = New System.Windows.Forms.Label()
        Me.cmbDal = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblStruttura = New System.Windows.Forms.Label()
        Me.cmbPercRisc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkSaltaPrimaRiga = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblSuperficie = New System.Windows.Forms.Label()
        Me.cmbConsumo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblOrientamento = New System.Windows.Forms.Label()
        Me.cmbNote = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAl = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCosto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblLocale = New System.Windows.Forms.Label()
        Me.lblZona = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_1.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridBollette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_1_Titolo.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.Panel_2.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.Color.White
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
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 50
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(24, 24)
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
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HelpButtonVisible = False
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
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
        Me.Panel2.Controls.Add(Me.llModificaFile)
        Me.Panel2.Controls.Add(Me.LinkLabel2)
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
        'llModificaFile
        '
        resources.ApplyResources(Me.llModificaFile, "llModificaFile")
        Me.llModificaFile.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llModificaFile.LinkColor = System.Drawing.Color.Black
        Me.llModificaFile.Name = "llModificaFile"
        Me.llModificaFile.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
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
        Me.PanelGrid.Controls.Add(Me.gridBollette)
        resources.ApplyResources(Me.PanelGrid, "PanelGrid")
        Me.PanelGrid.Name = "PanelGrid"
        '
        'gridBollette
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridBollette.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridBollette.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridBollette.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.gridBollette, "gridBollette")
        Me.gridBollette.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridBollette.Name = "gridBollette"
        Me.gridBollette.Properties.ColHeaders = False
        Me.gridBollette.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridBollette.Properties.RowHeaders = False
        Me.gridBollette.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridBollette.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridBollette.ShowColumnHeaders = False
        Me.gridBollette.ShowRowHeaders = False
        Me.gridBollette.SmartSizeBox = False
        Me.gridBollette.UseRightToLeftCompatibleTextBox = True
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
        Me.WizardPage3.Controls.Add(Me.Panel_2)
        Me.WizardPage3.Name = "WizardPage3"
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
        'Panel_2
        '
        Me.Panel_2.BackColor = System.Drawing.Color.White
        Me.Panel_2.Controls.Add(Me.Label9)
        Me.Panel_2.Controls.Add(Me.cmbPOD)
        Me.Panel_2.Controls.Add(Me.Label7)
        Me.Panel_2.Controls.Add(Me.cmbConsumo2)
        Me.Panel_2.Controls.Add(Me.cmbCosto2)
        Me.Panel_2.Controls.Add(Me.Label8)
        Me.Panel_2.Controls.Add(Me.Label6)
        Me.Panel_2.Controls.Add(Me.cmbPercAltro)
        Me.Panel_2.Controls.Add(Me.Label5)
        Me.Panel_2.Controls.Add(Me.cmbPercTras)
        Me.Panel_2.Controls.Add(Me.Label4)
        Me.Panel_2.Controls.Add(Me.cmbPercRaff)
        Me.Panel_2.Controls.Add(Me.Label3)
        Me.Panel_2.Controls.Add(Me.cmbPercIll)
        Me.Panel_2.Controls.Add(Me.Label1)
        Me.Panel_2.Controls.Add(Me.cmbPercVent)
        Me.Panel_2.Controls.Add(Me.lblU)
        Me.Panel_2.Controls.Add(Me.cmbPercACS)
        Me.Panel_2.Controls.Add(Me.lblUI)
        Me.Panel_2.Controls.Add(Me.cmbDal)
        Me.Panel_2.Controls.Add(Me.lblStruttura)
        Me.Panel_2.Controls.Add(Me.cmbPercRisc)
        Me.Panel_2.Controls.Add(Me.chkSaltaPrimaRiga)
        Me.Panel_2.Controls.Add(Me.lblSuperficie)
        Me.Panel_2.Controls.Add(Me.cmbConsumo)
        Me.Panel_2.Controls.Add(Me.lblOrientamento)
        Me.Panel_2.Controls.Add(Me.cmbNote)
        Me.Panel_2.Controls.Add(Me.cmbAl)
        Me.Panel_2.Controls.Add(Me.cmbCosto)
        Me.Panel_2.Controls.Add(Me.lblLocale)
        Me.Panel_2.Controls.Add(Me.lblZona)
        resources.ApplyResources(Me.Panel_2, "Panel_2")
        Me.Panel_2.Name = "Panel_2"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbPOD
        '
        Me.cmbPOD.DisplayMember = "Text"
        Me.cmbPOD.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPOD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPOD.ForeColor = System.Drawing.Color.Black
        Me.cmbPOD.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPOD, "cmbPOD")
        Me.cmbPOD.Name = "cmbPOD"
        Me.cmbPOD.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmbConsumo2
        '
        Me.cmbConsumo2.DisplayMember = "Text"
        Me.cmbConsumo2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConsumo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConsumo2.ForeColor = System.Drawing.Color.Black
        Me.cmbConsumo2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbConsumo2, "cmbConsumo2")
        Me.cmbConsumo2.Name = "cmbConsumo2"
        Me.cmbConsumo2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCosto2
        '
        Me.cmbCosto2.DisplayMember = "Text"
        Me.cmbCosto2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosto2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosto2.ForeColor = System.Drawing.Color.Black
        Me.cmbCosto2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCosto2, "cmbCosto2")
        Me.cmbCosto2.Name = "cmbCosto2"
        Me.cmbCosto2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbPercAltro
        '
        Me.cmbPercAltro.DisplayMember = "Text"
        Me.cmbPercAltro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercAltro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercAltro.ForeColor = System.Drawing.Color.Black
        Me.cmbPercAltro.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPercAltro, "cmbPercAltro")
        Me.cmbPercAltro.Name = "cmbPercAltro"
        Me.cmbPercAltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmbPercTras
        '
        Me.cmbPercTras.DisplayMember = "Text"
        Me.cmbPercTras.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercTras.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercTras.ForeColor = System.Drawing.Color.Black
        Me.cmbPercTras.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPercTras, "cmbPercTras")
        Me.cmbPercTras.Name = "cmbPercTras"
        Me.cmbPercTras.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbPercRaff
        '
        Me.cmbPercRaff.DisplayMember = "Text"
        Me.cmbPercRaff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercRaff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercRaff.ForeColor = System.Drawing.Color.Black
        Me.cmbPercRaff.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPercRaff, "cmbPercRaff")
        Me.cmbPercRaff.Name = "cmbPercRaff"
        Me.cmbPercRaff.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbPercIll
        '
        Me.cmbPercIll.DisplayMember = "Text"
        Me.cmbPercIll.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercIll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercIll.ForeColor = System.Drawing.Color.Black
        Me.cmbPercIll.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPercIll, "cmbPercIll")
        Me.cmbPercIll.Name = "cmbPercIll"
        Me.cmbPercIll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbPercVent
        '
        Me.cmbPercVent.DisplayMember = "Text"
        Me.cmbPercVent.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercVent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercVent.ForeColor = System.Drawing.Color.Black
        Me.cmbPercVent.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPercVent, "cmbPercVent")
        Me.cmbPercVent.Name = "cmbPercVent"
        Me.cmbPercVent.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblU
        '
        resources.ApplyResources(Me.lblU, "lblU")
        Me.lblU.Name = "lblU"
        '
        'cmbPercACS
        '
        Me.cmbPercACS.DisplayMember = "Text"
        Me.cmbPercACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercACS.ForeColor = System.Drawing.Color.Black
        Me.cmbPercACS.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPercACS, "cmbPercACS")
        Me.cmbPercACS.Name = "cmbPercACS"
        Me.cmbPercACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblUI
        '
        resources.ApplyResources(Me.lblUI, "lblUI")
        Me.lblUI.Name = "lblUI"
        '
        'cmbDal
        '
        Me.cmbDal.DisplayMember = "Text"
        Me.cmbDal.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDal.ForeColor = System.Drawing.Color.Black
        Me.cmbDal.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDal, "cmbDal")
        Me.cmbDal.Name = "cmbDal"
        Me.cmbDal.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblStruttura
        '
        resources.ApplyResources(Me.lblStruttura, "lblStruttura")
        Me.lblStruttura.Name = "lblStruttura"
        '
        'cmbPercRisc
        '
        Me.cmbPercRisc.DisplayMember = "Text"
        Me.cmbPercRisc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercRisc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercRisc.ForeColor = System.Drawing.Color.Black
        Me.cmbPercRisc.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPercRisc, "cmbPercRisc")
        Me.cmbPercRisc.Name = "cmbPercRisc"
        Me.cmbPercRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.chkSaltaPrimaRiga.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblSuperficie
        '
        resources.ApplyResources(Me.lblSuperficie, "lblSuperficie")
        Me.lblSuperficie.Name = "lblSuperficie"
        '
        'cmbConsumo
        '
        Me.cmbConsumo.DisplayMember = "Text"
        Me.cmbConsumo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConsumo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConsumo.ForeColor = System.Drawing.Color.Black
        Me.cmbConsumo.FormattingEnabled = True
        resources.ApplyResources(Me.cmbConsumo, "cmbConsumo")
        Me.cmbConsumo.Name = "cmbConsumo"
        Me.cmbConsumo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblOrientamento
        '
        resources.ApplyResources(Me.lblOrientamento, "lblOrientamento")
        Me.lblOrientamento.Name = "lblOrientamento"
        '
        'cmbNote
        '
        Me.cmbNote.DisplayMember = "Text"
        Me.cmbNote.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNote.ForeColor = System.Drawing.Color.Black
        Me.cmbNote.FormattingEnabled = True
        resources.ApplyResources(Me.cmbNote, "cmbNote")
        Me.cmbNote.Name = "cmbNote"
        Me.cmbNote.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbAl
        '
        Me.cmbAl.DisplayMember = "Text"
        Me.cmbAl.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAl.ForeColor = System.Drawing.Color.Black
        Me.cmbAl.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAl, "cmbAl")
        Me.cmbAl.Name = "cmbAl"
        Me.cmbAl.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCosto
        '
        Me.cmbCosto.DisplayMember = "Text"
        Me.cmbCosto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosto.ForeColor = System.Drawing.Color.Black
        Me.cmbCosto.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCosto, "cmbCosto")
        Me.cmbCosto.Name = "cmbCosto"
        Me.cmbCosto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblLocale
        '
        resources.ApplyResources(Me.lblLocale, "lblLocale")
        Me.lblLocale.Name = "lblLocale"
        '
        'lblZona
        '
        resources.ApplyResources(Me.lblZona, "lblZona")
        Me.lblZona.Name = "lblZona"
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
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.GridControl1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControl1.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridControl1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Properties.ColHeaders = False
        Me.GridControl1.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.GridControl1.Properties.RowHeaders = False
        Me.GridControl1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridControl1.ShowColumnHeaders = False
        Me.GridControl1.ShowRowHeaders = False
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.UseRightToLeftCompatibleTextBox = True
        '
        'frmImportaBolletta
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Wizard1)
        Me.Controls.Add(Me.GridControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmImportaBolletta"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel_1.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridBollette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1_Titolo.ResumeLayout(False)
        Me.Panel_1_Titolo.PerformLayout()
        Me.WizardPage3.ResumeLayout(False)
        Me.Panel_2.ResumeLayout(False)
        Me.Panel_2.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtZoom As System.Windows.Forms.TextBox
    Friend WithEvents btnZoomMeno As System.Windows.Forms.Button
    Friend WithEvents btnZoomPiu As System.Windows.Forms.Button
    Friend WithEvents llModificaFile As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel_1 As System.Windows.Forms.Panel
    Friend WithEvents PanelWait As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridBollette As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel_1_Titolo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblnomefile As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel_2 As System.Windows.Forms.Panel
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents cmbPercACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUI As System.Windows.Forms.Label
    Friend WithEvents cmbDal As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblStruttura As System.Windows.Forms.Label
    Friend WithEvents cmbPercRisc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSaltaPrimaRiga As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblSuperficie As System.Windows.Forms.Label
    Friend WithEvents cmbConsumo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblOrientamento As System.Windows.Forms.Label
    Friend WithEvents cmbNote As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAl As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCosto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblLocale As System.Windows.Forms.Label
    Friend WithEvents lblZona As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbPercAltro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbPercTras As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbPercRaff As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPercIll As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbPercVent As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbConsumo2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCosto2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbPOD As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
End Namespace
