<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_Distribuzione_Aria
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_Distribuzione_Aria))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExpandablePanel = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnCopia_Distribuzione = New DevComponents.DotNetBar.ButtonX()
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.GridTubazioniAria = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ExpandablePanelFabbisogniAusiliariElettrici = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnCopia_Aux = New DevComponents.DotNetBar.ButtonX()
        Me.CtrIMPIANTO_Distribuzione_FabbEl1 = New Termolog.ctrIMPIANTO_Distribuzione_FabbEl()
        Me.PanelNav = New System.Windows.Forms.Panel()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanel.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.PanelGriglia.SuspendLayout()
        CType(Me.GridTubazioniAria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ExpandablePanelFabbisogniAusiliariElettrici.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandablePanel
        '
        resources.ApplyResources(Me.ExpandablePanel, "ExpandablePanel")
        Me.ExpandablePanel.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel.Controls.Add(Me.Panel8)
        Me.ExpandablePanel.Controls.Add(Me.PanelGriglia)
        Me.ExpandablePanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel.Name = "ExpandablePanel"
        Me.ExpandablePanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel.Style.GradientAngle = 90
        Me.ExpandablePanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel.TitleStyle.GradientAngle = 90
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Controls.Add(Me.btnCopia_Distribuzione)
        Me.Panel8.Name = "Panel8"
        '
        'btnCopia_Distribuzione
        '
        Me.btnCopia_Distribuzione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Distribuzione.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_Distribuzione, "btnCopia_Distribuzione")
        Me.btnCopia_Distribuzione.Name = "btnCopia_Distribuzione"
        Me.btnCopia_Distribuzione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Distribuzione.Symbol = ChrW(&HF00C)
        Me.btnCopia_Distribuzione.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelGriglia
        '
        Me.PanelGriglia.BackColor = System.Drawing.Color.White
        Me.PanelGriglia.Controls.Add(Me.GridTubazioniAria)
        Me.PanelGriglia.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.PanelGriglia, "PanelGriglia")
        Me.PanelGriglia.Name = "PanelGriglia"
        '
        'GridTubazioniAria
        '
        Me.GridTubazioniAria.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Font.Size = 9.0!
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Font.Size = 9.0!
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle3.StyleInfo.Font.Size = 9.0!
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle4.StyleInfo.Font.Size = 9.0!
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridTubazioniAria.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridTubazioniAria.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTubazioniAria.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        resources.ApplyResources(Me.GridTubazioniAria, "GridTubazioniAria")
        Me.GridTubazioniAria.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.GridTubazioniAria.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 9.0!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 9.0!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridTubazioniAria.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2})
        Me.GridTubazioniAria.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridTubazioniAria.Name = "GridTubazioniAria"
        Me.GridTubazioniAria.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridTubazioniAria.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridTubazioniAria.SmartSizeBox = False
        Me.GridTubazioniAria.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton, "NewToolStripButton")
        Me.NewToolStripButton.Image = Global.Termolog.My.Resources.Resources.aggiungi_16
        Me.NewToolStripButton.Name = "NewToolStripButton"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CopyToolStripButton, "CopyToolStripButton")
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PasteToolStripButton, "PasteToolStripButton")
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        '
        'ExpandablePanelFabbisogniAusiliariElettrici
        '
        resources.ApplyResources(Me.ExpandablePanelFabbisogniAusiliariElettrici, "ExpandablePanelFabbisogniAusiliariElettrici")
        Me.ExpandablePanelFabbisogniAusiliariElettrici.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelFabbisogniAusiliariElettrici.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Controls.Add(Me.Panel2)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Controls.Add(Me.CtrIMPIANTO_Distribuzione_FabbEl1)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Name = "ExpandablePanelFabbisogniAusiliariElettrici"
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Style.GradientAngle = 90
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelFabbisogniAusiliariElettrici.TitleStyle.GradientAngle = 90
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.btnCopia_Aux)
        Me.Panel2.Name = "Panel2"
        '
        'btnCopia_Aux
        '
        Me.btnCopia_Aux.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Aux.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnCopia_Aux, "btnCopia_Aux")
        Me.btnCopia_Aux.Name = "btnCopia_Aux"
        Me.btnCopia_Aux.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCopia_Aux.Symbol = ChrW(&HF00C)
        Me.btnCopia_Aux.SymbolColor = System.Drawing.Color.Gray
        '
        'CtrIMPIANTO_Distribuzione_FabbEl1
        '
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Acqua = False
        resources.ApplyResources(Me.CtrIMPIANTO_Distribuzione_FabbEl1, "CtrIMPIANTO_Distribuzione_FabbEl1")
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.BackColor = System.Drawing.Color.White
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Eta = 0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento = -1
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.FunzionamentoVisibile = True
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Name = "CtrIMPIANTO_Distribuzione_FabbEl1"
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Portata = 0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Potenza = 0R
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione = 0R
        '
        'PanelNav
        '
        resources.ApplyResources(Me.PanelNav, "PanelNav")
        Me.PanelNav.Controls.Add(Me.btnNext)
        Me.PanelNav.Controls.Add(Me.btnPrevious)
        Me.PanelNav.Name = "PanelNav"
        '
        'btnNext
        '
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNext.Symbol = ChrW(&HF061)
        Me.btnNext.SymbolColor = System.Drawing.Color.Gray
        '
        'btnPrevious
        '
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPrevious.Symbol = ChrW(&HF060)
        Me.btnPrevious.SymbolColor = System.Drawing.Color.Gray
        '
        'ctrIMPIANTO_Distribuzione_Aria
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelFabbisogniAusiliariElettrici)
        Me.Controls.Add(Me.ExpandablePanel)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrIMPIANTO_Distribuzione_Aria"
        Me.ExpandablePanel.ResumeLayout(False)
        Me.ExpandablePanel.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.PanelGriglia.ResumeLayout(False)
        CType(Me.GridTubazioniAria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ExpandablePanelFabbisogniAusiliariElettrici.ResumeLayout(False)
        Me.ExpandablePanelFabbisogniAusiliariElettrici.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ExpandablePanel As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents GridTubazioniAria As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelFabbisogniAusiliariElettrici As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtrIMPIANTO_Distribuzione_FabbEl1 As Termolog.ctrIMPIANTO_Distribuzione_FabbEl
    Friend WithEvents PanelNav As System.Windows.Forms.Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrevious As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Distribuzione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Aux As DevComponents.DotNetBar.ButtonX

End Class
