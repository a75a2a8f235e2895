<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_15459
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
        Dim ChartArea7 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series13 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series14 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea8 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series15 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint4 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0R, CType(-50, Double))
        Dim DataPoint5 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1R, CType(-90, Double))
        Dim DataPoint6 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2R, CType(-90, Double))
        Dim Title4 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PanelCuscino = New System.Windows.Forms.Panel()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Chart1
        '
        ChartArea7.AxisX.LabelStyle.Enabled = False
        ChartArea7.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea7)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Top
        Legend4.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Legend4.IsTextAutoFit = False
        Legend4.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend4)
        Me.Chart1.Location = New System.Drawing.Point(0, 15)
        Me.Chart1.Name = "Chart1"
        Series13.ChartArea = "ChartArea1"
        Series13.CustomProperties = "PointWidth=0.5"
        Series13.Legend = "Legend1"
        Series13.Name = "Series1"
        Series14.ChartArea = "ChartArea1"
        Series14.CustomProperties = "PointWidth=0.6"
        Series14.Legend = "Legend1"
        Series14.Name = "Series2"
        Me.Chart1.Series.Add(Series13)
        Me.Chart1.Series.Add(Series14)
        Me.Chart1.Size = New System.Drawing.Size(845, 185)
        Me.Chart1.SuppressExceptions = True
        Me.Chart1.TabIndex = 1
        Me.Chart1.Text = "Chart1"
        Title3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Title3.Name = "Title1"
        Title3.Text = "Rapporto costi / benefici [€]"
        Me.Chart1.Titles.Add(Title3)
        '
        'Chart2
        '
        ChartArea8.AxisX.LabelStyle.Enabled = False
        ChartArea8.AxisY.Maximum = 22R
        ChartArea8.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea8)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Top
        Legend5.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Legend5.IsTextAutoFit = False
        Legend5.Name = "Legend1"
        Me.Chart2.Legends.Add(Legend5)
        Me.Chart2.Location = New System.Drawing.Point(0, 200)
        Me.Chart2.Name = "Chart2"
        Series15.ChartArea = "ChartArea1"
        Series15.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series15.Legend = "Legend1"
        Series15.Name = "Series1"
        Series15.Points.Add(DataPoint4)
        Series15.Points.Add(DataPoint5)
        Series15.Points.Add(DataPoint6)
        Me.Chart2.Series.Add(Series15)
        Me.Chart2.Size = New System.Drawing.Size(845, 185)
        Me.Chart2.SuppressExceptions = True
        Me.Chart2.TabIndex = 2
        Me.Chart2.Text = "Chart2"
        Title4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Title4.Name = "Title1"
        Title4.Text = "Flusso di cassa cumulato [€]"
        Me.Chart2.Titles.Add(Title4)
        '
        'PanelCuscino
        '
        Me.PanelCuscino.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCuscino.Location = New System.Drawing.Point(0, 0)
        Me.PanelCuscino.Name = "PanelCuscino"
        Me.PanelCuscino.Size = New System.Drawing.Size(845, 15)
        Me.PanelCuscino.TabIndex = 3
        '
        'ctrRisultati_15459
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Chart2)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.PanelCuscino)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_15459"
        Me.Size = New System.Drawing.Size(845, 504)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents PanelCuscino As System.Windows.Forms.Panel
End Class
