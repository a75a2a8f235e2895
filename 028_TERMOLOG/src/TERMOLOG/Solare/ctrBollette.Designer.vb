Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBollette
    Inherits System.Windows.Forms.UserControl

    'UserControl1 esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrBollette))
        Me.PanelGridBollette = New System.Windows.Forms.Panel()
        Me.gridBollette = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelMedie = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblMedia = New System.Windows.Forms.Label()
        Me.lblCosto1 = New System.Windows.Forms.LinkLabel()
        Me.lblCosto2 = New System.Windows.Forms.LinkLabel()
        Me.lblCosto3 = New System.Windows.Forms.LinkLabel()
        Me.lblCosto4 = New System.Windows.Forms.LinkLabel()
        Me.lblCosto5 = New System.Windows.Forms.LinkLabel()
        Me.SplitterGrafico = New System.Windows.Forms.SplitContainer()
        Me.ChartBollette = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.ChartBolletteAnnuali = New TERMOLOG.Strumenti.Chart.ctrChartJS()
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
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnGrafico = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnConverti = New System.Windows.Forms.ToolStripButton()
        Me.PanelCover = New System.Windows.Forms.Panel()
        Me.PanelCoverInterno = New System.Windows.Forms.Panel()
        Me.PanelAnno = New System.Windows.Forms.Panel()
        Me.chkElimina = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAssegnaAdUnita = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.btnConvertiInCarico = New DevComponents.DotNetBar.ButtonX()
        Me.cmbAnno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelGridBollette.SuspendLayout()
        CType(Me.gridBollette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMedie.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.SplitterGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitterGrafico.Panel1.SuspendLayout()
        Me.SplitterGrafico.Panel2.SuspendLayout()
        Me.SplitterGrafico.SuspendLayout()
        Me.ToolStripBolletta.SuspendLayout()
        Me.PanelCover.SuspendLayout()
        Me.PanelCoverInterno.SuspendLayout()
        Me.PanelAnno.SuspendLayout()
        Me.SuspendLayout()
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
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle3.Name = "Header"
        GridBaseStyle3.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle3.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle3.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle3.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle3.StyleInfo.CellType = "Header"
        GridBaseStyle3.StyleInfo.Font.Bold = True
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle3.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle5.Name = "Column Header"
        GridBaseStyle5.StyleInfo.BaseStyle = "Header"
        GridBaseStyle5.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridBollette.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle2, GridBaseStyle3, GridBaseStyle4, GridBaseStyle5})
        Me.gridBollette.ColCount = 16
        Me.gridBollette.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridBollette.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridBollette.DefaultColWidth = 50
        Me.gridBollette.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridBollette.DefaultRowHeight = 20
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
        Me.gridBollette.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'PanelMedie
        '
        resources.ApplyResources(Me.PanelMedie, "PanelMedie")
        Me.PanelMedie.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelMedie.Name = "PanelMedie"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.lblMedia)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblCosto1)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblCosto2)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblCosto3)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblCosto4)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblCosto5)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'lblMedia
        '
        resources.ApplyResources(Me.lblMedia, "lblMedia")
        Me.lblMedia.Name = "lblMedia"
        '
        'lblCosto1
        '
        resources.ApplyResources(Me.lblCosto1, "lblCosto1")
        Me.lblCosto1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblCosto1.LinkColor = System.Drawing.Color.Black
        Me.lblCosto1.Name = "lblCosto1"
        Me.lblCosto1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblCosto1, resources.GetString("lblCosto1.ToolTip"))
        '
        'lblCosto2
        '
        resources.ApplyResources(Me.lblCosto2, "lblCosto2")
        Me.lblCosto2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblCosto2.LinkColor = System.Drawing.Color.Black
        Me.lblCosto2.Name = "lblCosto2"
        Me.lblCosto2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblCosto2, resources.GetString("lblCosto2.ToolTip"))
        '
        'lblCosto3
        '
        resources.ApplyResources(Me.lblCosto3, "lblCosto3")
        Me.lblCosto3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblCosto3.LinkColor = System.Drawing.Color.Black
        Me.lblCosto3.Name = "lblCosto3"
        Me.lblCosto3.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblCosto3, resources.GetString("lblCosto3.ToolTip"))
        '
        'lblCosto4
        '
        resources.ApplyResources(Me.lblCosto4, "lblCosto4")
        Me.lblCosto4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblCosto4.LinkColor = System.Drawing.Color.Black
        Me.lblCosto4.Name = "lblCosto4"
        Me.lblCosto4.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblCosto4, resources.GetString("lblCosto4.ToolTip"))
        '
        'lblCosto5
        '
        resources.ApplyResources(Me.lblCosto5, "lblCosto5")
        Me.lblCosto5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblCosto5.LinkColor = System.Drawing.Color.Black
        Me.lblCosto5.Name = "lblCosto5"
        Me.lblCosto5.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblCosto5, resources.GetString("lblCosto5.ToolTip"))
        '
        'SplitterGrafico
        '
        resources.ApplyResources(Me.SplitterGrafico, "SplitterGrafico")
        Me.SplitterGrafico.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitterGrafico.Name = "SplitterGrafico"
        '
        'SplitterGrafico.Panel1
        '
        Me.SplitterGrafico.Panel1.Controls.Add(Me.ChartBollette)
        '
        'SplitterGrafico.Panel2
        '
        Me.SplitterGrafico.Panel2.Controls.Add(Me.ChartBolletteAnnuali)
        '
        'ChartBollette
        '
        Me.ChartBollette.BackColor = System.Drawing.Color.White
        Me.ChartBollette.Bordo = False
        resources.ApplyResources(Me.ChartBollette, "ChartBollette")
        Me.ChartBollette.Name = "ChartBollette"
        '
        'ChartBolletteAnnuali
        '
        Me.ChartBolletteAnnuali.BackColor = System.Drawing.Color.White
        Me.ChartBolletteAnnuali.Bordo = False
        resources.ApplyResources(Me.ChartBolletteAnnuali, "ChartBolletteAnnuali")
        Me.ChartBolletteAnnuali.Name = "ChartBolletteAnnuali"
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
        Me.btnImportaExcel.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnImportaExcel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnImportaExcel, "btnImportaExcel")
        Me.btnImportaExcel.Name = "btnImportaExcel"
        Me.btnImportaExcel.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.btnImportaExcel, resources.GetString("btnImportaExcel.ToolTip"))
        '
        'btnNuoveBollette
        '
        Me.btnNuoveBollette.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuoveBollette.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnNuoveBollette.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNuoveBollette, "btnNuoveBollette")
        Me.btnNuoveBollette.Name = "btnNuoveBollette"
        Me.btnNuoveBollette.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.btnNuoveBollette, resources.GetString("btnNuoveBollette.ToolTip"))
        '
        'ToolStripBolletta
        '
        Me.ToolStripBolletta.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripBolletta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnAggiungi, Me.btnElimina, Me.btnDuplica, Me.btnBioraria, Me.btnStampa, Me.ToolStripSeparator2, Me.btnGrafico, Me.ToolStripSeparator1, Me.btnConverti})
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnGrafico
        '
        Me.btnGrafico.CheckOnClick = True
        Me.btnGrafico.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.btnGrafico, "btnGrafico")
        Me.btnGrafico.Name = "btnGrafico"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnConverti
        '
        resources.ApplyResources(Me.btnConverti, "btnConverti")
        Me.btnConverti.Name = "btnConverti"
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
        'PanelAnno
        '
        Me.PanelAnno.Controls.Add(Me.chkElimina)
        Me.PanelAnno.Controls.Add(Me.chkAssegnaAdUnita)
        Me.PanelAnno.Controls.Add(Me.btnAnnulla)
        Me.PanelAnno.Controls.Add(Me.btnConvertiInCarico)
        Me.PanelAnno.Controls.Add(Me.cmbAnno)
        Me.PanelAnno.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.PanelAnno, "PanelAnno")
        Me.PanelAnno.Name = "PanelAnno"
        '
        'chkElimina
        '
        resources.ApplyResources(Me.chkElimina, "chkElimina")
        '
        '
        '
        Me.chkElimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkElimina.Name = "chkElimina"
        Me.chkElimina.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'chkAssegnaAdUnita
        '
        resources.ApplyResources(Me.chkAssegnaAdUnita, "chkAssegnaAdUnita")
        '
        '
        '
        Me.chkAssegnaAdUnita.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAssegnaAdUnita.Name = "chkAssegnaAdUnita"
        Me.chkAssegnaAdUnita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnConvertiInCarico
        '
        Me.btnConvertiInCarico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnConvertiInCarico, "btnConvertiInCarico")
        Me.btnConvertiInCarico.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnConvertiInCarico.Name = "btnConvertiInCarico"
        Me.btnConvertiInCarico.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'cmbAnno
        '
        resources.ApplyResources(Me.cmbAnno, "cmbAnno")
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ctrBollette
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelAnno)
        Me.Controls.Add(Me.SplitterGrafico)
        Me.Controls.Add(Me.PanelGridBollette)
        Me.Controls.Add(Me.PanelCover)
        Me.Controls.Add(Me.ToolStripBolletta)
        Me.Controls.Add(Me.TextControl1)
        Me.Name = "ctrBollette"
        Me.PanelGridBollette.ResumeLayout(False)
        Me.PanelGridBollette.PerformLayout()
        CType(Me.gridBollette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMedie.ResumeLayout(False)
        Me.PanelMedie.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.SplitterGrafico.Panel1.ResumeLayout(False)
        Me.SplitterGrafico.Panel2.ResumeLayout(False)
        CType(Me.SplitterGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitterGrafico.ResumeLayout(False)
        Me.ToolStripBolletta.ResumeLayout(False)
        Me.ToolStripBolletta.PerformLayout()
        Me.PanelCover.ResumeLayout(False)
        Me.PanelCoverInterno.ResumeLayout(False)
        Me.PanelAnno.ResumeLayout(False)
        Me.PanelAnno.PerformLayout()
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
    Private WithEvents SplitterGrafico As System.Windows.Forms.SplitContainer
    Private WithEvents gridBollette As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents TextControl1 As TXTextControl.TextControl
    Private WithEvents ChartBollette As Strumenti.Chart.ctrChartJS
    Private WithEvents ChartBolletteAnnuali As Strumenti.Chart.ctrChartJS
    Friend WithEvents PanelCover As System.Windows.Forms.Panel
    Friend WithEvents PanelCoverInterno As System.Windows.Forms.Panel
    Friend WithEvents btnImportaExcel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuoveBollette As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnBioraria As System.Windows.Forms.ToolStripButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblCosto1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCosto2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCosto3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCosto4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCosto5 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnConverti As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelAnno As System.Windows.Forms.Panel
    Friend WithEvents btnConvertiInCarico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmbAnno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkAssegnaAdUnita As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkElimina As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnGrafico As System.Windows.Forms.ToolStripButton

End Class
End Namespace
