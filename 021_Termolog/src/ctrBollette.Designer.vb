<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBollette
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrBollette))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.SplitterBollette = New System.Windows.Forms.SplitContainer()
        Me.PanelGridBollette = New System.Windows.Forms.Panel()
        Me.gridBollette = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelMedie = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblMedia = New System.Windows.Forms.Label()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.SplitterGrafico = New System.Windows.Forms.SplitContainer()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnImportaExcel = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuoveBollette = New DevComponents.DotNetBar.ButtonX()
        Me.ToolStripBolletta = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungi = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnBioraria = New System.Windows.Forms.ToolStripButton()
        Me.btnStampa = New System.Windows.Forms.ToolStripButton()
        Me.PanelCover = New System.Windows.Forms.Panel()
        Me.PanelCoverInterno = New System.Windows.Forms.Panel()
        CType(Me.SplitterBollette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitterBollette.Panel1.SuspendLayout()
        Me.SplitterBollette.Panel2.SuspendLayout()
        Me.SplitterBollette.SuspendLayout()
        Me.PanelGridBollette.SuspendLayout()
        CType(Me.gridBollette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMedie.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.SplitterGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitterGrafico.SuspendLayout()
        Me.ToolStripBolletta.SuspendLayout()
        Me.PanelCover.SuspendLayout()
        Me.PanelCoverInterno.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitterBollette
        '
        resources.ApplyResources(Me.SplitterBollette, "SplitterBollette")
        Me.SplitterBollette.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitterBollette.Name = "SplitterBollette"
        '
        'SplitterBollette.Panel1
        '
        Me.SplitterBollette.Panel1.Controls.Add(Me.PanelGridBollette)
        resources.ApplyResources(Me.SplitterBollette.Panel1, "SplitterBollette.Panel1")
        '
        'SplitterBollette.Panel2
        '
        Me.SplitterBollette.Panel2.Controls.Add(Me.SplitterGrafico)
        '
        'PanelGridBollette
        '
        Me.PanelGridBollette.Controls.Add(Me.gridBollette)
        Me.PanelGridBollette.Controls.Add(Me.PanelMedie)
        resources.ApplyResources(Me.PanelGridBollette, "PanelGridBollette")
        Me.PanelGridBollette.Name = "PanelGridBollette"
        '
        'gridBollette
        '
        Me.gridBollette.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.gridBollette.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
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
        Me.gridBollette.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridBollette.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridBollette.DefaultRowHeight = 26
        resources.ApplyResources(Me.gridBollette, "gridBollette")
        Me.gridBollette.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridBollette.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.gridBollette.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridBollette.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridBollette.Name = "gridBollette"
        Me.gridBollette.OptimizeInsertRemoveCells = True
        Me.gridBollette.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridBollette.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridBollette.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.gridBollette.SmartSizeBox = False
        Me.gridBollette.ThemeName = "Office2007Silver"
        Me.gridBollette.ThemesEnabled = True
        Me.gridBollette.VScrollBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'PanelMedie
        '
        resources.ApplyResources(Me.PanelMedie, "PanelMedie")
        Me.PanelMedie.Controls.Add(Me.Line1)
        Me.PanelMedie.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelMedie.Name = "PanelMedie"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Name = "Line1"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.lblMedia)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX2)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX3)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX4)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX5)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'lblMedia
        '
        resources.ApplyResources(Me.lblMedia, "lblMedia")
        Me.lblMedia.Name = "lblMedia"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ToolTip1.SetToolTip(Me.ButtonX1, resources.GetString("ButtonX1.ToolTip"))
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.FocusCuesEnabled = False
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ToolTip1.SetToolTip(Me.ButtonX2, resources.GetString("ButtonX2.ToolTip"))
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX3, "ButtonX3")
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX3.FocusCuesEnabled = False
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX3.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ToolTip1.SetToolTip(Me.ButtonX3, resources.GetString("ButtonX3.ToolTip"))
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX4, "ButtonX4")
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX4.FocusCuesEnabled = False
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX4.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ToolTip1.SetToolTip(Me.ButtonX4, resources.GetString("ButtonX4.ToolTip"))
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.ButtonX5, "ButtonX5")
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX5.FocusCuesEnabled = False
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX5.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ToolTip1.SetToolTip(Me.ButtonX5, resources.GetString("ButtonX5.ToolTip"))
        '
        'SplitterGrafico
        '
        resources.ApplyResources(Me.SplitterGrafico, "SplitterGrafico")
        Me.SplitterGrafico.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitterGrafico.Name = "SplitterGrafico"
        '
        'TextControl1
        '
        resources.ApplyResources(Me.TextControl1, "TextControl1")
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        '
        'btnImportaExcel
        '
        Me.btnImportaExcel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnImportaExcel.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnImportaExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImportaExcel.HoverImage = Global.Termolog.My.Resources.Resources.importa_excel_over
        Me.btnImportaExcel.Image = Global.Termolog.My.Resources.Resources.importa_excel
        resources.ApplyResources(Me.btnImportaExcel, "btnImportaExcel")
        Me.btnImportaExcel.Name = "btnImportaExcel"
        Me.btnImportaExcel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.btnImportaExcel, resources.GetString("btnImportaExcel.ToolTip"))
        '
        'btnNuoveBollette
        '
        Me.btnNuoveBollette.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuoveBollette.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnNuoveBollette.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuoveBollette.HoverImage = Global.Termolog.My.Resources.Resources.nuove_bollette_over
        Me.btnNuoveBollette.Image = Global.Termolog.My.Resources.Resources.nuove_bollette
        resources.ApplyResources(Me.btnNuoveBollette, "btnNuoveBollette")
        Me.btnNuoveBollette.Name = "btnNuoveBollette"
        Me.btnNuoveBollette.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.btnNuoveBollette, resources.GetString("btnNuoveBollette.ToolTip"))
        '
        'ToolStripBolletta
        '
        Me.ToolStripBolletta.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripBolletta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnAggiungi, Me.btnElimina, Me.btnDuplica, Me.btnBioraria, Me.btnStampa})
        resources.ApplyResources(Me.ToolStripBolletta, "ToolStripBolletta")
        Me.ToolStripBolletta.Name = "ToolStripBolletta"
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Name = "btnNuovo"
        '
        'btnAggiungi
        '
        Me.btnAggiungi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnAggiungi, "btnAggiungi")
        Me.btnAggiungi.Name = "btnAggiungi"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'btnDuplica
        '
        Me.btnDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnDuplica, "btnDuplica")
        Me.btnDuplica.Name = "btnDuplica"
        '
        'btnBioraria
        '
        Me.btnBioraria.CheckOnClick = True
        Me.btnBioraria.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnBioraria, "btnBioraria")
        Me.btnBioraria.Name = "btnBioraria"
        '
        'btnStampa
        '
        Me.btnStampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        Me.btnStampa.Name = "btnStampa"
        '
        'PanelCover
        '
        Me.PanelCover.Controls.Add(Me.PanelCoverInterno)
        resources.ApplyResources(Me.PanelCover, "PanelCover")
        Me.PanelCover.Name = "PanelCover"
        '
        'PanelCoverInterno
        '
        resources.ApplyResources(Me.PanelCoverInterno, "PanelCoverInterno")
        Me.PanelCoverInterno.Controls.Add(Me.btnImportaExcel)
        Me.PanelCoverInterno.Controls.Add(Me.btnNuoveBollette)
        Me.PanelCoverInterno.Name = "PanelCoverInterno"
        '
        'ctrBollette
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitterBollette)
        Me.Controls.Add(Me.PanelCover)
        Me.Controls.Add(Me.ToolStripBolletta)
        Me.Controls.Add(Me.TextControl1)
        Me.Name = "ctrBollette"
        Me.SplitterBollette.Panel1.ResumeLayout(False)
        Me.SplitterBollette.Panel2.ResumeLayout(False)
        CType(Me.SplitterBollette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitterBollette.ResumeLayout(False)
        Me.PanelGridBollette.ResumeLayout(False)
        Me.PanelGridBollette.PerformLayout()
        CType(Me.gridBollette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMedie.ResumeLayout(False)
        Me.PanelMedie.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.SplitterGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitterGrafico.ResumeLayout(False)
        Me.ToolStripBolletta.ResumeLayout(False)
        Me.ToolStripBolletta.PerformLayout()
        Me.PanelCover.ResumeLayout(False)
        Me.PanelCoverInterno.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelGridBollette As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripBolletta As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAggiungi As System.Windows.Forms.ToolStripButton
    Private WithEvents PanelMedie As System.Windows.Forms.Panel
    Private WithEvents lblMedia As System.Windows.Forms.Label
    Private WithEvents SplitterBollette As System.Windows.Forms.SplitContainer
    Private WithEvents SplitterGrafico As System.Windows.Forms.SplitContainer
    Private WithEvents gridBollette As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents PanelCover As System.Windows.Forms.Panel
    Friend WithEvents PanelCoverInterno As System.Windows.Forms.Panel
    Friend WithEvents btnImportaExcel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuoveBollette As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnBioraria As System.Windows.Forms.ToolStripButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX5 As DevComponents.DotNetBar.ButtonX

End Class
