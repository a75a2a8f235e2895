<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Condominio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_Condominio))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GridRisultatiCondominio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ChartJS_Condominio = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.ToolStripCondominio = New System.Windows.Forms.ToolStrip()
        Me.btnEsportaCondominio = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStampaCondominio = New System.Windows.Forms.ToolStripButton()
        Me.btnStampa_assev = New System.Windows.Forms.ToolStripButton()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStato = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GridRisultatiCondominio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripCondominio.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartJS_Condominio)
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.GridRisultatiCondominio)
        Me.Panel1.Name = "Panel1"
        '
        'GridRisultatiCondominio
        '
        Me.GridRisultatiCondominio.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridRisultatiCondominio.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridRisultatiCondominio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridRisultatiCondominio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridRisultatiCondominio.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridRisultatiCondominio.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.GridRisultatiCondominio.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridRisultatiCondominio, "GridRisultatiCondominio")
        Me.GridRisultatiCondominio.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridRisultatiCondominio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridRisultatiCondominio.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridRisultatiCondominio.Name = "GridRisultatiCondominio"
        Me.GridRisultatiCondominio.OptimizeInsertRemoveCells = True
        Me.GridRisultatiCondominio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridRisultatiCondominio.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridRisultatiCondominio.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridRisultatiCondominio.SmartSizeBox = False
        Me.GridRisultatiCondominio.ThemeName = "Office2007Silver"
        Me.GridRisultatiCondominio.ThemesEnabled = True
        '
        'ChartJS_Condominio
        '
        Me.ChartJS_Condominio.BackColor = System.Drawing.Color.White
        Me.ChartJS_Condominio.Bordo = False
        resources.ApplyResources(Me.ChartJS_Condominio, "ChartJS_Condominio")
        Me.ChartJS_Condominio.Name = "ChartJS_Condominio"
        '
        'ToolStripCondominio
        '
        resources.ApplyResources(Me.ToolStripCondominio, "ToolStripCondominio")
        Me.ToolStripCondominio.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripCondominio.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsportaCondominio, Me.ToolStripSeparator4, Me.btnStampaCondominio, Me.btnStampa_assev})
        Me.ToolStripCondominio.Name = "ToolStripCondominio"
        '
        'btnEsportaCondominio
        '
        Me.btnEsportaCondominio.AutoToolTip = False
        resources.ApplyResources(Me.btnEsportaCondominio, "btnEsportaCondominio")
        Me.btnEsportaCondominio.Name = "btnEsportaCondominio"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'btnStampaCondominio
        '
        resources.ApplyResources(Me.btnStampaCondominio, "btnStampaCondominio")
        Me.btnStampaCondominio.Name = "btnStampaCondominio"
        '
        'btnStampa_assev
        '
        resources.ApplyResources(Me.btnStampa_assev, "btnStampa_assev")
        Me.btnStampa_assev.Name = "btnStampa_assev"
        '
        'PanelProgress
        '
        Me.PanelProgress.Controls.Add(Me.lblTitolo)
        Me.PanelProgress.Controls.Add(Me.ProgressBar1)
        Me.PanelProgress.Controls.Add(Me.lblStato)
        resources.ApplyResources(Me.PanelProgress, "PanelProgress")
        Me.PanelProgress.Name = "PanelProgress"
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'lblStato
        '
        Me.lblStato.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblStato, "lblStato")
        Me.lblStato.Name = "lblStato"
        '
        'ctrRisultati_Condominio
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelProgress)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStripCondominio)
        Me.Name = "ctrRisultati_Condominio"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.GridRisultatiCondominio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripCondominio.ResumeLayout(False)
        Me.ToolStripCondominio.PerformLayout()
        Me.PanelProgress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GridRisultatiCondominio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartJS_Condominio As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents ToolStripCondominio As ToolStrip
    Friend WithEvents btnEsportaCondominio As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents btnStampaCondominio As ToolStripButton
    Friend WithEvents btnStampa_assev As ToolStripButton
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents lblTitolo As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblStato As Label
End Class
