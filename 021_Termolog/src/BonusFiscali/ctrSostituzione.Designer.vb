Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrSostituzione
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSostituzione))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelIntervento = New System.Windows.Forms.Panel()
        Me.pnlAnteprimaIntervento = New System.Windows.Forms.Panel()
        Me.cmbStrutturaIntervento = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.LineV = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelSDF = New System.Windows.Forms.Panel()
        Me.pnlAnteprimaSDF = New System.Windows.Forms.Panel()
        Me.pctAnteprimaStrutturaSDF = New System.Windows.Forms.PictureBox()
        Me.cmbStrutturaSDF = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.LineH = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.ExpandablePanelCosti = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelCosto = New System.Windows.Forms.Panel()
        Me.lblUMTotale = New System.Windows.Forms.Label()
        Me.lblTotaleCostoStruttura = New System.Windows.Forms.Label()
        Me.lblUMCostoFinestre = New System.Windows.Forms.Label()
        Me.lblTotale = New System.Windows.Forms.Label()
        Me.txtCostoFinestre = New RensaTra.Controlli.LogicalTextBox()
        Me.lblCosto = New System.Windows.Forms.Label()
        Me.lblUMCosto = New System.Windows.Forms.Label()
        Me.lblCostoFinestre = New System.Windows.Forms.Label()
        Me.txtCosto = New RensaTra.Controlli.LogicalTextBox()
        Me.txtCostoFisso = New RensaTra.Controlli.LogicalTextBox()
        Me.lblUMCostoFisso = New System.Windows.Forms.Label()
        Me.lblCostoFisso = New System.Windows.Forms.Label()
        Me.ExpandablePanelGeometria = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelGeometria = New System.Windows.Forms.Panel()
        Me.PanelOpache = New System.Windows.Forms.Panel()
        Me.lblM2 = New DevComponents.DotNetBar.LabelX()
        Me.txtAreaOpache = New RensaTra.Controlli.LogicalTextBox()
        Me.gridAreaOpache = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblOpache = New DevComponents.DotNetBar.LabelX()
        Me.PanelFinestre = New System.Windows.Forms.Panel()
        Me.txtNrFinestre = New RensaTra.Controlli.LogicalTextBox()
        Me.gridNrFinestre = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblFinestre = New DevComponents.DotNetBar.LabelX()
        Me.PanelDisperdeVerso = New System.Windows.Forms.Panel()
        Me.lblDisperdeVerso = New DevComponents.DotNetBar.LabelX()
        Me.PanelConfinante = New System.Windows.Forms.Panel()
        Me.lblConfinante = New DevComponents.DotNetBar.LabelX()
        Me.cmbConfinante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDisperdeVerso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbl.SuspendLayout()
        Me.PanelIntervento.SuspendLayout()
        Me.PanelSDF.SuspendLayout()
        Me.pnlAnteprimaSDF.SuspendLayout()
        CType(Me.pctAnteprimaStrutturaSDF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottom.SuspendLayout()
        Me.ExpandablePanelCosti.SuspendLayout()
        Me.PanelCosto.SuspendLayout()
        Me.ExpandablePanelGeometria.SuspendLayout()
        Me.PanelGeometria.SuspendLayout()
        Me.PanelOpache.SuspendLayout()
        CType(Me.gridAreaOpache, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFinestre.SuspendLayout()
        CType(Me.gridNrFinestre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDisperdeVerso.SuspendLayout()
        Me.PanelConfinante.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.PanelIntervento, 2, 0)
        Me.tbl.Controls.Add(Me.LineV, 1, 0)
        Me.tbl.Controls.Add(Me.PanelSDF, 0, 0)
        Me.tbl.Controls.Add(Me.LineH, 0, 1)
        Me.tbl.Controls.Add(Me.PanelBottom, 0, 2)
        Me.tbl.Name = "tbl"
        '
        'PanelIntervento
        '
        Me.PanelIntervento.Controls.Add(Me.pnlAnteprimaIntervento)
        Me.PanelIntervento.Controls.Add(Me.cmbStrutturaIntervento)
        resources.ApplyResources(Me.PanelIntervento, "PanelIntervento")
        Me.PanelIntervento.Name = "PanelIntervento"
        '
        'pnlAnteprimaIntervento
        '
        resources.ApplyResources(Me.pnlAnteprimaIntervento, "pnlAnteprimaIntervento")
        Me.pnlAnteprimaIntervento.Name = "pnlAnteprimaIntervento"
        '
        'cmbStrutturaIntervento
        '
        resources.ApplyResources(Me.cmbStrutturaIntervento, "cmbStrutturaIntervento")
        Me.cmbStrutturaIntervento.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStrutturaIntervento.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbStrutturaIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbStrutturaIntervento.ButtonCustom.Tooltip = resources.GetString("cmbStrutturaIntervento.ButtonCustom.Tooltip")
        Me.cmbStrutturaIntervento.ButtonCustom.Visible = True
        Me.cmbStrutturaIntervento.ButtonCustom2.Tooltip = resources.GetString("cmbStrutturaIntervento.ButtonCustom2.Tooltip")
        Me.cmbStrutturaIntervento.ButtonCustom2.Visible = True
        Me.cmbStrutturaIntervento.ButtonDropDown.Visible = True
        Me.cmbStrutturaIntervento.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbStrutturaIntervento.GridRowLines = True
        Me.cmbStrutturaIntervento.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbStrutturaIntervento.Name = "cmbStrutturaIntervento"
        Me.cmbStrutturaIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'LineV
        '
        resources.ApplyResources(Me.LineV, "LineV")
        Me.LineV.ForeColor = System.Drawing.Color.Silver
        Me.LineV.Name = "LineV"
        Me.LineV.UseWaitCursor = True
        Me.LineV.VerticalLine = True
        '
        'PanelSDF
        '
        Me.PanelSDF.Controls.Add(Me.pnlAnteprimaSDF)
        Me.PanelSDF.Controls.Add(Me.cmbStrutturaSDF)
        resources.ApplyResources(Me.PanelSDF, "PanelSDF")
        Me.PanelSDF.Name = "PanelSDF"
        '
        'pnlAnteprimaSDF
        '
        resources.ApplyResources(Me.pnlAnteprimaSDF, "pnlAnteprimaSDF")
        Me.pnlAnteprimaSDF.Controls.Add(Me.pctAnteprimaStrutturaSDF)
        Me.pnlAnteprimaSDF.Name = "pnlAnteprimaSDF"
        '
        'pctAnteprimaStrutturaSDF
        '
        resources.ApplyResources(Me.pctAnteprimaStrutturaSDF, "pctAnteprimaStrutturaSDF")
        Me.pctAnteprimaStrutturaSDF.Name = "pctAnteprimaStrutturaSDF"
        Me.pctAnteprimaStrutturaSDF.TabStop = False
        '
        'cmbStrutturaSDF
        '
        resources.ApplyResources(Me.cmbStrutturaSDF, "cmbStrutturaSDF")
        Me.cmbStrutturaSDF.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStrutturaSDF.BackgroundStyle.Class = "TextBoxBorder"
        Me.cmbStrutturaSDF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cmbStrutturaSDF.ButtonCustom.Tooltip = resources.GetString("cmbStrutturaSDF.ButtonCustom.Tooltip")
        Me.cmbStrutturaSDF.ButtonCustom.Visible = True
        Me.cmbStrutturaSDF.ButtonCustom2.Tooltip = resources.GetString("cmbStrutturaSDF.ButtonCustom2.Tooltip")
        Me.cmbStrutturaSDF.ButtonCustom2.Visible = True
        Me.cmbStrutturaSDF.ButtonDropDown.Visible = True
        Me.cmbStrutturaSDF.GridLinesColor = System.Drawing.Color.WhiteSmoke
        Me.cmbStrutturaSDF.GridRowLines = True
        Me.cmbStrutturaSDF.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cmbStrutturaSDF.Name = "cmbStrutturaSDF"
        Me.cmbStrutturaSDF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'LineH
        '
        Me.tbl.SetColumnSpan(Me.LineH, 3)
        resources.ApplyResources(Me.LineH, "LineH")
        Me.LineH.ForeColor = System.Drawing.Color.Silver
        Me.LineH.Name = "LineH"
        '
        'PanelBottom
        '
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.tbl.SetColumnSpan(Me.PanelBottom, 3)
        Me.PanelBottom.Controls.Add(Me.ExpandablePanelCosti)
        Me.PanelBottom.Controls.Add(Me.ExpandablePanelGeometria)
        Me.PanelBottom.Name = "PanelBottom"
        '
        'ExpandablePanelCosti
        '
        resources.ApplyResources(Me.ExpandablePanelCosti, "ExpandablePanelCosti")
        Me.ExpandablePanelCosti.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCosti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelCosti.Controls.Add(Me.PanelCosto)
        Me.ExpandablePanelCosti.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelCosti.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCosti.Name = "ExpandablePanelCosti"
        Me.ExpandablePanelCosti.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCosti.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCosti.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCosti.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.ExpandablePanelCosti.Style.GradientAngle = 90
        Me.ExpandablePanelCosti.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCosti.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCosti.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCosti.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCosti.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCosti.TitleStyle.GradientAngle = 90
        '
        'PanelCosto
        '
        resources.ApplyResources(Me.PanelCosto, "PanelCosto")
        Me.PanelCosto.BackColor = System.Drawing.Color.White
        Me.PanelCosto.Controls.Add(Me.lblUMTotale)
        Me.PanelCosto.Controls.Add(Me.lblTotaleCostoStruttura)
        Me.PanelCosto.Controls.Add(Me.lblUMCostoFinestre)
        Me.PanelCosto.Controls.Add(Me.lblTotale)
        Me.PanelCosto.Controls.Add(Me.txtCostoFinestre)
        Me.PanelCosto.Controls.Add(Me.lblCosto)
        Me.PanelCosto.Controls.Add(Me.lblUMCosto)
        Me.PanelCosto.Controls.Add(Me.lblCostoFinestre)
        Me.PanelCosto.Controls.Add(Me.txtCosto)
        Me.PanelCosto.Controls.Add(Me.txtCostoFisso)
        Me.PanelCosto.Controls.Add(Me.lblUMCostoFisso)
        Me.PanelCosto.Controls.Add(Me.lblCostoFisso)
        Me.PanelCosto.Name = "PanelCosto"
        '
        'lblUMTotale
        '
        resources.ApplyResources(Me.lblUMTotale, "lblUMTotale")
        Me.lblUMTotale.Name = "lblUMTotale"
        '
        'lblTotaleCostoStruttura
        '
        resources.ApplyResources(Me.lblTotaleCostoStruttura, "lblTotaleCostoStruttura")
        Me.lblTotaleCostoStruttura.Name = "lblTotaleCostoStruttura"
        '
        'lblUMCostoFinestre
        '
        resources.ApplyResources(Me.lblUMCostoFinestre, "lblUMCostoFinestre")
        Me.lblUMCostoFinestre.Name = "lblUMCostoFinestre"
        '
        'lblTotale
        '
        resources.ApplyResources(Me.lblTotale, "lblTotale")
        Me.lblTotale.Name = "lblTotale"
        '
        'txtCostoFinestre
        '
        Me.txtCostoFinestre.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoFinestre, "txtCostoFinestre")
        Me.txtCostoFinestre.Name = "txtCostoFinestre"
        Me.txtCostoFinestre.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtCostoFinestre.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.DEFAULT
        Me.txtCostoFinestre.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoFinestre.ValoreMaxValidazione = 0R
        Me.txtCostoFinestre.ValoreMinValidazione = 0R
        '
        'lblCosto
        '
        resources.ApplyResources(Me.lblCosto, "lblCosto")
        Me.lblCosto.Name = "lblCosto"
        '
        'lblUMCosto
        '
        resources.ApplyResources(Me.lblUMCosto, "lblUMCosto")
        Me.lblUMCosto.Name = "lblUMCosto"
        '
        'lblCostoFinestre
        '
        resources.ApplyResources(Me.lblCostoFinestre, "lblCostoFinestre")
        Me.lblCostoFinestre.Name = "lblCostoFinestre"
        '
        'txtCosto
        '
        Me.txtCosto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCosto, "txtCosto")
        Me.txtCosto.Name = "txtCosto"
        Me.txtCosto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtCosto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.DEFAULT
        Me.txtCosto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCosto.ValoreMaxValidazione = 0R
        Me.txtCosto.ValoreMinValidazione = 0R
        '
        'txtCostoFisso
        '
        Me.txtCostoFisso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCostoFisso, "txtCostoFisso")
        Me.txtCostoFisso.Name = "txtCostoFisso"
        Me.txtCostoFisso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtCostoFisso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.DEFAULT
        Me.txtCostoFisso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoFisso.ValoreMaxValidazione = 0R
        Me.txtCostoFisso.ValoreMinValidazione = 0R
        '
        'lblUMCostoFisso
        '
        resources.ApplyResources(Me.lblUMCostoFisso, "lblUMCostoFisso")
        Me.lblUMCostoFisso.Name = "lblUMCostoFisso"
        '
        'lblCostoFisso
        '
        resources.ApplyResources(Me.lblCostoFisso, "lblCostoFisso")
        Me.lblCostoFisso.Name = "lblCostoFisso"
        '
        'ExpandablePanelGeometria
        '
        resources.ApplyResources(Me.ExpandablePanelGeometria, "ExpandablePanelGeometria")
        Me.ExpandablePanelGeometria.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelGeometria.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelGeometria.Controls.Add(Me.PanelGeometria)
        Me.ExpandablePanelGeometria.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelGeometria.HideControlsWhenCollapsed = True
        Me.ExpandablePanelGeometria.Name = "ExpandablePanelGeometria"
        Me.ExpandablePanelGeometria.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeometria.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeometria.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelGeometria.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.ExpandablePanelGeometria.Style.GradientAngle = 90
        Me.ExpandablePanelGeometria.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelGeometria.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelGeometria.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelGeometria.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelGeometria.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelGeometria.TitleStyle.GradientAngle = 90
        '
        'PanelGeometria
        '
        resources.ApplyResources(Me.PanelGeometria, "PanelGeometria")
        Me.PanelGeometria.BackColor = System.Drawing.Color.White
        Me.PanelGeometria.Controls.Add(Me.PanelOpache)
        Me.PanelGeometria.Controls.Add(Me.PanelFinestre)
        Me.PanelGeometria.Controls.Add(Me.PanelDisperdeVerso)
        Me.PanelGeometria.Name = "PanelGeometria"
        '
        'PanelOpache
        '
        resources.ApplyResources(Me.PanelOpache, "PanelOpache")
        Me.PanelOpache.Controls.Add(Me.lblM2)
        Me.PanelOpache.Controls.Add(Me.txtAreaOpache)
        Me.PanelOpache.Controls.Add(Me.gridAreaOpache)
        Me.PanelOpache.Controls.Add(Me.lblOpache)
        Me.PanelOpache.Name = "PanelOpache"
        '
        'lblM2
        '
        resources.ApplyResources(Me.lblM2, "lblM2")
        Me.lblM2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblM2.Name = "lblM2"
        Me.lblM2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtAreaOpache
        '
        resources.ApplyResources(Me.txtAreaOpache, "txtAreaOpache")
        Me.txtAreaOpache.Name = "txtAreaOpache"
        Me.txtAreaOpache.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtAreaOpache.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.DEFAULT
        Me.txtAreaOpache.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAreaOpache.ValoreMaxValidazione = 0R
        Me.txtAreaOpache.ValoreMinValidazione = 0R
        '
        'gridAreaOpache
        '
        Me.gridAreaOpache.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.gridAreaOpache.AllowDrop = True
        resources.ApplyResources(Me.gridAreaOpache, "gridAreaOpache")
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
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
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridAreaOpache.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridAreaOpache.ColCount = 9
        Me.gridAreaOpache.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 97)})
        Me.gridAreaOpache.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDataSource) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridAreaOpache.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridAreaOpache.DefaultRowHeight = 18
        Me.gridAreaOpache.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.[Next]
        Me.gridAreaOpache.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridAreaOpache.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridAreaOpache.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridAreaOpache.Name = "gridAreaOpache"
        Me.gridAreaOpache.OptimizeInsertRemoveCells = True
        Me.gridAreaOpache.RowCount = 1
        Me.gridAreaOpache.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridAreaOpache.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridAreaOpache.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.gridAreaOpache.SmartSizeBox = False
        Me.gridAreaOpache.ThemeName = "Office2007Silver"
        Me.gridAreaOpache.ThemesEnabled = True
        Me.gridAreaOpache.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'lblOpache
        '
        resources.ApplyResources(Me.lblOpache, "lblOpache")
        Me.lblOpache.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblOpache.Name = "lblOpache"
        Me.lblOpache.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'PanelFinestre
        '
        resources.ApplyResources(Me.PanelFinestre, "PanelFinestre")
        Me.PanelFinestre.BackColor = System.Drawing.Color.White
        Me.PanelFinestre.Controls.Add(Me.txtNrFinestre)
        Me.PanelFinestre.Controls.Add(Me.gridNrFinestre)
        Me.PanelFinestre.Controls.Add(Me.lblFinestre)
        Me.PanelFinestre.Name = "PanelFinestre"
        '
        'txtNrFinestre
        '
        resources.ApplyResources(Me.txtNrFinestre, "txtNrFinestre")
        Me.txtNrFinestre.Name = "txtNrFinestre"
        Me.txtNrFinestre.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Nessuno
        Me.txtNrFinestre.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.DEFAULT
        Me.txtNrFinestre.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtNrFinestre.ValoreMaxValidazione = 0R
        Me.txtNrFinestre.ValoreMinValidazione = 0R
        '
        'gridNrFinestre
        '
        Me.gridNrFinestre.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        Me.gridNrFinestre.AllowDrop = True
        resources.ApplyResources(Me.gridNrFinestre, "gridNrFinestre")
        GridBaseStyle5.Name = "Header"
        GridBaseStyle5.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.CellType = "Header"
        GridBaseStyle5.StyleInfo.Font.Bold = True
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle5.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle6.Name = "Standard"
        GridBaseStyle6.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle7.Name = "Column Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle8.Name = "Row Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridNrFinestre.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridNrFinestre.ColCount = 8
        Me.gridNrFinestre.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 97)})
        Me.gridNrFinestre.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDataSource) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridNrFinestre.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridNrFinestre.DefaultRowHeight = 18
        Me.gridNrFinestre.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.[Next]
        Me.gridNrFinestre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridNrFinestre.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridNrFinestre.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridNrFinestre.Name = "gridNrFinestre"
        Me.gridNrFinestre.OptimizeInsertRemoveCells = True
        Me.gridNrFinestre.RowCount = 1
        Me.gridNrFinestre.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridNrFinestre.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridNrFinestre.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.gridNrFinestre.SmartSizeBox = False
        Me.gridNrFinestre.ThemeName = "Office2007Silver"
        Me.gridNrFinestre.ThemesEnabled = True
        Me.gridNrFinestre.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'lblFinestre
        '
        resources.ApplyResources(Me.lblFinestre, "lblFinestre")
        Me.lblFinestre.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFinestre.Name = "lblFinestre"
        Me.lblFinestre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'PanelDisperdeVerso
        '
        resources.ApplyResources(Me.PanelDisperdeVerso, "PanelDisperdeVerso")
        Me.PanelDisperdeVerso.BackColor = System.Drawing.Color.White
        Me.PanelDisperdeVerso.Controls.Add(Me.lblDisperdeVerso)
        Me.PanelDisperdeVerso.Controls.Add(Me.PanelConfinante)
        Me.PanelDisperdeVerso.Controls.Add(Me.cmbDisperdeVerso)
        Me.PanelDisperdeVerso.Name = "PanelDisperdeVerso"
        '
        'lblDisperdeVerso
        '
        resources.ApplyResources(Me.lblDisperdeVerso, "lblDisperdeVerso")
        Me.lblDisperdeVerso.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDisperdeVerso.Name = "lblDisperdeVerso"
        Me.lblDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'PanelConfinante
        '
        resources.ApplyResources(Me.PanelConfinante, "PanelConfinante")
        Me.PanelConfinante.BackColor = System.Drawing.Color.White
        Me.PanelConfinante.Controls.Add(Me.lblConfinante)
        Me.PanelConfinante.Controls.Add(Me.cmbConfinante)
        Me.PanelConfinante.Name = "PanelConfinante"
        '
        'lblConfinante
        '
        resources.ApplyResources(Me.lblConfinante, "lblConfinante")
        Me.lblConfinante.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblConfinante.Name = "lblConfinante"
        Me.lblConfinante.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbConfinante
        '
        Me.cmbConfinante.DisplayMember = "Text"
        Me.cmbConfinante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbConfinante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConfinante.ForeColor = System.Drawing.Color.Black
        Me.cmbConfinante.FormattingEnabled = True
        resources.ApplyResources(Me.cmbConfinante, "cmbConfinante")
        Me.cmbConfinante.Name = "cmbConfinante"
        Me.cmbConfinante.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'cmbDisperdeVerso
        '
        Me.cmbDisperdeVerso.DisplayMember = "Text"
        Me.cmbDisperdeVerso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDisperdeVerso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisperdeVerso.ForeColor = System.Drawing.Color.Black
        Me.cmbDisperdeVerso.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDisperdeVerso, "cmbDisperdeVerso")
        Me.cmbDisperdeVerso.Name = "cmbDisperdeVerso"
        Me.cmbDisperdeVerso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ctrSostituzione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrSostituzione"
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.PanelIntervento.ResumeLayout(False)
        Me.PanelSDF.ResumeLayout(False)
        Me.pnlAnteprimaSDF.ResumeLayout(False)
        CType(Me.pctAnteprimaStrutturaSDF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.ExpandablePanelCosti.ResumeLayout(False)
        Me.ExpandablePanelCosti.PerformLayout()
        Me.PanelCosto.ResumeLayout(False)
        Me.PanelCosto.PerformLayout()
        Me.ExpandablePanelGeometria.ResumeLayout(False)
        Me.ExpandablePanelGeometria.PerformLayout()
        Me.PanelGeometria.ResumeLayout(False)
        Me.PanelGeometria.PerformLayout()
        Me.PanelOpache.ResumeLayout(False)
        Me.PanelOpache.PerformLayout()
        CType(Me.gridAreaOpache, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFinestre.ResumeLayout(False)
        Me.PanelFinestre.PerformLayout()
        CType(Me.gridNrFinestre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDisperdeVerso.ResumeLayout(False)
        Me.PanelDisperdeVerso.PerformLayout()
        Me.PanelConfinante.ResumeLayout(False)
        Me.PanelConfinante.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents LineV As DevComponents.DotNetBar.Controls.Line
    Private WithEvents PanelSDF As Panel
    Private WithEvents cmbStrutturaSDF As DevComponents.DotNetBar.Controls.ComboTree
    Private WithEvents PanelIntervento As Panel
    Private WithEvents cmbStrutturaIntervento As DevComponents.DotNetBar.Controls.ComboTree
    Private WithEvents pctAnteprimaStrutturaSDF As PictureBox
    Private WithEvents ToolTip1 As ToolTip
    Private WithEvents PanelDisperdeVerso As Panel
    Private WithEvents lblDisperdeVerso As DevComponents.DotNetBar.LabelX
    Private WithEvents cmbDisperdeVerso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents PanelConfinante As Panel
    Private WithEvents lblConfinante As DevComponents.DotNetBar.LabelX
    Private WithEvents cmbConfinante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents LineH As DevComponents.DotNetBar.Controls.Line
    Private WithEvents PanelFinestre As Panel
    Private WithEvents lblFinestre As DevComponents.DotNetBar.LabelX
    Friend WithEvents gridNrFinestre As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents PanelOpache As Panel
    Friend WithEvents gridAreaOpache As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblOpache As DevComponents.DotNetBar.LabelX
    Private WithEvents lblM2 As DevComponents.DotNetBar.LabelX
    Private WithEvents pnlAnteprimaIntervento As Panel
    Private WithEvents pnlAnteprimaSDF As Panel
    Private WithEvents PanelGeometria As Panel
    Private WithEvents ExpandablePanelGeometria As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents PanelBottom As Panel
    Private WithEvents ExpandablePanelCosti As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents lblTotaleCostoStruttura As Label
    Private WithEvents lblTotale As Label
    Private WithEvents lblUMTotale As Label
    Private WithEvents txtCostoFinestre As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblUMCostoFinestre As Label
    Private WithEvents lblCostoFinestre As Label
    Private WithEvents PanelCosto As Panel
    Private WithEvents lblCosto As Label
    Private WithEvents lblUMCosto As Label
    Private WithEvents txtCosto As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtCostoFisso As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblUMCostoFisso As Label
    Private WithEvents lblCostoFisso As Label
    Private WithEvents txtNrFinestre As RensaTra.Controlli.LogicalTextBox
    Private WithEvents txtAreaOpache As RensaTra.Controlli.LogicalTextBox
End Class
End Namespace
