<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaBolletta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaBolletta))
        Dim GridPlusMetroPaintInfo1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridPlusMetroPaintInfo2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridPlusMetroPaintInfo3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridPlusMetroPaintInfo4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridPlusMetroPaintInfo5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridPlusMetroPaintInfo6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridPlusMetroPaintInfo7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridPlusMetroPaintInfo8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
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
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel_2 = New System.Windows.Forms.Panel()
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
        Me.cmbConsumo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblOrientamento = New System.Windows.Forms.Label()
        Me.cmbNote = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAl = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCosto = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblLocale = New System.Windows.Forms.Label()
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbServizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.WizardPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 50
        Me.Wizard1.HeaderImageSize = New System.Drawing.Size(24, 24)
        Me.Wizard1.HeaderImageVisible = False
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
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage3, Me.WizardPage2})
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
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Controls.Add(Me.ButtonX1)
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.Panel_1)
        Me.Panel2.Controls.Add(Me.lblFile)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.FocusCuesEnabled = False
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.Symbol = "58056"
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        '
        'txtZoom
        '
        resources.ApplyResources(Me.txtZoom, "txtZoom")
        Me.txtZoom.Name = "txtZoom"
        '
        'btnZoomMeno
        '
        resources.ApplyResources(Me.btnZoomMeno, "btnZoomMeno")
        Me.btnZoomMeno.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnZoomMeno.Name = "btnZoomMeno"
        Me.btnZoomMeno.UseVisualStyleBackColor = True
        '
        'btnZoomPiu
        '
        resources.ApplyResources(Me.btnZoomPiu, "btnZoomPiu")
        Me.btnZoomPiu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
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
        GridPlusMetroPaintInfo1.Name = "Standard"
        GridPlusMetroPaintInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridPlusMetroPaintInfo1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridPlusMetroPaintInfo2.Name = "Header"
        GridPlusMetroPaintInfo2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo2.StyleInfo.CellType = "Header"
        GridPlusMetroPaintInfo2.StyleInfo.Font.Bold = True
        GridPlusMetroPaintInfo2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridPlusMetroPaintInfo2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridPlusMetroPaintInfo3.Name = "Row Header"
        GridPlusMetroPaintInfo3.StyleInfo.BaseStyle = "Header"
        GridPlusMetroPaintInfo3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridPlusMetroPaintInfo3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridPlusMetroPaintInfo4.Name = "Column Header"
        GridPlusMetroPaintInfo4.StyleInfo.BaseStyle = "Header"
        GridPlusMetroPaintInfo4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridBollette.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridPlusMetroPaintInfo1, GridPlusMetroPaintInfo2, GridPlusMetroPaintInfo3, GridPlusMetroPaintInfo4})
        Me.gridBollette.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridBollette.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Flat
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
        resources.ApplyResources(Me.Panel_1_Titolo, "Panel_1_Titolo")
        Me.Panel_1_Titolo.Controls.Add(Me.Label2)
        Me.Panel_1_Titolo.Controls.Add(Me.btnZoomMeno)
        Me.Panel_1_Titolo.Controls.Add(Me.txtZoom)
        Me.Panel_1_Titolo.Controls.Add(Me.btnZoomPiu)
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
        'WizardPage3
        '
        resources.ApplyResources(Me.WizardPage3, "WizardPage3")
        '
        '
        '
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Controls.Add(Me.Panel_2)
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
        'Panel_2
        '
        Me.Panel_2.BackColor = System.Drawing.Color.White
        Me.Panel_2.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.Panel_2, "Panel_2")
        Me.Panel_2.Name = "Panel_2"
        '
        'cmbConsumo2
        '
        resources.ApplyResources(Me.cmbConsumo2, "cmbConsumo2")
        Me.cmbConsumo2.DisplayMember = "Text"
        Me.cmbConsumo2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConsumo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConsumo2.ForeColor = System.Drawing.Color.Black
        Me.cmbConsumo2.FormattingEnabled = True
        Me.cmbConsumo2.Name = "cmbConsumo2"
        Me.cmbConsumo2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCosto2
        '
        resources.ApplyResources(Me.cmbCosto2, "cmbCosto2")
        Me.cmbCosto2.DisplayMember = "Text"
        Me.cmbCosto2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosto2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosto2.ForeColor = System.Drawing.Color.Black
        Me.cmbCosto2.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbPercAltro, "cmbPercAltro")
        Me.cmbPercAltro.DisplayMember = "Text"
        Me.cmbPercAltro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercAltro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercAltro.ForeColor = System.Drawing.Color.Black
        Me.cmbPercAltro.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbPercTras, "cmbPercTras")
        Me.cmbPercTras.DisplayMember = "Text"
        Me.cmbPercTras.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercTras.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercTras.ForeColor = System.Drawing.Color.Black
        Me.cmbPercTras.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbPercRaff, "cmbPercRaff")
        Me.cmbPercRaff.DisplayMember = "Text"
        Me.cmbPercRaff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercRaff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercRaff.ForeColor = System.Drawing.Color.Black
        Me.cmbPercRaff.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbPercIll, "cmbPercIll")
        Me.cmbPercIll.DisplayMember = "Text"
        Me.cmbPercIll.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercIll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercIll.ForeColor = System.Drawing.Color.Black
        Me.cmbPercIll.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbPercVent, "cmbPercVent")
        Me.cmbPercVent.DisplayMember = "Text"
        Me.cmbPercVent.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercVent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercVent.ForeColor = System.Drawing.Color.Black
        Me.cmbPercVent.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbPercACS, "cmbPercACS")
        Me.cmbPercACS.DisplayMember = "Text"
        Me.cmbPercACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercACS.ForeColor = System.Drawing.Color.Black
        Me.cmbPercACS.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbDal, "cmbDal")
        Me.cmbDal.DisplayMember = "Text"
        Me.cmbDal.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDal.ForeColor = System.Drawing.Color.Black
        Me.cmbDal.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbPercRisc, "cmbPercRisc")
        Me.cmbPercRisc.DisplayMember = "Text"
        Me.cmbPercRisc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPercRisc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercRisc.ForeColor = System.Drawing.Color.Black
        Me.cmbPercRisc.FormattingEnabled = True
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
        'cmbConsumo
        '
        resources.ApplyResources(Me.cmbConsumo, "cmbConsumo")
        Me.cmbConsumo.DisplayMember = "Text"
        Me.cmbConsumo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConsumo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConsumo.ForeColor = System.Drawing.Color.Black
        Me.cmbConsumo.FormattingEnabled = True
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
        resources.ApplyResources(Me.cmbNote, "cmbNote")
        Me.cmbNote.DisplayMember = "Text"
        Me.cmbNote.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbNote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNote.ForeColor = System.Drawing.Color.Black
        Me.cmbNote.FormattingEnabled = True
        Me.cmbNote.Name = "cmbNote"
        Me.cmbNote.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbAl
        '
        resources.ApplyResources(Me.cmbAl, "cmbAl")
        Me.cmbAl.DisplayMember = "Text"
        Me.cmbAl.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAl.ForeColor = System.Drawing.Color.Black
        Me.cmbAl.FormattingEnabled = True
        Me.cmbAl.Name = "cmbAl"
        Me.cmbAl.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbCosto
        '
        resources.ApplyResources(Me.cmbCosto, "cmbCosto")
        Me.cmbCosto.DisplayMember = "Text"
        Me.cmbCosto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCosto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCosto.ForeColor = System.Drawing.Color.Black
        Me.cmbCosto.FormattingEnabled = True
        Me.cmbCosto.Name = "cmbCosto"
        Me.cmbCosto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblLocale
        '
        resources.ApplyResources(Me.lblLocale, "lblLocale")
        Me.lblLocale.Name = "lblLocale"
        '
        'WizardPage2
        '
        resources.ApplyResources(Me.WizardPage2, "WizardPage2")
        '
        '
        '
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.Controls.Add(Me.Panel1)
        Me.WizardPage2.Name = "WizardPage2"
        '
        '
        '
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.cmbServizio)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbServizio
        '
        Me.cmbServizio.DisplayMember = "Text"
        Me.cmbServizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbServizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbServizio, "cmbServizio")
        Me.cmbServizio.ForeColor = System.Drawing.Color.Black
        Me.cmbServizio.FormattingEnabled = True
        Me.cmbServizio.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        Me.cmbServizio.Name = "cmbServizio"
        Me.cmbServizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'GridControl1
        '
        GridPlusMetroPaintInfo5.Name = "Standard"
        GridPlusMetroPaintInfo5.StyleInfo.Font.Facename = "Segoe UI"
        GridPlusMetroPaintInfo5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridPlusMetroPaintInfo6.Name = "Header"
        GridPlusMetroPaintInfo6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridPlusMetroPaintInfo6.StyleInfo.CellType = "Header"
        GridPlusMetroPaintInfo6.StyleInfo.Font.Bold = True
        GridPlusMetroPaintInfo6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridPlusMetroPaintInfo6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridPlusMetroPaintInfo7.Name = "Row Header"
        GridPlusMetroPaintInfo7.StyleInfo.BaseStyle = "Header"
        GridPlusMetroPaintInfo7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridPlusMetroPaintInfo7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridPlusMetroPaintInfo8.Name = "Column Header"
        GridPlusMetroPaintInfo8.StyleInfo.BaseStyle = "Header"
        GridPlusMetroPaintInfo8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridPlusMetroPaintInfo5, GridPlusMetroPaintInfo6, GridPlusMetroPaintInfo7, GridPlusMetroPaintInfo8})
        Me.GridControl1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControl1.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Flat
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
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.lblnomefile)
        Me.FlowLayoutPanel1.Controls.Add(Me.llModificaFile)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.lblUI, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSaltaPrimaRiga, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbNote, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOrientamento, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPercAltro, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPercIll, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDal, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPercTras, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPercRaff, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPercVent, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbCosto2, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbCosto, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLocale, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblU, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPercACS, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPercRisc, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStruttura, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbAl, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbConsumo, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbConsumo2, 2, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        Me.WizardPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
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
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel_2 As System.Windows.Forms.Panel
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents cmbPercACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblUI As System.Windows.Forms.Label
    Friend WithEvents cmbDal As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblStruttura As System.Windows.Forms.Label
    Friend WithEvents cmbPercRisc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkSaltaPrimaRiga As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbConsumo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblOrientamento As System.Windows.Forms.Label
    Friend WithEvents cmbNote As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAl As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCosto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblLocale As System.Windows.Forms.Label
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
    Friend WithEvents cmbConsumo2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCosto2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbServizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
