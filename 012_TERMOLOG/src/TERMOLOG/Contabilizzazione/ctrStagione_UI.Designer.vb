Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStagione_UI
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrStagione_UI))
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.gridContatore = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridUR = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ServizioHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServizioWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServizioCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelContatori = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelRipartitori = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelRipartizione = New System.Windows.Forms.Panel()
        Me.lblRipartizioneUM = New System.Windows.Forms.Label()
        Me.txtRipartizione = New RensaTra.Controlli.LogicalTextBox()
        Me.lblRipartizione = New System.Windows.Forms.Label()
        Me.ExpandablePanelInv = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelContatori = New DevComponents.DotNetBar.ExpandablePanel()
        Me.ExpandablePanelRipartitori = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelNon = New System.Windows.Forms.Panel()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.PanelInfo = New System.Windows.Forms.Panel()
        CType(Me.gridContatore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridUR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelContatori.SuspendLayout()
        Me.PanelRipartitori.SuspendLayout()
        Me.PanelRipartizione.SuspendLayout()
        Me.ExpandablePanelInv.SuspendLayout()
        Me.ExpandablePanelContatori.SuspendLayout()
        Me.ExpandablePanelRipartitori.SuspendLayout()
        Me.PanelNon.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'gridContatore
        '
        Me.gridContatore.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridContatore.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridContatore, "gridContatore")
        Me.gridContatore.Name = "gridContatore"
        Me.gridContatore.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridContatore.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeDisplayText
        Me.gridContatore.SmartSizeBox = False
        Me.gridContatore.UseRightToLeftCompatibleTextBox = True
        Me.gridContatore.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'GridBaseStyle5
        '
        GridBaseStyle5.Name = "Header"
        GridBaseStyle5.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle5.StyleInfo.CellType = "Header"
        GridBaseStyle5.StyleInfo.Font.Bold = True
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle5.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle6
        '
        GridBaseStyle6.Name = "Standard"
        GridBaseStyle6.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle7
        '
        GridBaseStyle7.Name = "Column Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        '
        'GridBaseStyle8
        '
        GridBaseStyle8.Name = "Row Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'gridUR
        '
        Me.gridUR.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridUR.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridUR, "gridUR")
        Me.gridUR.Name = "gridUR"
        Me.gridUR.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridUR.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeDisplayText
        Me.gridUR.SmartSizeBox = False
        Me.gridUR.UseRightToLeftCompatibleTextBox = True
        Me.gridUR.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServizioHToolStripMenuItem, Me.ServizioWToolStripMenuItem, Me.ServizioCToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ServizioHToolStripMenuItem
        '
        Me.ServizioHToolStripMenuItem.Name = "ServizioHToolStripMenuItem"
        resources.ApplyResources(Me.ServizioHToolStripMenuItem, "ServizioHToolStripMenuItem")
        '
        'ServizioWToolStripMenuItem
        '
        Me.ServizioWToolStripMenuItem.Name = "ServizioWToolStripMenuItem"
        resources.ApplyResources(Me.ServizioWToolStripMenuItem, "ServizioWToolStripMenuItem")
        '
        'ServizioCToolStripMenuItem
        '
        Me.ServizioCToolStripMenuItem.Name = "ServizioCToolStripMenuItem"
        resources.ApplyResources(Me.ServizioCToolStripMenuItem, "ServizioCToolStripMenuItem")
        '
        'PanelContatori
        '
        resources.ApplyResources(Me.PanelContatori, "PanelContatori")
        Me.PanelContatori.BackColor = System.Drawing.Color.White
        Me.PanelContatori.Controls.Add(Me.Label12)
        Me.PanelContatori.Controls.Add(Me.gridContatore)
        Me.PanelContatori.Controls.Add(Me.LinkLabel2)
        Me.PanelContatori.Name = "PanelContatori"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'PanelRipartitori
        '
        resources.ApplyResources(Me.PanelRipartitori, "PanelRipartitori")
        Me.PanelRipartitori.BackColor = System.Drawing.Color.White
        Me.PanelRipartitori.Controls.Add(Me.Label2)
        Me.PanelRipartitori.Controls.Add(Me.gridUR)
        Me.PanelRipartitori.Controls.Add(Me.LinkLabel1)
        Me.PanelRipartitori.Name = "PanelRipartitori"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'PanelRipartizione
        '
        resources.ApplyResources(Me.PanelRipartizione, "PanelRipartizione")
        Me.PanelRipartizione.BackColor = System.Drawing.Color.White
        Me.PanelRipartizione.Controls.Add(Me.lblRipartizioneUM)
        Me.PanelRipartizione.Controls.Add(Me.txtRipartizione)
        Me.PanelRipartizione.Controls.Add(Me.lblRipartizione)
        Me.PanelRipartizione.Name = "PanelRipartizione"
        '
        'lblRipartizioneUM
        '
        resources.ApplyResources(Me.lblRipartizioneUM, "lblRipartizioneUM")
        Me.lblRipartizioneUM.Name = "lblRipartizioneUM"
        '
        'txtRipartizione
        '
        Me.txtRipartizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRipartizione, "txtRipartizione")
        Me.txtRipartizione.Name = "txtRipartizione"
        Me.txtRipartizione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtRipartizione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtRipartizione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRipartizione.ValoreMaxValidazione = 0.0R
        Me.txtRipartizione.ValoreMinValidazione = 0.0R
        '
        'lblRipartizione
        '
        resources.ApplyResources(Me.lblRipartizione, "lblRipartizione")
        Me.lblRipartizione.BackColor = System.Drawing.Color.Transparent
        Me.lblRipartizione.Name = "lblRipartizione"
        '
        'ExpandablePanelInv
        '
        resources.ApplyResources(Me.ExpandablePanelInv, "ExpandablePanelInv")
        Me.ExpandablePanelInv.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelInv.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelInv.Controls.Add(Me.PanelRipartizione)
        Me.ExpandablePanelInv.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelInv.HideControlsWhenCollapsed = True
        Me.ExpandablePanelInv.Name = "ExpandablePanelInv"
        Me.ExpandablePanelInv.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInv.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInv.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelInv.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelInv.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelInv.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelInv.Style.GradientAngle = 90
        Me.ExpandablePanelInv.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelInv.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelInv.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelInv.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelInv.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelInv.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelInv.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelContatori
        '
        resources.ApplyResources(Me.ExpandablePanelContatori, "ExpandablePanelContatori")
        Me.ExpandablePanelContatori.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelContatori.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelContatori.Controls.Add(Me.PanelContatori)
        Me.ExpandablePanelContatori.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelContatori.HideControlsWhenCollapsed = True
        Me.ExpandablePanelContatori.Name = "ExpandablePanelContatori"
        Me.ExpandablePanelContatori.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelContatori.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelContatori.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelContatori.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelContatori.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelContatori.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelContatori.Style.GradientAngle = 90
        Me.ExpandablePanelContatori.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelContatori.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelContatori.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelContatori.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelContatori.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelContatori.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelContatori.TitleStyle.GradientAngle = 90
        '
        'ExpandablePanelRipartitori
        '
        resources.ApplyResources(Me.ExpandablePanelRipartitori, "ExpandablePanelRipartitori")
        Me.ExpandablePanelRipartitori.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelRipartitori.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelRipartitori.Controls.Add(Me.PanelRipartitori)
        Me.ExpandablePanelRipartitori.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelRipartitori.HideControlsWhenCollapsed = True
        Me.ExpandablePanelRipartitori.Name = "ExpandablePanelRipartitori"
        Me.ExpandablePanelRipartitori.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartitori.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartitori.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelRipartitori.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelRipartitori.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelRipartitori.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelRipartitori.Style.GradientAngle = 90
        Me.ExpandablePanelRipartitori.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelRipartitori.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelRipartitori.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandablePanelRipartitori.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelRipartitori.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelRipartitori.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelRipartitori.TitleStyle.GradientAngle = 90
        '
        'PanelNon
        '
        resources.ApplyResources(Me.PanelNon, "PanelNon")
        Me.PanelNon.BackColor = System.Drawing.Color.White
        Me.PanelNon.Controls.Add(Me.PanelInfo)
        Me.PanelNon.Controls.Add(Me.lblTipo)
        Me.PanelNon.Name = "PanelNon"
        '
        'lblTipo
        '
        resources.ApplyResources(Me.lblTipo, "lblTipo")
        Me.lblTipo.Name = "lblTipo"
        '
        'PanelInfo
        '
        Me.PanelInfo.BackgroundImage = Global.TERMOLOG.My.Resources.Resources.info_pdf_16
        resources.ApplyResources(Me.PanelInfo, "PanelInfo")
        Me.PanelInfo.Name = "PanelInfo"
        '
        'ctrStagione_UI
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanelRipartitori)
        Me.Controls.Add(Me.ExpandablePanelContatori)
        Me.Controls.Add(Me.ExpandablePanelInv)
        Me.Controls.Add(Me.PanelNon)
        Me.Name = "ctrStagione_UI"
        CType(Me.gridContatore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridUR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelContatori.ResumeLayout(False)
        Me.PanelContatori.PerformLayout()
        Me.PanelRipartitori.ResumeLayout(False)
        Me.PanelRipartitori.PerformLayout()
        Me.PanelRipartizione.ResumeLayout(False)
        Me.PanelRipartizione.PerformLayout()
        Me.ExpandablePanelInv.ResumeLayout(False)
        Me.ExpandablePanelInv.PerformLayout()
        Me.ExpandablePanelContatori.ResumeLayout(False)
        Me.ExpandablePanelContatori.PerformLayout()
        Me.ExpandablePanelRipartitori.ResumeLayout(False)
        Me.ExpandablePanelRipartitori.PerformLayout()
        Me.PanelNon.ResumeLayout(False)
        Me.PanelNon.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ServizioHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ServizioWToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ServizioCToolStripMenuItem As ToolStripMenuItem
    Private WithEvents gridContatore As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents gridUR As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents LinkLabel1 As LinkLabel
    Private WithEvents LinkLabel2 As LinkLabel
    Private WithEvents PanelContatori As Panel
    Private WithEvents PanelRipartitori As Panel
    Private WithEvents PanelRipartizione As Panel
    Private WithEvents lblRipartizioneUM As Label
    Private WithEvents txtRipartizione As RensaTra.Controlli.LogicalTextBox
    Private WithEvents lblRipartizione As Label
    Private WithEvents Label12 As Label
    Private WithEvents Label2 As Label
    Friend WithEvents ExpandablePanelInv As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelContatori As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelRipartitori As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelNon As Panel
    Private WithEvents lblTipo As Label
    Friend WithEvents PanelInfo As Panel
End Class
End Namespace
