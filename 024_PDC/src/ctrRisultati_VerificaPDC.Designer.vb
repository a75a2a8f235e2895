<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_VerificaPDC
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
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX7 = New DevComponents.DotNetBar.ButtonX()
        Me.cmbLocale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnRisultati = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CtrRisultati_IndicatoreBasso4 = New ctrRisultati_IndicatoreBasso()
        Me.CtrRisultati_IndicatoreBasso2 = New ctrRisultati_IndicatoreBasso()
        Me.CtrRisultati_IndicatoreBasso3 = New ctrRisultati_IndicatoreBasso()
        Me.CtrRisultati_IndicatoreBasso1 = New ctrRisultati_IndicatoreBasso()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtrRisultati_GaiaGrafico1 = New ctrRisultati_GaiaGrafico()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chart1
        '
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Chart1.Location = New System.Drawing.Point(0, 118)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(1092, 233)
        Me.Chart1.SuppressExceptions = True
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.cmbLocale)
        Me.Panel1.Controls.Add(Me.btnRisultati)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1092, 50)
        Me.Panel1.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX2)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX3)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX4)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX5)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX6)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX7)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(284, 11)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(469, 30)
        Me.FlowLayoutPanel1.TabIndex = 27
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoSize = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(3, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(61, 24)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX1.TabIndex = 26
        Me.ButtonX1.Text = "ButtonX2"
        Me.ButtonX1.Visible = False
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.AutoSize = True
        Me.ButtonX2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX2.Location = New System.Drawing.Point(70, 3)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(61, 24)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX2.TabIndex = 26
        Me.ButtonX2.Text = "ButtonX1"
        Me.ButtonX2.Visible = False
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.AutoSize = True
        Me.ButtonX3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX3.Location = New System.Drawing.Point(137, 3)
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Size = New System.Drawing.Size(61, 24)
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX3.TabIndex = 26
        Me.ButtonX3.Text = "ButtonX1"
        Me.ButtonX3.Visible = False
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.AutoSize = True
        Me.ButtonX4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX4.Location = New System.Drawing.Point(204, 3)
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Size = New System.Drawing.Size(61, 24)
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX4.TabIndex = 26
        Me.ButtonX4.Text = "ButtonX1"
        Me.ButtonX4.Visible = False
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX5.AutoSize = True
        Me.ButtonX5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX5.Location = New System.Drawing.Point(271, 3)
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Size = New System.Drawing.Size(61, 24)
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX5.TabIndex = 26
        Me.ButtonX5.Text = "ButtonX1"
        Me.ButtonX5.Visible = False
        '
        'ButtonX6
        '
        Me.ButtonX6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX6.AutoSize = True
        Me.ButtonX6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonX6.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX6.Location = New System.Drawing.Point(338, 3)
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.Size = New System.Drawing.Size(61, 24)
        Me.ButtonX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX6.TabIndex = 26
        Me.ButtonX6.Text = "ButtonX1"
        Me.ButtonX6.Visible = False
        '
        'ButtonX7
        '
        Me.ButtonX7.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX7.AutoSize = True
        Me.ButtonX7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonX7.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonX7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX7.Location = New System.Drawing.Point(405, 3)
        Me.ButtonX7.Name = "ButtonX7"
        Me.ButtonX7.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor()
        Me.ButtonX7.Size = New System.Drawing.Size(61, 24)
        Me.ButtonX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonX7.TabIndex = 26
        Me.ButtonX7.Text = "ButtonX1"
        Me.ButtonX7.Visible = False
        '
        'cmbLocale
        '
        Me.cmbLocale.DisplayMember = "Text"
        Me.cmbLocale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLocale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbLocale.ForeColor = System.Drawing.Color.Black
        Me.cmbLocale.FormattingEnabled = True
        Me.cmbLocale.ItemHeight = 19
        Me.cmbLocale.Location = New System.Drawing.Point(52, 2)
        Me.cmbLocale.Name = "cmbLocale"
        Me.cmbLocale.Size = New System.Drawing.Size(149, 25)
        Me.cmbLocale.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmbLocale.TabIndex = 25
        Me.cmbLocale.Visible = False
        '
        'btnRisultati
        '
        Me.btnRisultati.BackColor = System.Drawing.Color.White
        Me.btnRisultati.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRisultati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRisultati.Location = New System.Drawing.Point(3, 3)
        Me.btnRisultati.Name = "btnRisultati"
        Me.btnRisultati.Size = New System.Drawing.Size(32, 23)
        Me.btnRisultati.Symbol = ChrW(58410)
        Me.btnRisultati.SymbolColor = System.Drawing.Color.Gray
        Me.btnRisultati.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRisultati.TabIndex = 24
        Me.btnRisultati.Text = "SymbolBox1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CtrRisultati_IndicatoreBasso4)
        Me.Panel2.Controls.Add(Me.CtrRisultati_IndicatoreBasso2)
        Me.Panel2.Controls.Add(Me.CtrRisultati_IndicatoreBasso3)
        Me.Panel2.Controls.Add(Me.CtrRisultati_IndicatoreBasso1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 50)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1092, 68)
        Me.Panel2.TabIndex = 2
        '
        'CtrRisultati_IndicatoreBasso4
        '
        Me.CtrRisultati_IndicatoreBasso4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CtrRisultati_IndicatoreBasso4.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreBasso4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreBasso4.Location = New System.Drawing.Point(787, 5)
        Me.CtrRisultati_IndicatoreBasso4.Name = "CtrRisultati_IndicatoreBasso4"
        Me.CtrRisultati_IndicatoreBasso4.Size = New System.Drawing.Size(244, 57)
        Me.CtrRisultati_IndicatoreBasso4.TabIndex = 1
        Me.CtrRisultati_IndicatoreBasso4.Titolo = "Variazione sul massimo"
        Me.CtrRisultati_IndicatoreBasso4.UM = "kW"
        Me.CtrRisultati_IndicatoreBasso4.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreBasso2
        '
        Me.CtrRisultati_IndicatoreBasso2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CtrRisultati_IndicatoreBasso2.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreBasso2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreBasso2.Location = New System.Drawing.Point(288, 5)
        Me.CtrRisultati_IndicatoreBasso2.Name = "CtrRisultati_IndicatoreBasso2"
        Me.CtrRisultati_IndicatoreBasso2.Size = New System.Drawing.Size(244, 57)
        Me.CtrRisultati_IndicatoreBasso2.TabIndex = 1
        Me.CtrRisultati_IndicatoreBasso2.Titolo = "Variazione sul massimo"
        Me.CtrRisultati_IndicatoreBasso2.UM = "kW"
        Me.CtrRisultati_IndicatoreBasso2.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreBasso3
        '
        Me.CtrRisultati_IndicatoreBasso3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CtrRisultati_IndicatoreBasso3.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreBasso3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreBasso3.Location = New System.Drawing.Point(553, 5)
        Me.CtrRisultati_IndicatoreBasso3.Name = "CtrRisultati_IndicatoreBasso3"
        Me.CtrRisultati_IndicatoreBasso3.Size = New System.Drawing.Size(221, 57)
        Me.CtrRisultati_IndicatoreBasso3.TabIndex = 1
        Me.CtrRisultati_IndicatoreBasso3.Titolo = "Carico massimo Raffrescamento"
        Me.CtrRisultati_IndicatoreBasso3.UM = "kW"
        Me.CtrRisultati_IndicatoreBasso3.Valore = "5.4"
        '
        'CtrRisultati_IndicatoreBasso1
        '
        Me.CtrRisultati_IndicatoreBasso1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CtrRisultati_IndicatoreBasso1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_IndicatoreBasso1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_IndicatoreBasso1.Location = New System.Drawing.Point(54, 5)
        Me.CtrRisultati_IndicatoreBasso1.Name = "CtrRisultati_IndicatoreBasso1"
        Me.CtrRisultati_IndicatoreBasso1.Size = New System.Drawing.Size(221, 57)
        Me.CtrRisultati_IndicatoreBasso1.TabIndex = 1
        Me.CtrRisultati_IndicatoreBasso1.Titolo = "Carico massimo Riscaldamento"
        Me.CtrRisultati_IndicatoreBasso1.UM = "kW"
        Me.CtrRisultati_IndicatoreBasso1.Valore = "5.4"
        '
        'CtrRisultati_GaiaGrafico1
        '
        Me.CtrRisultati_GaiaGrafico1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_GaiaGrafico1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_GaiaGrafico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_GaiaGrafico1.Location = New System.Drawing.Point(0, 351)
        Me.CtrRisultati_GaiaGrafico1.Name = "CtrRisultati_GaiaGrafico1"
        Me.CtrRisultati_GaiaGrafico1.Size = New System.Drawing.Size(1092, 203)
        Me.CtrRisultati_GaiaGrafico1.TabIndex = 48
        '
        'ctrRisultati_VerificaPDC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrRisultati_GaiaGrafico1)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_VerificaPDC"
        Me.Size = New System.Drawing.Size(1092, 557)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnRisultati As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents cmbLocale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CtrRisultati_IndicatoreBasso1 As ctrRisultati_IndicatoreBasso
    Friend WithEvents CtrRisultati_IndicatoreBasso2 As ctrRisultati_IndicatoreBasso
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CtrRisultati_IndicatoreBasso4 As ctrRisultati_IndicatoreBasso
    Friend WithEvents CtrRisultati_IndicatoreBasso3 As ctrRisultati_IndicatoreBasso
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ButtonX7 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrRisultati_GaiaGrafico1 As ctrRisultati_GaiaGrafico

End Class
