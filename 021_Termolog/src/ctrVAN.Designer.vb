<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrVAN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrVAN))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelGrafico = New System.Windows.Forms.Panel()
        Me.cmbAnni = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnGrafico = New System.Windows.Forms.Button()
        Me.txtComb = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtIncentivo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gridRis = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelGrafico.SuspendLayout()
        CType(Me.gridRis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelGrafico
        '
        Me.PanelGrafico.BackColor = System.Drawing.Color.White
        Me.PanelGrafico.Controls.Add(Me.cmbAnni)
        Me.PanelGrafico.Controls.Add(Me.btnGrafico)
        Me.PanelGrafico.Controls.Add(Me.txtComb)
        Me.PanelGrafico.Controls.Add(Me.Label3)
        Me.PanelGrafico.Controls.Add(Me.Label2)
        Me.PanelGrafico.Controls.Add(Me.txtIncentivo)
        Me.PanelGrafico.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
        Me.PanelGrafico.Name = "PanelGrafico"
        '
        'cmbAnni
        '
        Me.cmbAnni.DisplayMember = "Text"
        Me.cmbAnni.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnni.ForeColor = System.Drawing.Color.Black
        Me.cmbAnni.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAnni, "cmbAnni")
        Me.cmbAnni.Name = "cmbAnni"
        Me.cmbAnni.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'btnGrafico
        '
        resources.ApplyResources(Me.btnGrafico, "btnGrafico")
        Me.btnGrafico.Name = "btnGrafico"
        '
        'txtComb
        '
        resources.ApplyResources(Me.txtComb, "txtComb")
        Me.txtComb.Name = "txtComb"
        Me.txtComb.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtComb.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtComb.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtComb.ValoreMaxValidazione = 0.0R
        Me.txtComb.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtIncentivo
        '
        resources.ApplyResources(Me.txtIncentivo, "txtIncentivo")
        Me.txtIncentivo.Name = "txtIncentivo"
        Me.txtIncentivo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Standard
        Me.txtIncentivo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Automatico
        Me.txtIncentivo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.SoloNumeri
        Me.txtIncentivo.ValoreMaxValidazione = 0.0R
        Me.txtIncentivo.ValoreMinValidazione = 0.0R
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'gridRis
        '
        Me.gridRis.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Vertical
        Me.gridRis.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridRis.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridRis.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridRis.DefaultGridBorderStyle = CType(2, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.gridRis.DefaultRowHeight = 18
        resources.ApplyResources(Me.gridRis, "gridRis")
        Me.gridRis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridRis.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.gridRis.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridRis.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridRis.Name = "gridRis"
        Me.gridRis.OptimizeInsertRemoveCells = True
        Me.gridRis.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridRis.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridRis.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.gridRis.SmartSizeBox = False
        Me.gridRis.ThemeName = "Office2007Silver"
        Me.gridRis.ThemesEnabled = True
        Me.gridRis.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ctrVAN
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridRis)
        Me.Controls.Add(Me.PanelGrafico)
        Me.Name = "ctrVAN"
        Me.PanelGrafico.ResumeLayout(False)
        Me.PanelGrafico.PerformLayout()
        CType(Me.gridRis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelGrafico As Panel
    Friend WithEvents cmbAnni As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents btnGrafico As Button
    Friend WithEvents txtComb As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtIncentivo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents gridRis As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartVAN As Strumenti.Chart.ctrChartJS
End Class
